<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_MroSub
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Fecha As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NumSub As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NomSub As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Venta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Total As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plus As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mesero As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nombre As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtMro As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblNombre As System.Windows.Forms.Label
    Friend WithEvents Descripcion As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPlu As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents ContextMenu2 As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_MroSub))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblPplu = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblVtaBruta = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblIva = New System.Windows.Forms.Label()
        Me.lblVtaNeta = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblDias = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPlus = New System.Windows.Forms.Label()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdVenta = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Fecha = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Mesero = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Nombre = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.NumSub = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.NomSub = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Venta = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Iva = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Total = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Plus = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker()
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtMro = New System.Windows.Forms.TextBox()
        Me.lblNombre = New System.Windows.Forms.Label()
        Me.txtPlu = New System.Windows.Forms.TextBox()
        Me.ContextMenu2 = New System.Windows.Forms.ContextMenu()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Descripcion = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblPplu)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblPlus)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 558)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(432, 48)
        Me.GroupBox2.TabIndex = 100
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(128, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Iva"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPplu
        '
        Me.lblPplu.ForeColor = System.Drawing.Color.DimGray
        Me.lblPplu.Location = New System.Drawing.Point(352, 24)
        Me.lblPplu.Name = "lblPplu"
        Me.lblPplu.Size = New System.Drawing.Size(72, 16)
        Me.lblPplu.TabIndex = 34
        Me.lblPplu.Text = "1.00"
        Me.lblPplu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPplu, "Promedio por plu")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(352, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "$/Plu"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblVtaBruta
        '
        Me.lblVtaBruta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaBruta.Location = New System.Drawing.Point(208, 24)
        Me.lblVtaBruta.Name = "lblVtaBruta"
        Me.lblVtaBruta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaBruta.TabIndex = 32
        Me.lblVtaBruta.Text = "1.00"
        Me.lblVtaBruta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaBruta, "Venta con iva")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(208, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "Vta Net c/Iva"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(128, 24)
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
        Me.lblVtaNeta.Location = New System.Drawing.Point(48, 24)
        Me.lblVtaNeta.Name = "lblVtaNeta"
        Me.lblVtaNeta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaNeta.TabIndex = 10
        Me.lblVtaNeta.Text = "1.00"
        Me.lblVtaNeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaNeta, "Venta neta")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(48, 8)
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
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(296, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Plus"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblPlus
        '
        Me.lblPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblPlus.Location = New System.Drawing.Point(296, 24)
        Me.lblPlus.Name = "lblPlus"
        Me.lblPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblPlus.TabIndex = 3
        Me.lblPlus.Text = "1"
        Me.lblPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlus, "Plus vendidos")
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
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar Empleados"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(808, 501)
        Me.GroupBox1.TabIndex = 101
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
        Me.grdVenta.Size = New System.Drawing.Size(792, 478)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Mesero, Me.Nombre, Me.NumSub, Me.NomSub, Me.Venta, Me.Iva, Me.Total, Me.Plus})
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
        Me.Mesero.Width = 40
        '
        'Nombre
        '
        Me.Nombre.Format = ""
        Me.Nombre.FormatInfo = Nothing
        Me.Nombre.HeaderText = "       Nombre"
        Me.Nombre.MappingName = "aNolm"
        Me.Nombre.NullText = ""
        Me.Nombre.ReadOnly = True
        Me.Nombre.Width = 180
        '
        'NumSub
        '
        Me.NumSub.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumSub.Format = ""
        Me.NumSub.FormatInfo = Nothing
        Me.NumSub.HeaderText = "Sub"
        Me.NumSub.MappingName = "aSub"
        Me.NumSub.NullText = ""
        Me.NumSub.ReadOnly = True
        Me.NumSub.Width = 40
        '
        'NomSub
        '
        Me.NomSub.Format = ""
        Me.NomSub.FormatInfo = Nothing
        Me.NomSub.HeaderText = "Subcategoría"
        Me.NomSub.MappingName = "aNsb"
        Me.NomSub.NullText = ""
        Me.NomSub.ReadOnly = True
        Me.NomSub.Width = 148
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
        'txtMro
        '
        Me.txtMro.ContextMenu = Me.ContextMenu1
        Me.txtMro.Location = New System.Drawing.Point(8, 24)
        Me.txtMro.Name = "txtMro"
        Me.txtMro.Size = New System.Drawing.Size(32, 20)
        Me.txtMro.TabIndex = 0
        Me.txtMro.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtMro, "Clic derecho para consultar empleados")
        '
        'lblNombre
        '
        Me.lblNombre.ForeColor = System.Drawing.Color.DimGray
        Me.lblNombre.Location = New System.Drawing.Point(48, 24)
        Me.lblNombre.Name = "lblNombre"
        Me.lblNombre.Size = New System.Drawing.Size(208, 20)
        Me.lblNombre.TabIndex = 94
        Me.lblNombre.Text = "NOMBRE"
        Me.lblNombre.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNombre, "Nombre")
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenu = Me.ContextMenu2
        Me.txtPlu.Location = New System.Drawing.Point(264, 24)
        Me.txtPlu.MaxLength = 3
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(24, 20)
        Me.txtPlu.TabIndex = 93
        Me.txtPlu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Clic derecho para consultar subcategorías")
        '
        'ContextMenu2
        '
        Me.ContextMenu2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2})
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Consultar Subcategorías"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.ForeColor = System.Drawing.Color.DimGray
        Me.lblDescripcion.Location = New System.Drawing.Point(288, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(216, 20)
        Me.lblDescripcion.TabIndex = 96
        Me.lblDescripcion.Text = "NOMBRE"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescripcion, "Descripción del plu")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtMro)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.lblNombre)
        Me.GroupBox4.Controls.Add(Me.Descripcion)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.txtPlu)
        Me.GroupBox4.Controls.Add(Me.lblDescripcion)
        Me.GroupBox4.Location = New System.Drawing.Point(304, 606)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(512, 48)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(48, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(208, 16)
        Me.Label5.TabIndex = 95
        Me.Label5.Text = "Nombre"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 16)
        Me.Label10.TabIndex = 90
        Me.Label10.Text = "Num"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Descripcion
        '
        Me.Descripcion.Location = New System.Drawing.Point(288, 8)
        Me.Descripcion.Name = "Descripcion"
        Me.Descripcion.Size = New System.Drawing.Size(216, 16)
        Me.Descripcion.TabIndex = 97
        Me.Descripcion.Text = "Descripción"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(264, 8)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 16)
        Me.Label13.TabIndex = 91
        Me.Label13.Text = "Sb"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox5.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox5.Location = New System.Drawing.Point(624, 558)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox5.TabIndex = 104
        Me.GroupBox5.TabStop = False
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "De fecha"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(96, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "A fecha"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(822, 44)
        Me.ToolStrip1.TabIndex = 159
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
        Me.PicLogo.Location = New System.Drawing.Point(16, 632)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 268
        Me.PicLogo.TabStop = False
        '
        'frmAnv_MroSub
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(822, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_MroSub"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Venta Empleado por Subcategoría"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
