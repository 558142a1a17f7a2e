Partial Class frmAnv_MeseroCancPro
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtMro As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Fecha As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mesero As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreCompleto As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreCorto As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaNeta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaBruta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Cancelaciones As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PlusCanc As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PlusReg As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tarjetas As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Propina As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PropPorc As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents TarjNum As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PropNum As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PropPorcN As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lblTarj As System.Windows.Forms.Label
    Friend WithEvents lblProp As System.Windows.Forms.Label
    Friend WithEvents lblPropPorc As System.Windows.Forms.Label
    Friend WithEvents lbltarjNum As System.Windows.Forms.Label
    Friend WithEvents lblPropNum As System.Windows.Forms.Label
    Friend WithEvents lblPropPorcV As System.Windows.Forms.Label
    Friend WithEvents lblNumCanc As System.Windows.Forms.Label
    Friend WithEvents lblCanc As System.Windows.Forms.Label
    Friend WithEvents lblPluCanc As System.Windows.Forms.Label
    Friend WithEvents Clasif As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents chkCancGte As System.Windows.Forms.CheckBox
    Friend WithEvents chkLar As System.Windows.Forms.CheckBox
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CorrecionesToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_MeseroCancPro))
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fecha = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Mesero = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.NombreCompleto = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.NombreCorto = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Clasif = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.VentaNeta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Iva = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.VentaBruta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Cancelaciones = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PlusCanc = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PlusReg = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Tarjetas = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Propina = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PropPorc = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.TarjNum = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PropNum = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PropPorcN = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblVtaNeta = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.lblCanc = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.lblNumCanc = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblPluCanc = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDescripcion = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtMro = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTarj = New System.Windows.Forms.Label
        Me.lblProp = New System.Windows.Forms.Label
        Me.lblPropPorc = New System.Windows.Forms.Label
        Me.lbltarjNum = New System.Windows.Forms.Label
        Me.lblPropNum = New System.Windows.Forms.Label
        Me.lblPropPorcV = New System.Windows.Forms.Label
        Me.chkCancGte = New System.Windows.Forms.CheckBox
        Me.chkLar = New System.Windows.Forms.CheckBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.CorrecionesToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar Empleados"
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
        Me.imlToolBar.Images.SetKeyName(7, "untitled.png")
        Me.imlToolBar.Images.SetKeyName(8, "thV4E1HMNM.jpg")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 499)
        Me.GroupBox1.TabIndex = 96
        Me.GroupBox1.TabStop = False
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
        Me.grdVenta.Size = New System.Drawing.Size(832, 475)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Mesero, Me.NombreCompleto, Me.NombreCorto, Me.Clasif, Me.VentaNeta, Me.Iva, Me.VentaBruta, Me.Cancelaciones, Me.PlusCanc, Me.PlusReg, Me.Tarjetas, Me.Propina, Me.PropPorc, Me.TarjNum, Me.PropNum, Me.PropPorcN})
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
        Me.Mesero.HeaderText = "Num"
        Me.Mesero.MappingName = "aMro"
        Me.Mesero.NullText = ""
        Me.Mesero.ReadOnly = True
        Me.Mesero.Width = 45
        '
        'NombreCompleto
        '
        Me.NombreCompleto.Format = ""
        Me.NombreCompleto.FormatInfo = Nothing
        Me.NombreCompleto.HeaderText = "Nombre completo"
        Me.NombreCompleto.MappingName = "aNol"
        Me.NombreCompleto.NullText = ""
        Me.NombreCompleto.ReadOnly = True
        Me.NombreCompleto.Width = 210
        '
        'NombreCorto
        '
        Me.NombreCorto.Format = ""
        Me.NombreCorto.FormatInfo = Nothing
        Me.NombreCorto.HeaderText = "Nombre Corto"
        Me.NombreCorto.MappingName = "aNoc"
        Me.NombreCorto.NullText = ""
        Me.NombreCorto.ReadOnly = True
        Me.NombreCorto.Width = 75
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
        'VentaNeta
        '
        Me.VentaNeta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VentaNeta.Format = "#,##0.00"
        Me.VentaNeta.FormatInfo = Nothing
        Me.VentaNeta.HeaderText = "Venta  Neta ."
        Me.VentaNeta.MappingName = "aImp"
        Me.VentaNeta.NullText = ""
        Me.VentaNeta.ReadOnly = True
        Me.VentaNeta.Width = 85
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
        'Cancelaciones
        '
        Me.Cancelaciones.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Cancelaciones.Format = "#,##0.00"
        Me.Cancelaciones.FormatInfo = Nothing
        Me.Cancelaciones.HeaderText = "Cancelaciones ."
        Me.Cancelaciones.MappingName = "aCai"
        Me.Cancelaciones.NullText = ""
        Me.Cancelaciones.ReadOnly = True
        Me.Cancelaciones.Width = 85
        '
        'PlusCanc
        '
        Me.PlusCanc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PlusCanc.Format = "#,##0"
        Me.PlusCanc.FormatInfo = Nothing
        Me.PlusCanc.HeaderText = "Pluscanc ."
        Me.PlusCanc.MappingName = "aCau"
        Me.PlusCanc.NullText = ""
        Me.PlusCanc.ReadOnly = True
        Me.PlusCanc.Width = 60
        '
        'PlusReg
        '
        Me.PlusReg.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PlusReg.Format = "#,##0"
        Me.PlusReg.FormatInfo = Nothing
        Me.PlusReg.HeaderText = "Canc#  ."
        Me.PlusReg.MappingName = "aCar"
        Me.PlusReg.NullText = ""
        Me.PlusReg.ReadOnly = True
        Me.PlusReg.Width = 60
        '
        'Tarjetas
        '
        Me.Tarjetas.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Tarjetas.Format = "#,##0.00"
        Me.Tarjetas.FormatInfo = Nothing
        Me.Tarjetas.HeaderText = "Tarjetas$ ."
        Me.Tarjetas.MappingName = "aTai"
        Me.Tarjetas.NullText = ""
        Me.Tarjetas.ReadOnly = True
        Me.Tarjetas.Width = 85
        '
        'Propina
        '
        Me.Propina.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Propina.Format = "#,##0.00"
        Me.Propina.FormatInfo = Nothing
        Me.Propina.HeaderText = "Propina ."
        Me.Propina.MappingName = "aPro"
        Me.Propina.NullText = ""
        Me.Propina.ReadOnly = True
        Me.Propina.Width = 85
        '
        'PropPorc
        '
        Me.PropPorc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PropPorc.Format = "##0.0%"
        Me.PropPorc.FormatInfo = Nothing
        Me.PropPorc.HeaderText = "Prop%  ."
        Me.PropPorc.MappingName = "aPpr"
        Me.PropPorc.NullText = ""
        Me.PropPorc.ReadOnly = True
        Me.PropPorc.Width = 60
        '
        'TarjNum
        '
        Me.TarjNum.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.TarjNum.Format = "##0"
        Me.TarjNum.FormatInfo = Nothing
        Me.TarjNum.HeaderText = "Tarj#  ."
        Me.TarjNum.MappingName = "aTar"
        Me.TarjNum.NullText = ""
        Me.TarjNum.ReadOnly = True
        Me.TarjNum.Width = 60
        '
        'PropNum
        '
        Me.PropNum.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PropNum.Format = "##0"
        Me.PropNum.FormatInfo = Nothing
        Me.PropNum.HeaderText = "Prop#  ."
        Me.PropNum.MappingName = "aPrn"
        Me.PropNum.NullText = ""
        Me.PropNum.ReadOnly = True
        Me.PropNum.Width = 60
        '
        'PropPorcN
        '
        Me.PropPorcN.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PropPorcN.Format = "##0.0%"
        Me.PropPorcN.FormatInfo = Nothing
        Me.PropPorcN.HeaderText = "Prop% ."
        Me.PropPorcN.MappingName = "aPpv"
        Me.PropPorcN.NullText = ""
        Me.PropPorcN.ReadOnly = True
        Me.PropPorcN.Width = 60
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.lblCanc)
        Me.GroupBox2.Controls.Add(Me.Label27)
        Me.GroupBox2.Controls.Add(Me.lblNumCanc)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblPluCanc)
        Me.GroupBox2.Location = New System.Drawing.Point(128, 557)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(520, 48)
        Me.GroupBox2.TabIndex = 95
        Me.GroupBox2.TabStop = False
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
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(216, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "Vta Net c/Iva"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'lblCanc
        '
        Me.lblCanc.ForeColor = System.Drawing.Color.DimGray
        Me.lblCanc.Location = New System.Drawing.Point(304, 24)
        Me.lblCanc.Name = "lblCanc"
        Me.lblCanc.Size = New System.Drawing.Size(80, 16)
        Me.lblCanc.TabIndex = 10
        Me.lblCanc.Text = "11"
        Me.lblCanc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCanc, "Cancelaciones")
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(304, 8)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(80, 16)
        Me.Label27.TabIndex = 5
        Me.Label27.Text = "Cancelaciones"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblNumCanc
        '
        Me.lblNumCanc.ForeColor = System.Drawing.Color.DimGray
        Me.lblNumCanc.Location = New System.Drawing.Point(456, 24)
        Me.lblNumCanc.Name = "lblNumCanc"
        Me.lblNumCanc.Size = New System.Drawing.Size(56, 16)
        Me.lblNumCanc.TabIndex = 53
        Me.lblNumCanc.Text = "1"
        Me.lblNumCanc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblNumCanc, "Número de cancelaciones")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(456, 8)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 16)
        Me.Label21.TabIndex = 52
        Me.Label21.Text = "Canc#"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(384, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Plus Canc"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPluCanc
        '
        Me.lblPluCanc.ForeColor = System.Drawing.Color.DimGray
        Me.lblPluCanc.Location = New System.Drawing.Point(384, 24)
        Me.lblPluCanc.Name = "lblPluCanc"
        Me.lblPluCanc.Size = New System.Drawing.Size(72, 16)
        Me.lblPluCanc.TabIndex = 36
        Me.lblPluCanc.Text = "1"
        Me.lblPluCanc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPluCanc, "Plus cancelados")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblDescripcion)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtMro)
        Me.GroupBox3.Location = New System.Drawing.Point(600, 605)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(256, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(40, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(208, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Nombre"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.Location = New System.Drawing.Point(40, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(208, 20)
        Me.lblDescripcion.TabIndex = 19
        Me.lblDescripcion.Text = "NOMBRE"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescripcion, "Nombre")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Num"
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
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "De fecha"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(88, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "A fecha"
        '
        'lblTarj
        '
        Me.lblTarj.ForeColor = System.Drawing.Color.DimGray
        Me.lblTarj.Location = New System.Drawing.Point(8, 24)
        Me.lblTarj.Name = "lblTarj"
        Me.lblTarj.Size = New System.Drawing.Size(80, 16)
        Me.lblTarj.TabIndex = 38
        Me.lblTarj.Text = "1.00"
        Me.lblTarj.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTarj, "Importe en tarjetas de crédito")
        '
        'lblProp
        '
        Me.lblProp.ForeColor = System.Drawing.Color.DimGray
        Me.lblProp.Location = New System.Drawing.Point(88, 24)
        Me.lblProp.Name = "lblProp"
        Me.lblProp.Size = New System.Drawing.Size(80, 16)
        Me.lblProp.TabIndex = 40
        Me.lblProp.Text = "1.00"
        Me.lblProp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblProp, "Propina")
        '
        'lblPropPorc
        '
        Me.lblPropPorc.ForeColor = System.Drawing.Color.DimGray
        Me.lblPropPorc.Location = New System.Drawing.Point(168, 24)
        Me.lblPropPorc.Name = "lblPropPorc"
        Me.lblPropPorc.Size = New System.Drawing.Size(56, 16)
        Me.lblPropPorc.TabIndex = 51
        Me.lblPropPorc.Text = "1.0"
        Me.lblPropPorc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPropPorc, "Porcentaje de propina")
        '
        'lbltarjNum
        '
        Me.lbltarjNum.ForeColor = System.Drawing.Color.DimGray
        Me.lbltarjNum.Location = New System.Drawing.Point(232, 24)
        Me.lbltarjNum.Name = "lbltarjNum"
        Me.lbltarjNum.Size = New System.Drawing.Size(56, 16)
        Me.lbltarjNum.TabIndex = 53
        Me.lbltarjNum.Text = "1"
        Me.lbltarjNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbltarjNum, "Número de operaciones con tarjeta de crédito")
        '
        'lblPropNum
        '
        Me.lblPropNum.ForeColor = System.Drawing.Color.DimGray
        Me.lblPropNum.Location = New System.Drawing.Point(288, 24)
        Me.lblPropNum.Name = "lblPropNum"
        Me.lblPropNum.Size = New System.Drawing.Size(56, 16)
        Me.lblPropNum.TabIndex = 55
        Me.lblPropNum.Text = "1"
        Me.lblPropNum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPropNum, "Veces que se dejó propina")
        '
        'lblPropPorcV
        '
        Me.lblPropPorcV.ForeColor = System.Drawing.Color.DimGray
        Me.lblPropPorcV.Location = New System.Drawing.Point(344, 24)
        Me.lblPropPorcV.Name = "lblPropPorcV"
        Me.lblPropPorcV.Size = New System.Drawing.Size(56, 16)
        Me.lblPropPorcV.TabIndex = 57
        Me.lblPropPorcV.Text = "1.0"
        Me.lblPropPorcV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPropPorcV, "Porcentaje de veces que se dejó propina")
        '
        'chkCancGte
        '
        Me.chkCancGte.AutoSize = True
        Me.chkCancGte.Location = New System.Drawing.Point(16, 569)
        Me.chkCancGte.Name = "chkCancGte"
        Me.chkCancGte.Size = New System.Drawing.Size(97, 17)
        Me.chkCancGte.TabIndex = 101
        Me.chkCancGte.Text = "Cancel por Gte"
        Me.ToolTip1.SetToolTip(Me.chkCancGte, "Cancelaciones por gerente por PLU")
        Me.chkCancGte.UseVisualStyleBackColor = True
        '
        'chkLar
        '
        Me.chkLar.AutoSize = True
        Me.chkLar.Location = New System.Drawing.Point(16, 585)
        Me.chkLar.Name = "chkLar"
        Me.chkLar.Size = New System.Drawing.Size(89, 17)
        Me.chkLar.TabIndex = 102
        Me.chkLar.Text = "Nombre largo"
        Me.ToolTip1.SetToolTip(Me.chkLar, "Exhibir nombre largo del PLU")
        Me.chkLar.UseVisualStyleBackColor = True
        Me.chkLar.Visible = False
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(864, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 127
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblPropPorcV)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.lblPropNum)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.lbltarjNum)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.lblPropPorc)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.lblProp)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.lblTarj)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Location = New System.Drawing.Point(184, 605)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(408, 48)
        Me.GroupBox4.TabIndex = 99
        Me.GroupBox4.TabStop = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(344, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(56, 16)
        Me.Label24.TabIndex = 56
        Me.Label24.Text = "Prop%"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(288, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 54
        Me.Label22.Text = "Prop#"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(232, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Tarj#"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(168, 8)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 16)
        Me.Label19.TabIndex = 50
        Me.Label19.Text = "%Prop"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(88, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 16)
        Me.Label16.TabIndex = 39
        Me.Label16.Text = "Propina"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 37
        Me.Label13.Text = "Tarjetas"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox5.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Location = New System.Drawing.Point(664, 557)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox5.TabIndex = 100
        Me.GroupBox5.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton1, Me.CorrecionesToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(864, 44)
        Me.ToolStrip1.TabIndex = 157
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
        'CorrecionesToolStripButton1
        '
        Me.CorrecionesToolStripButton1.Image = CType(resources.GetObject("CorrecionesToolStripButton1.Image"), System.Drawing.Image)
        Me.CorrecionesToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CorrecionesToolStripButton1.Name = "CorrecionesToolStripButton1"
        Me.CorrecionesToolStripButton1.Size = New System.Drawing.Size(80, 41)
        Me.CorrecionesToolStripButton1.Text = "&Correcciones"
        Me.CorrecionesToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 631)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 265
        Me.PicLogo.TabStop = False
        '
        'frmAnv_MeseroCancPro
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(864, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.chkLar)
        Me.Controls.Add(Me.chkCancGte)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_MeseroCancPro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Cancelaciones y propinas por Empleado"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
