Partial Class frmAnv_FecPag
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

    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents NombreLargo As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreCorto As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaNeta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Total As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plus As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromPlu As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancelImp As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancUni As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancelReg As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Clasificacion As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPlu As System.Windows.Forms.TextBox
    Friend WithEvents Plu As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ExtCto As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Utilidad As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CtoUni As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PreVta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dif As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PorcReal As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PorcIdeal As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Status As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents chkRes As System.Windows.Forms.CheckBox
    Friend WithEvents fraRes As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents dtpFecEsp As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaBarrasToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaPastelToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents grdPlu As System.Windows.Forms.DataGrid
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_FecPag))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Plu = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.NombreLargo = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.NombreCorto = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Clasificacion = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.VentaNeta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Iva = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Total = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Plus = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PromPlu = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.CancelImp = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.CancUni = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.CancelReg = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.ExtCto = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Utilidad = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.CtoUni = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PreVta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Dif = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PorcReal = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PorcIdeal = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Status = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPlu = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblDescripcion = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblVtaNeta = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.chkRes = New System.Windows.Forms.CheckBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.dtpFecEsp = New System.Windows.Forms.DateTimePicker
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.fraRes = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaBarrasToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaPastelToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.fraRes.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar Plus"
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
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 515)
        Me.GroupBox1.TabIndex = 91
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
        Me.grdVenta.Size = New System.Drawing.Size(832, 489)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Plu, Me.NombreLargo, Me.NombreCorto, Me.Clasificacion, Me.VentaNeta, Me.Iva, Me.Total, Me.Plus, Me.PromPlu, Me.CancelImp, Me.CancUni, Me.CancelReg, Me.ExtCto, Me.Utilidad, Me.CtoUni, Me.PreVta, Me.Dif, Me.PorcReal, Me.PorcIdeal, Me.Status})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Plu
        '
        Me.Plu.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "Plu"
        Me.Plu.MappingName = "aPlu"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 45
        '
        'NombreLargo
        '
        Me.NombreLargo.Format = ""
        Me.NombreLargo.FormatInfo = Nothing
        Me.NombreLargo.HeaderText = "Nombre completo"
        Me.NombreLargo.MappingName = "aNol"
        Me.NombreLargo.NullText = ""
        Me.NombreLargo.ReadOnly = True
        Me.NombreLargo.Width = 210
        '
        'NombreCorto
        '
        Me.NombreCorto.Format = ""
        Me.NombreCorto.FormatInfo = Nothing
        Me.NombreCorto.HeaderText = "Nombre Corto"
        Me.NombreCorto.MappingName = "aNoc"
        Me.NombreCorto.ReadOnly = True
        Me.NombreCorto.Width = 75
        '
        'Clasificacion
        '
        Me.Clasificacion.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clasificacion.Format = ""
        Me.Clasificacion.FormatInfo = Nothing
        Me.Clasificacion.HeaderText = "Cla"
        Me.Clasificacion.MappingName = "aCla"
        Me.Clasificacion.NullText = ""
        Me.Clasificacion.ReadOnly = True
        Me.Clasificacion.Width = 45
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
        'Total
        '
        Me.Total.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Total.Format = "#,##0.00"
        Me.Total.FormatInfo = Nothing
        Me.Total.HeaderText = "Vta Net c/Iva ."
        Me.Total.MappingName = "aTot"
        Me.Total.NullText = ""
        Me.Total.ReadOnly = True
        Me.Total.Width = 85
        '
        'Plus
        '
        Me.Plus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Plus.Format = "#,##0"
        Me.Plus.FormatInfo = Nothing
        Me.Plus.HeaderText = "Plus ."
        Me.Plus.MappingName = "aCan"
        Me.Plus.NullText = ""
        Me.Plus.ReadOnly = True
        Me.Plus.Width = 60
        '
        'PromPlu
        '
        Me.PromPlu.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PromPlu.Format = "#,##0.00"
        Me.PromPlu.FormatInfo = Nothing
        Me.PromPlu.HeaderText = "$/Plu ."
        Me.PromPlu.MappingName = "aPrp"
        Me.PromPlu.NullText = ""
        Me.PromPlu.ReadOnly = True
        Me.PromPlu.Width = 60
        '
        'CancelImp
        '
        Me.CancelImp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancelImp.Format = "#,##0.00"
        Me.CancelImp.FormatInfo = Nothing
        Me.CancelImp.HeaderText = "CancImp  ."
        Me.CancelImp.MappingName = "aCai"
        Me.CancelImp.NullText = ""
        Me.CancelImp.ReadOnly = True
        Me.CancelImp.Width = 85
        '
        'CancUni
        '
        Me.CancUni.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancUni.Format = "#,##0"
        Me.CancUni.FormatInfo = Nothing
        Me.CancUni.HeaderText = "PlusCanc ."
        Me.CancUni.MappingName = "aCau"
        Me.CancUni.NullText = ""
        Me.CancUni.ReadOnly = True
        Me.CancUni.Width = 60
        '
        'CancelReg
        '
        Me.CancelReg.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancelReg.Format = "#,##0"
        Me.CancelReg.FormatInfo = Nothing
        Me.CancelReg.HeaderText = "CancReg ."
        Me.CancelReg.MappingName = "aCar"
        Me.CancelReg.NullText = ""
        Me.CancelReg.ReadOnly = True
        Me.CancelReg.Width = 60
        '
        'ExtCto
        '
        Me.ExtCto.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.ExtCto.Format = "#,##0.00"
        Me.ExtCto.FormatInfo = Nothing
        Me.ExtCto.HeaderText = "Costo Total  ."
        Me.ExtCto.MappingName = "aExt"
        Me.ExtCto.NullText = ""
        Me.ExtCto.ReadOnly = True
        Me.ExtCto.Width = 85
        '
        'Utilidad
        '
        Me.Utilidad.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Utilidad.Format = "#,##0.00"
        Me.Utilidad.FormatInfo = Nothing
        Me.Utilidad.HeaderText = "Utilidad  ."
        Me.Utilidad.MappingName = "aUti"
        Me.Utilidad.NullText = ""
        Me.Utilidad.ReadOnly = True
        Me.Utilidad.Width = 85
        '
        'CtoUni
        '
        Me.CtoUni.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CtoUni.Format = "#,##0.00"
        Me.CtoUni.FormatInfo = Nothing
        Me.CtoUni.HeaderText = "Costo Unitario  ."
        Me.CtoUni.MappingName = "aCto"
        Me.CtoUni.NullText = ""
        Me.CtoUni.ReadOnly = True
        Me.CtoUni.Width = 85
        '
        'PreVta
        '
        Me.PreVta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PreVta.Format = "#,##0.00"
        Me.PreVta.FormatInfo = Nothing
        Me.PreVta.HeaderText = "Precio Venta  ."
        Me.PreVta.MappingName = "aPre"
        Me.PreVta.NullText = ""
        Me.PreVta.ReadOnly = True
        Me.PreVta.Width = 85
        '
        'Dif
        '
        Me.Dif.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dif.Format = "#,##0.00"
        Me.Dif.FormatInfo = Nothing
        Me.Dif.HeaderText = "Diferencia  ."
        Me.Dif.MappingName = "aDif"
        Me.Dif.NullText = ""
        Me.Dif.ReadOnly = True
        Me.Dif.Width = 85
        '
        'PorcReal
        '
        Me.PorcReal.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorcReal.Format = "##0.0"
        Me.PorcReal.FormatInfo = Nothing
        Me.PorcReal.HeaderText = "%Real  ."
        Me.PorcReal.MappingName = "aRea"
        Me.PorcReal.NullText = ""
        Me.PorcReal.ReadOnly = True
        Me.PorcReal.Width = 50
        '
        'PorcIdeal
        '
        Me.PorcIdeal.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PorcIdeal.Format = "##0.0"
        Me.PorcIdeal.FormatInfo = Nothing
        Me.PorcIdeal.HeaderText = "%Ideal  ."
        Me.PorcIdeal.MappingName = "aIde"
        Me.PorcIdeal.NullText = ""
        Me.PorcIdeal.ReadOnly = True
        Me.PorcIdeal.Width = 50
        '
        'Status
        '
        Me.Status.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Status.Format = ""
        Me.Status.FormatInfo = Nothing
        Me.Status.HeaderText = "S"
        Me.Status.MappingName = "aSta"
        Me.Status.NullText = ""
        Me.Status.ReadOnly = True
        Me.Status.Width = 20
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtPlu)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblDescripcion)
        Me.GroupBox3.Location = New System.Drawing.Point(378, 553)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Plu"
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenu = Me.ContextMenu1
        Me.txtPlu.Location = New System.Drawing.Point(8, 24)
        Me.txtPlu.MaxLength = 5
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(40, 20)
        Me.txtPlu.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Clic derecho para consultar Plus")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(48, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(224, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Descripcion"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.ForeColor = System.Drawing.Color.DimGray
        Me.lblDescripcion.Location = New System.Drawing.Point(48, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(224, 20)
        Me.lblDescripcion.TabIndex = 19
        Me.lblDescripcion.Text = "NOMBRE"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescripcion, "Descripción ")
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
        Me.Label12.Location = New System.Drawing.Point(96, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "A fecha"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 553)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(150, 48)
        Me.GroupBox2.TabIndex = 90
        Me.GroupBox2.TabStop = False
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
        Me.ToolTip1.SetToolTip(Me.lblVtaNeta, "Total pagos")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(56, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Pagos"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label6, "Total pagos")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Plus"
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
        Me.ToolTip1.SetToolTip(Me.lblDias, "Número de Plus")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(864, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'chkRes
        '
        Me.chkRes.Location = New System.Drawing.Point(9, 24)
        Me.chkRes.Name = "chkRes"
        Me.chkRes.Size = New System.Drawing.Size(16, 16)
        Me.chkRes.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.chkRes, "Reporte resúmen")
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(6, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 118
        Me.Label17.Text = "Dia de Venta"
        Me.ToolTip1.SetToolTip(Me.Label17, "Dia de la venta")
        '
        'dtpFecEsp
        '
        Me.dtpFecEsp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecEsp.Location = New System.Drawing.Point(6, 24)
        Me.dtpFecEsp.Name = "dtpFecEsp"
        Me.dtpFecEsp.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecEsp.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.dtpFecEsp, "Dia de la venta")
        Me.dtpFecEsp.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(8, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 16)
        Me.Label13.TabIndex = 98
        Me.Label13.Text = "R"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label13, "Reporte resúmen")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox4.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox4.Location = New System.Drawing.Point(664, 553)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox4.TabIndex = 94
        Me.GroupBox4.TabStop = False
        '
        'fraRes
        '
        Me.fraRes.Controls.Add(Me.Label13)
        Me.fraRes.Controls.Add(Me.chkRes)
        Me.fraRes.Location = New System.Drawing.Point(340, 553)
        Me.fraRes.Name = "fraRes"
        Me.fraRes.Size = New System.Drawing.Size(32, 48)
        Me.fraRes.TabIndex = 99
        Me.fraRes.TabStop = False
        Me.fraRes.Visible = False
        '
        'grdCdx
        '
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(110, 627)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.Size = New System.Drawing.Size(16, 15)
        Me.grdCdx.TabIndex = 100
        Me.grdCdx.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.dtpFecEsp)
        Me.GroupBox6.Location = New System.Drawing.Point(228, 553)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(106, 48)
        Me.GroupBox6.TabIndex = 101
        Me.GroupBox6.TabStop = False
        '
        'grdPlu
        '
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(110, 607)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.Size = New System.Drawing.Size(16, 15)
        Me.grdPlu.TabIndex = 102
        Me.grdPlu.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.GraficaBarrasToolStripButton, Me.GraficaPastelToolStripButton1, Me.CalcularToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(864, 44)
        Me.ToolStrip1.TabIndex = 167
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
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GraficaBarrasToolStripButton
        '
        Me.GraficaBarrasToolStripButton.Image = CType(resources.GetObject("GraficaBarrasToolStripButton.Image"), System.Drawing.Image)
        Me.GraficaBarrasToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraficaBarrasToolStripButton.Name = "GraficaBarrasToolStripButton"
        Me.GraficaBarrasToolStripButton.Size = New System.Drawing.Size(48, 41)
        Me.GraficaBarrasToolStripButton.Text = "&Gráfica"
        Me.GraficaBarrasToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GraficaBarrasToolStripButton.ToolTipText = "Gráfica de barras"
        '
        'GraficaPastelToolStripButton1
        '
        Me.GraficaPastelToolStripButton1.Image = CType(resources.GetObject("GraficaPastelToolStripButton1.Image"), System.Drawing.Image)
        Me.GraficaPastelToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraficaPastelToolStripButton1.Name = "GraficaPastelToolStripButton1"
        Me.GraficaPastelToolStripButton1.Size = New System.Drawing.Size(42, 41)
        Me.GraficaPastelToolStripButton1.Text = "&Pastel"
        Me.GraficaPastelToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GraficaPastelToolStripButton1.ToolTipText = "Gráfica de pastel"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'CalcularToolStripButton1
        '
        Me.CalcularToolStripButton1.Image = CType(resources.GetObject("CalcularToolStripButton1.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton1.Name = "CalcularToolStripButton1"
        Me.CalcularToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton1.Text = "&Calcular"
        Me.CalcularToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CalcularToolStripButton1.ToolTipText = "Calcular costo"
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 244
        Me.PicLogo.TabStop = False
        '
        'frmAnv_FecPag
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(864, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.grdPlu)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.fraRes)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_FecPag"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Pagos"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.fraRes.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
