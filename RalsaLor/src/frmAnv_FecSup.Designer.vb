<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_FecSup
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_FecSup))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblCancPlus = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblCancImp = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblPplu = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblCancRegs = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.lblVtaNeta = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblPlus = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDescripcion = New System.Windows.Forms.Label
        Me.txtPlu = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaBarrasToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaPastelToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.DataGridTextBoxColumnNoActiveCell1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell2 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell3 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell4 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell5 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell6 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell7 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell8 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell9 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell10 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCancPlus)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblCancImp)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblPplu)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblCancRegs)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblPlus)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 565)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox2.TabIndex = 105
        Me.GroupBox2.TabStop = False
        '
        'lblCancPlus
        '
        Me.lblCancPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancPlus.Location = New System.Drawing.Point(512, 24)
        Me.lblCancPlus.Name = "lblCancPlus"
        Me.lblCancPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblCancPlus.TabIndex = 51
        Me.lblCancPlus.Text = "1"
        Me.lblCancPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancPlus, "Plus cancelados")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(512, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "PlusCanc"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblCancImp
        '
        Me.lblCancImp.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancImp.Location = New System.Drawing.Point(432, 24)
        Me.lblCancImp.Name = "lblCancImp"
        Me.lblCancImp.Size = New System.Drawing.Size(80, 16)
        Me.lblCancImp.TabIndex = 49
        Me.lblCancImp.Text = "1.00"
        Me.lblCancImp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancImp, "Importe de cancelaciones")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(432, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Canc/Importe"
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
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(360, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "$/Plu"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        'lblCancRegs
        '
        Me.lblCancRegs.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancRegs.Location = New System.Drawing.Point(568, 24)
        Me.lblCancRegs.Name = "lblCancRegs"
        Me.lblCancRegs.Size = New System.Drawing.Size(56, 16)
        Me.lblCancRegs.TabIndex = 28
        Me.lblCancRegs.Text = "1"
        Me.lblCancRegs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancRegs, "Número de cancelaciones")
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
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(568, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Canc#"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.Label2.Text = "Cats"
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
        Me.ToolTip1.SetToolTip(Me.lblDias, "Número de Subcategorías")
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
        'lblDescripcion
        '
        Me.lblDescripcion.ForeColor = System.Drawing.Color.DimGray
        Me.lblDescripcion.Location = New System.Drawing.Point(24, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(160, 20)
        Me.lblDescripcion.TabIndex = 19
        Me.lblDescripcion.Text = "NOMBRE"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescripcion, "Descripción ")
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenu = Me.ContextMenu1
        Me.txtPlu.Location = New System.Drawing.Point(8, 24)
        Me.txtPlu.MaxLength = 1
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(16, 20)
        Me.txtPlu.TabIndex = 0
        Me.txtPlu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Clic derecho para consultar Supercategorías")
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar Supercategorías"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 64)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 64)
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
        Me.grdVenta.Size = New System.Drawing.Size(832, 503)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumnNoActiveCell1, Me.DataGridTextBoxColumnNoActiveCell2, Me.DataGridTextBoxColumnNoActiveCell3, Me.DataGridTextBoxColumnNoActiveCell4, Me.DataGridTextBoxColumnNoActiveCell5, Me.DataGridTextBoxColumnNoActiveCell6, Me.DataGridTextBoxColumnNoActiveCell7, Me.DataGridTextBoxColumnNoActiveCell8, Me.DataGridTextBoxColumnNoActiveCell9, Me.DataGridTextBoxColumnNoActiveCell10})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblDescripcion)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtPlu)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(664, 565)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(192, 88)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Descripción"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "S"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "De fecha"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(96, 48)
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
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 527)
        Me.GroupBox1.TabIndex = 106
        Me.GroupBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.GraficaBarrasToolStripButton, Me.GraficaPastelToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(864, 44)
        Me.ToolStrip1.TabIndex = 170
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
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 248
        Me.PicLogo.TabStop = False
        '
        'DataGridTextBoxColumnNoActiveCell1
        '
        Me.DataGridTextBoxColumnNoActiveCell1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumnNoActiveCell1.Format = ""
        Me.DataGridTextBoxColumnNoActiveCell1.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell1.HeaderText = "Sub"
        Me.DataGridTextBoxColumnNoActiveCell1.MappingName = "aPlu"
        Me.DataGridTextBoxColumnNoActiveCell1.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell1.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell1.Width = 45
        '
        'DataGridTextBoxColumnNoActiveCell2
        '
        Me.DataGridTextBoxColumnNoActiveCell2.Format = ""
        Me.DataGridTextBoxColumnNoActiveCell2.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell2.HeaderText = "Descripción "
        Me.DataGridTextBoxColumnNoActiveCell2.MappingName = "aNol"
        Me.DataGridTextBoxColumnNoActiveCell2.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell2.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell2.Width = 210
        '
        'DataGridTextBoxColumnNoActiveCell3
        '
        Me.DataGridTextBoxColumnNoActiveCell3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell3.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell3.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell3.HeaderText = "Venta  Neta ."
        Me.DataGridTextBoxColumnNoActiveCell3.MappingName = "aImp"
        Me.DataGridTextBoxColumnNoActiveCell3.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell3.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell3.Width = 85
        '
        'DataGridTextBoxColumnNoActiveCell4
        '
        Me.DataGridTextBoxColumnNoActiveCell4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell4.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell4.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell4.HeaderText = "Iva ."
        Me.DataGridTextBoxColumnNoActiveCell4.MappingName = "aIva"
        Me.DataGridTextBoxColumnNoActiveCell4.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell4.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell4.Width = 65
        '
        'DataGridTextBoxColumnNoActiveCell5
        '
        Me.DataGridTextBoxColumnNoActiveCell5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell5.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell5.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell5.HeaderText = "Vta Net c/Iva ."
        Me.DataGridTextBoxColumnNoActiveCell5.MappingName = "aTot"
        Me.DataGridTextBoxColumnNoActiveCell5.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell5.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell5.Width = 85
        '
        'DataGridTextBoxColumnNoActiveCell6
        '
        Me.DataGridTextBoxColumnNoActiveCell6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell6.Format = "#,##0"
        Me.DataGridTextBoxColumnNoActiveCell6.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell6.HeaderText = "Plus ."
        Me.DataGridTextBoxColumnNoActiveCell6.MappingName = "aCan"
        Me.DataGridTextBoxColumnNoActiveCell6.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell6.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell6.Width = 60
        '
        'DataGridTextBoxColumnNoActiveCell7
        '
        Me.DataGridTextBoxColumnNoActiveCell7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell7.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell7.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell7.HeaderText = "$/Plu ."
        Me.DataGridTextBoxColumnNoActiveCell7.MappingName = "aPrp"
        Me.DataGridTextBoxColumnNoActiveCell7.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell7.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell7.Width = 60
        '
        'DataGridTextBoxColumnNoActiveCell8
        '
        Me.DataGridTextBoxColumnNoActiveCell8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell8.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell8.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell8.HeaderText = "CancImp  ."
        Me.DataGridTextBoxColumnNoActiveCell8.MappingName = "aCai"
        Me.DataGridTextBoxColumnNoActiveCell8.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell8.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell8.Width = 85
        '
        'DataGridTextBoxColumnNoActiveCell9
        '
        Me.DataGridTextBoxColumnNoActiveCell9.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell9.Format = "#,##0"
        Me.DataGridTextBoxColumnNoActiveCell9.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell9.HeaderText = "PlusCanc ."
        Me.DataGridTextBoxColumnNoActiveCell9.MappingName = "aCau"
        Me.DataGridTextBoxColumnNoActiveCell9.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell9.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell9.Width = 60
        '
        'DataGridTextBoxColumnNoActiveCell10
        '
        Me.DataGridTextBoxColumnNoActiveCell10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell10.Format = "#,##0"
        Me.DataGridTextBoxColumnNoActiveCell10.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell10.HeaderText = "CancReg ."
        Me.DataGridTextBoxColumnNoActiveCell10.MappingName = "aCar"
        Me.DataGridTextBoxColumnNoActiveCell10.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell10.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell10.Width = 60
        '
        'frmAnv_FecSup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(864, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_FecSup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Ventas por Supecategorías"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCancPlus As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCancImp As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblCancRegs As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPlu As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTextBoxColumnNoActiveCell1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell2 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell3 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell4 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell5 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell6 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell7 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell8 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell9 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell10 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaBarrasToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaPastelToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
End Class
