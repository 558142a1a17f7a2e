Partial Public Class frmAnv_Mesero
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mesero As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Apodo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Venta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaBruta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Unidades As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PorcPlu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PlusDif As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Rotacion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cuentas As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Notas As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Personas As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents txtMro As System.Windows.Forms.TextBox
    Friend WithEvents MenuPlus As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblNot As System.Windows.Forms.Label
    Friend WithEvents lblCta As System.Windows.Forms.Label
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Clasif As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_Mesero))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDescripcion = New System.Windows.Forms.Label
        Me.txtMro = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fecha = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Mesero = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Nombre = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Apodo = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Clasif = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Venta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Iva = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.VentaBruta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Unidades = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PorcPlu = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PlusDif = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.MenuPlus = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Rotacion = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Cuentas = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Notas = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Personas = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.lblNot = New System.Windows.Forms.Label
        Me.lblCta = New System.Windows.Forms.Label
        Me.lblPplu = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.lblCli = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblVtaNeta = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.lblPlus = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDescripcion
        '
        Me.lblDescripcion.ForeColor = System.Drawing.Color.DimGray
        Me.lblDescripcion.Location = New System.Drawing.Point(40, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(200, 20)
        Me.lblDescripcion.TabIndex = 19
        Me.lblDescripcion.Text = "NOMBRE"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescripcion, "Nombre")
        '
        'txtMro
        '
        Me.txtMro.ContextMenu = Me.ContextMenu1
        Me.txtMro.Location = New System.Drawing.Point(8, 24)
        Me.txtMro.MaxLength = 5
        Me.txtMro.Name = "txtMro"
        Me.txtMro.Size = New System.Drawing.Size(32, 20)
        Me.txtMro.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtMro, "Clic derecho para consultar empleados")
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar Empleados"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(4, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(92, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'grdVenta
        '
        Me.grdVenta.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdVenta.CaptionForeColor = System.Drawing.Color.White
        Me.grdVenta.CaptionVisible = False
        Me.grdVenta.DataMember = ""
        Me.grdVenta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVenta.Location = New System.Drawing.Point(8, 16)
        Me.grdVenta.Name = "grdVenta"
        Me.grdVenta.ReadOnly = True
        Me.grdVenta.Size = New System.Drawing.Size(832, 483)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Mesero, Me.Nombre, Me.Apodo, Me.Clasif, Me.Venta, Me.Iva, Me.VentaBruta, Me.Unidades, Me.PorcPlu, Me.PlusDif, Me.MenuPlus, Me.Rotacion, Me.Cuentas, Me.Notas, Me.Personas})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Fecha
        '
        Me.Fecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "aFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 65
        '
        'Mesero
        '
        Me.Mesero.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Mesero.Format = ""
        Me.Mesero.FormatInfo = Nothing
        Me.Mesero.HeaderText = "Plu"
        Me.Mesero.MappingName = "aMro"
        Me.Mesero.NullText = ""
        Me.Mesero.ReadOnly = True
        Me.Mesero.Width = 45
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "Nombre completo"
        Me.Nombre.MappingName = "aNol"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 210
        '
        'Apodo
        '
        Me.Apodo.Format = ""
        Me.Apodo.FormatInfo = Nothing
        Me.Apodo.HeaderText = "Nombre Corto"
        Me.Apodo.MappingName = "aNoc"
        Me.Apodo.NullText = ""
        Me.Apodo.ReadOnly = True
        Me.Apodo.Width = 75
        '
        'Clasif
        '
        Me.Clasif.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clasif.Format = ""
        Me.Clasif.FormatInfo = Nothing
        Me.Clasif.HeaderText = "Cla"
        Me.Clasif.MappingName = "aCla"
        Me.Clasif.NullText = ""
        Me.Clasif.ReadOnly = True
        Me.Clasif.Width = 40
        '
        'Venta
        '
        Me.Venta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Venta.Format = "#,##0.00"
        Me.Venta.FormatInfo = Nothing
        Me.Venta.HeaderText = "Venta  Neta ."
        Me.Venta.MappingName = "aImp"
        Me.Venta.NullText = ""
        Me.Venta.ReadOnly = True
        Me.Venta.Width = 85
        '
        'Iva
        '
        Me.Iva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Iva.Format = "#,##0.00"
        Me.Iva.FormatInfo = Nothing
        Me.Iva.HeaderText = "Iva ."
        Me.Iva.MappingName = "aIva"
        Me.Iva.NullText = ""
        Me.Iva.ReadOnly = True
        Me.Iva.Width = 65
        '
        'VentaBruta
        '
        Me.VentaBruta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VentaBruta.Format = "#,##0.00"
        Me.VentaBruta.FormatInfo = Nothing
        Me.VentaBruta.HeaderText = "Vta Net c/Iva ."
        Me.VentaBruta.MappingName = "aTot"
        Me.VentaBruta.NullText = ""
        Me.VentaBruta.ReadOnly = True
        Me.VentaBruta.Width = 85
        '
        'Unidades
        '
        Me.Unidades.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Unidades.Format = "#,##0"
        Me.Unidades.FormatInfo = Nothing
        Me.Unidades.HeaderText = "Plus ."
        Me.Unidades.MappingName = "aUni"
        Me.Unidades.NullText = ""
        Me.Unidades.ReadOnly = True
        Me.Unidades.Width = 60
        '
        'PorcPlu
        '
        Me.PorcPlu.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorcPlu.Format = "#,##0.00"
        Me.PorcPlu.FormatInfo = Nothing
        Me.PorcPlu.HeaderText = "$/Plu ."
        Me.PorcPlu.MappingName = "aPpl"
        Me.PorcPlu.NullText = ""
        Me.PorcPlu.ReadOnly = True
        Me.PorcPlu.Width = 60
        '
        'PlusDif
        '
        Me.PlusDif.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PlusDif.Format = "#,##0"
        Me.PlusDif.FormatInfo = Nothing
        Me.PlusDif.HeaderText = "PlusDif  ."
        Me.PlusDif.MappingName = "aDif"
        Me.PlusDif.NullText = ""
        Me.PlusDif.ReadOnly = True
        Me.PlusDif.Width = 60
        '
        'MenuPlus
        '
        Me.MenuPlus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.MenuPlus.Format = "#,##0"
        Me.MenuPlus.FormatInfo = Nothing
        Me.MenuPlus.HeaderText = "TotPlus ."
        Me.MenuPlus.MappingName = "aPlu"
        Me.MenuPlus.NullText = ""
        Me.MenuPlus.ReadOnly = True
        Me.MenuPlus.Width = 60
        '
        'Rotacion
        '
        Me.Rotacion.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Rotacion.Format = "##0.0%"
        Me.Rotacion.FormatInfo = Nothing
        Me.Rotacion.HeaderText = "Rot ."
        Me.Rotacion.MappingName = "aRot"
        Me.Rotacion.NullText = ""
        Me.Rotacion.ReadOnly = True
        Me.Rotacion.Width = 60
        '
        'Cuentas
        '
        Me.Cuentas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cuentas.Format = "##0"
        Me.Cuentas.FormatInfo = Nothing
        Me.Cuentas.HeaderText = "Ctas  ."
        Me.Cuentas.MappingName = "aCta"
        Me.Cuentas.NullText = ""
        Me.Cuentas.ReadOnly = True
        Me.Cuentas.Width = 60
        '
        'Notas
        '
        Me.Notas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Notas.Format = "##0"
        Me.Notas.FormatInfo = Nothing
        Me.Notas.HeaderText = "Notas  ."
        Me.Notas.MappingName = "aNot"
        Me.Notas.NullText = ""
        Me.Notas.ReadOnly = True
        Me.Notas.Width = 60
        '
        'Personas
        '
        Me.Personas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Personas.Format = "##0"
        Me.Personas.FormatInfo = Nothing
        Me.Personas.HeaderText = "Clientes  ."
        Me.Personas.MappingName = "aPer"
        Me.Personas.NullText = ""
        Me.Personas.ReadOnly = True
        Me.Personas.Width = 60
        '
        'lblNot
        '
        Me.lblNot.ForeColor = System.Drawing.Color.DimGray
        Me.lblNot.Location = New System.Drawing.Point(496, 24)
        Me.lblNot.Name = "lblNot"
        Me.lblNot.Size = New System.Drawing.Size(56, 16)
        Me.lblNot.TabIndex = 51
        Me.lblNot.Text = "1"
        Me.lblNot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblNot, "Notas atendidas")
        '
        'lblCta
        '
        Me.lblCta.ForeColor = System.Drawing.Color.DimGray
        Me.lblCta.Location = New System.Drawing.Point(440, 24)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(56, 16)
        Me.lblCta.TabIndex = 49
        Me.lblCta.Text = "1"
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCta, "Cuentas atendidas")
        '
        'lblPplu
        '
        Me.lblPplu.ForeColor = System.Drawing.Color.DimGray
        Me.lblPplu.Location = New System.Drawing.Point(360, 24)
        Me.lblPplu.Name = "lblPplu"
        Me.lblPplu.Size = New System.Drawing.Size(72, 16)
        Me.lblPplu.TabIndex = 34
        Me.lblPplu.Text = "1.00"
        Me.lblPplu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPplu, "Promedio por plu")
        '
        'lblVtaBruta
        '
        Me.lblVtaBruta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaBruta.Location = New System.Drawing.Point(216, 24)
        Me.lblVtaBruta.Name = "lblVtaBruta"
        Me.lblVtaBruta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaBruta.TabIndex = 32
        Me.lblVtaBruta.Text = "1.00"
        Me.lblVtaBruta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaBruta, "Venta con iva")
        '
        'lblCli
        '
        Me.lblCli.ForeColor = System.Drawing.Color.DimGray
        Me.lblCli.Location = New System.Drawing.Point(552, 24)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(56, 16)
        Me.lblCli.TabIndex = 28
        Me.lblCli.Text = "1"
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCli, "Clientes atendidos")
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(136, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(80, 16)
        Me.lblIva.TabIndex = 22
        Me.lblIva.Text = "1.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        '
        'lblVtaNeta
        '
        Me.lblVtaNeta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaNeta.Location = New System.Drawing.Point(56, 24)
        Me.lblVtaNeta.Name = "lblVtaNeta"
        Me.lblVtaNeta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaNeta.TabIndex = 10
        Me.lblVtaNeta.Text = "1.00"
        Me.lblVtaNeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaNeta, "Venta neta")
        '
        'lblDias
        '
        Me.lblDias.ForeColor = System.Drawing.Color.DimGray
        Me.lblDias.Location = New System.Drawing.Point(8, 24)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(40, 16)
        Me.lblDias.TabIndex = 0
        Me.lblDias.Text = "1"
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDias, "Días de venta")
        '
        'lblPlus
        '
        Me.lblPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblPlus.Location = New System.Drawing.Point(304, 24)
        Me.lblPlus.Name = "lblPlus"
        Me.lblPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblPlus.TabIndex = 3
        Me.lblPlus.Text = "1"
        Me.lblPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlus, "Plus vendidos")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblDescripcion)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtMro)
        Me.GroupBox3.Location = New System.Drawing.Point(608, 606)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(248, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(40, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(200, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Nombre"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Num"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(4, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "De fecha"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(92, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "A fecha"
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 505)
        Me.GroupBox1.TabIndex = 91
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblNot)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblCta)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblPplu)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblCli)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblPlus)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 558)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(616, 48)
        Me.GroupBox2.TabIndex = 90
        Me.GroupBox2.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(496, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "Notas"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(440, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Cuentas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(136, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Iva"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(360, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "$/Plu"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(216, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "Vta Net c/Iva"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(552, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Clientes"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(56, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Venta Neta"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Regs"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(304, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Plus"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox4.Location = New System.Drawing.Point(666, 558)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(190, 48)
        Me.GroupBox4.TabIndex = 94
        Me.GroupBox4.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(864, 44)
        Me.ToolStrip1.TabIndex = 156
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ImprimirToolStripButton1
        '
        Me.ImprimirToolStripButton1.Image = CType(resources.GetObject("ImprimirToolStripButton1.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton1.Name = "ImprimirToolStripButton1"
        Me.ImprimirToolStripButton1.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton1.Text = "&Imprimir"
        Me.ImprimirToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 264
        Me.PicLogo.TabStop = False
        '
        'frmAnv_Mesero
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(864, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_Mesero"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Venta por Empleado"
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
