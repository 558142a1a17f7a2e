Partial Class frmAnv_FecPlu : Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_FecPlu))
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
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
        Me.cmbCat = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkCto = New System.Windows.Forms.CheckBox
        Me.PBar1 = New System.Windows.Forms.ProgressBar
        Me.chkRes = New System.Windows.Forms.CheckBox
        Me.cmbTipo = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.dtpFecEsp = New System.Windows.Forms.DateTimePicker
        Me.chkEsp = New System.Windows.Forms.CheckBox
        Me.chkNomCto = New System.Windows.Forms.CheckBox
        Me.nupMax = New System.Windows.Forms.NumericUpDown
        Me.Label16 = New System.Windows.Forms.Label
        Me.chkImp = New System.Windows.Forms.CheckBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtLoc = New System.Windows.Forms.TextBox
        Me.cmsConLoc = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.chkPluLoc = New System.Windows.Forms.CheckBox
        Me.chkTipo1 = New System.Windows.Forms.CheckBox
        Me.txtCat = New System.Windows.Forms.TextBox
        Me.chkTipo2 = New System.Windows.Forms.CheckBox
        Me.chkSku = New System.Windows.Forms.CheckBox
        Me.cmnGpo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.lblGpo = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.fraCto = New System.Windows.Forms.GroupBox
        Me.fraRes = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.grdPlu = New System.Windows.Forms.DataGrid
        Me.fraLoc = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaBarrasToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaPastelToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblCveGpo = New System.Windows.Forms.Label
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
        Me.Loc = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nupMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConLoc.SuspendLayout()
        Me.cmnGpo.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.fraCto.SuspendLayout()
        Me.fraRes.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraLoc.SuspendLayout()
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
        Me.GroupBox1.Size = New System.Drawing.Size(848, 483)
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
        Me.grdVenta.Size = New System.Drawing.Size(832, 461)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Plu, Me.NombreLargo, Me.NombreCorto, Me.Clasificacion, Me.VentaNeta, Me.Iva, Me.Total, Me.Plus, Me.PromPlu, Me.CancelImp, Me.CancUni, Me.CancelReg, Me.ExtCto, Me.Utilidad, Me.CtoUni, Me.PreVta, Me.Dif, Me.PorcReal, Me.PorcIdeal, Me.Status, Me.Loc})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtPlu)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblDescripcion)
        Me.GroupBox3.Location = New System.Drawing.Point(598, 584)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(258, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 16)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Plu"
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenu = Me.ContextMenu1
        Me.txtPlu.Location = New System.Drawing.Point(5, 24)
        Me.txtPlu.MaxLength = 5
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(40, 20)
        Me.txtPlu.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Clic derecho para consultar Plus")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(45, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(206, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Descripción"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.ForeColor = System.Drawing.Color.DimGray
        Me.lblDescripcion.Location = New System.Drawing.Point(45, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(206, 20)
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
        Me.GroupBox2.Location = New System.Drawing.Point(8, 536)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox2.TabIndex = 90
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
        Me.Label18.Text = "Vta Net c/iva"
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
        'cmbCat
        '
        Me.cmbCat.Items.AddRange(New Object() {"Supercategoría", "Categoría", "Subcategoría", "Plu"})
        Me.cmbCat.Location = New System.Drawing.Point(4, 24)
        Me.cmbCat.Name = "cmbCat"
        Me.cmbCat.Size = New System.Drawing.Size(96, 21)
        Me.cmbCat.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.cmbCat, "Impresión de todas las categorías por corte")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(4, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 96
        Me.Label5.Text = "Por categoría"
        Me.ToolTip1.SetToolTip(Me.Label5, "Impresión de todas las categorías por corte")
        '
        'chkCto
        '
        Me.chkCto.AutoSize = True
        Me.chkCto.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkCto.Location = New System.Drawing.Point(1, 8)
        Me.chkCto.Name = "chkCto"
        Me.chkCto.Size = New System.Drawing.Size(18, 31)
        Me.chkCto.TabIndex = 97
        Me.chkCto.Text = "C"
        Me.ToolTip1.SetToolTip(Me.chkCto, "Reporte costeado")
        '
        'PBar1
        '
        Me.PBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PBar1.Location = New System.Drawing.Point(0, 652)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(862, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'chkRes
        '
        Me.chkRes.AutoSize = True
        Me.chkRes.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkRes.Location = New System.Drawing.Point(0, 8)
        Me.chkRes.Name = "chkRes"
        Me.chkRes.Size = New System.Drawing.Size(19, 31)
        Me.chkRes.TabIndex = 97
        Me.chkRes.Text = "R"
        Me.ToolTip1.SetToolTip(Me.chkRes, "Reporte resúmen")
        '
        'cmbTipo
        '
        Me.cmbTipo.DisplayMember = "0"
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Items.AddRange(New Object() {"Alimentos", "Bebidas", "Otros", "Todo"})
        Me.cmbTipo.Location = New System.Drawing.Point(100, 24)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(72, 21)
        Me.cmbTipo.TabIndex = 113
        Me.ToolTip1.SetToolTip(Me.cmbTipo, "Tipo de plu")
        Me.cmbTipo.ValueMember = "0"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(20, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 118
        Me.Label17.Text = "Día de Venta"
        Me.ToolTip1.SetToolTip(Me.Label17, "Día de la venta")
        '
        'dtpFecEsp
        '
        Me.dtpFecEsp.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecEsp.Location = New System.Drawing.Point(20, 24)
        Me.dtpFecEsp.Name = "dtpFecEsp"
        Me.dtpFecEsp.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecEsp.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.dtpFecEsp, "Día de la venta")
        Me.dtpFecEsp.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'chkEsp
        '
        Me.chkEsp.AutoSize = True
        Me.chkEsp.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkEsp.Location = New System.Drawing.Point(0, 8)
        Me.chkEsp.Name = "chkEsp"
        Me.chkEsp.Size = New System.Drawing.Size(18, 31)
        Me.chkEsp.TabIndex = 119
        Me.chkEsp.Text = "A"
        Me.ToolTip1.SetToolTip(Me.chkEsp, "Reporte de Alto Movimiento")
        '
        'chkNomCto
        '
        Me.chkNomCto.AutoSize = True
        Me.chkNomCto.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkNomCto.Location = New System.Drawing.Point(152, 8)
        Me.chkNomCto.Name = "chkNomCto"
        Me.chkNomCto.Size = New System.Drawing.Size(19, 31)
        Me.chkNomCto.TabIndex = 121
        Me.chkNomCto.Text = "N"
        Me.ToolTip1.SetToolTip(Me.chkNomCto, "Utilizar nombre corto")
        '
        'nupMax
        '
        Me.nupMax.Location = New System.Drawing.Point(108, 24)
        Me.nupMax.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nupMax.Name = "nupMax"
        Me.nupMax.Size = New System.Drawing.Size(40, 20)
        Me.nupMax.TabIndex = 115
        Me.nupMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.nupMax, "Máximo de registro")
        Me.nupMax.Value = New Decimal(New Integer() {65, 0, 0, 0})
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(108, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 16)
        Me.Label16.TabIndex = 114
        Me.Label16.Text = "Max"
        Me.ToolTip1.SetToolTip(Me.Label16, "Máximo de registro")
        '
        'chkImp
        '
        Me.chkImp.AutoSize = True
        Me.chkImp.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkImp.Location = New System.Drawing.Point(170, 8)
        Me.chkImp.Name = "chkImp"
        Me.chkImp.Size = New System.Drawing.Size(15, 31)
        Me.chkImp.TabIndex = 123
        Me.chkImp.Text = "I"
        Me.ToolTip1.SetToolTip(Me.chkImp, "Alto Movimiento por  Importe")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(19, 8)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(16, 16)
        Me.Label23.TabIndex = 98
        Me.Label23.Text = "L"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label23, "Localización")
        '
        'txtLoc
        '
        Me.txtLoc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtLoc.ContextMenuStrip = Me.cmsConLoc
        Me.txtLoc.Location = New System.Drawing.Point(19, 24)
        Me.txtLoc.MaxLength = 1
        Me.txtLoc.Name = "txtLoc"
        Me.txtLoc.Size = New System.Drawing.Size(16, 20)
        Me.txtLoc.TabIndex = 99
        Me.ToolTip1.SetToolTip(Me.txtLoc, "Localización")
        '
        'cmsConLoc
        '
        Me.cmsConLoc.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarLocalizacionesToolStripMenuItem})
        Me.cmsConLoc.Name = "cmsConLoc"
        Me.cmsConLoc.Size = New System.Drawing.Size(202, 26)
        '
        'ConsultarLocalizacionesToolStripMenuItem
        '
        Me.ConsultarLocalizacionesToolStripMenuItem.Name = "ConsultarLocalizacionesToolStripMenuItem"
        Me.ConsultarLocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ConsultarLocalizacionesToolStripMenuItem.Text = "&Consultar localizaciones"
        '
        'chkPluLoc
        '
        Me.chkPluLoc.AutoSize = True
        Me.chkPluLoc.CheckAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.chkPluLoc.Location = New System.Drawing.Point(-1, 8)
        Me.chkPluLoc.Name = "chkPluLoc"
        Me.chkPluLoc.Size = New System.Drawing.Size(18, 31)
        Me.chkPluLoc.TabIndex = 101
        Me.chkPluLoc.Text = "P"
        Me.ToolTip1.SetToolTip(Me.chkPluLoc, "Reporte Plu - Loc")
        '
        'chkTipo1
        '
        Me.chkTipo1.Location = New System.Drawing.Point(321, 633)
        Me.chkTipo1.Name = "chkTipo1"
        Me.chkTipo1.Size = New System.Drawing.Size(69, 16)
        Me.chkTipo1.TabIndex = 104
        Me.chkTipo1.Text = "Tipo "
        Me.ToolTip1.SetToolTip(Me.chkTipo1, "Reporte por tipo")
        Me.chkTipo1.Visible = False
        '
        'txtCat
        '
        Me.txtCat.ContextMenu = Me.ContextMenu1
        Me.txtCat.Location = New System.Drawing.Point(391, 631)
        Me.txtCat.MaxLength = 3
        Me.txtCat.Name = "txtCat"
        Me.txtCat.Size = New System.Drawing.Size(26, 20)
        Me.txtCat.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.txtCat, "Categoria")
        '
        'chkTipo2
        '
        Me.chkTipo2.Location = New System.Drawing.Point(837, 631)
        Me.chkTipo2.Name = "chkTipo2"
        Me.chkTipo2.Size = New System.Drawing.Size(19, 16)
        Me.chkTipo2.TabIndex = 106
        Me.ToolTip1.SetToolTip(Me.chkTipo2, "Reemplazar tipo por PLU")
        Me.chkTipo2.Visible = False
        '
        'chkSku
        '
        Me.chkSku.Location = New System.Drawing.Point(128, 633)
        Me.chkSku.Name = "chkSku"
        Me.chkSku.Size = New System.Drawing.Size(56, 16)
        Me.chkSku.TabIndex = 107
        Me.chkSku.Text = "Skus"
        Me.ToolTip1.SetToolTip(Me.chkSku, "Reporte de SKUSs")
        '
        'cmnGpo
        '
        Me.cmnGpo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarGruposToolStripMenuItem})
        Me.cmnGpo.Name = "cmnGpo"
        Me.cmnGpo.Size = New System.Drawing.Size(166, 26)
        '
        'ConsultarGruposToolStripMenuItem
        '
        Me.ConsultarGruposToolStripMenuItem.Name = "ConsultarGruposToolStripMenuItem"
        Me.ConsultarGruposToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.ConsultarGruposToolStripMenuItem.Text = "&Consultar grupos"
        '
        'lblGpo
        '
        Me.lblGpo.ForeColor = System.Drawing.Color.DimGray
        Me.lblGpo.Location = New System.Drawing.Point(642, 633)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(189, 20)
        Me.lblGpo.TabIndex = 247
        Me.lblGpo.Text = "GRUPO"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Nombre del grupo")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox4.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox4.Location = New System.Drawing.Point(664, 536)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(192, 48)
        Me.GroupBox4.TabIndex = 94
        Me.GroupBox4.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbTipo)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.cmbCat)
        Me.GroupBox5.Location = New System.Drawing.Point(317, 584)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(177, 48)
        Me.GroupBox5.TabIndex = 96
        Me.GroupBox5.TabStop = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(100, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 114
        Me.Label14.Text = "Tipo"
        '
        'fraCto
        '
        Me.fraCto.Controls.Add(Me.chkCto)
        Me.fraCto.Location = New System.Drawing.Point(496, 584)
        Me.fraCto.Name = "fraCto"
        Me.fraCto.Size = New System.Drawing.Size(24, 48)
        Me.fraCto.TabIndex = 98
        Me.fraCto.TabStop = False
        '
        'fraRes
        '
        Me.fraRes.Controls.Add(Me.chkRes)
        Me.fraRes.Location = New System.Drawing.Point(523, 584)
        Me.fraRes.Name = "fraRes"
        Me.fraRes.Size = New System.Drawing.Size(24, 48)
        Me.fraRes.TabIndex = 99
        Me.fraRes.TabStop = False
        Me.fraRes.Visible = False
        '
        'grdCdx
        '
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(110, 610)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.Size = New System.Drawing.Size(16, 15)
        Me.grdCdx.TabIndex = 100
        Me.grdCdx.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chkImp)
        Me.GroupBox6.Controls.Add(Me.chkNomCto)
        Me.GroupBox6.Controls.Add(Me.chkEsp)
        Me.GroupBox6.Controls.Add(Me.Label17)
        Me.GroupBox6.Controls.Add(Me.dtpFecEsp)
        Me.GroupBox6.Controls.Add(Me.nupMax)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Location = New System.Drawing.Point(128, 584)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(187, 48)
        Me.GroupBox6.TabIndex = 101
        Me.GroupBox6.TabStop = False
        '
        'grdPlu
        '
        Me.grdPlu.DataMember = ""
        Me.grdPlu.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdPlu.Location = New System.Drawing.Point(110, 590)
        Me.grdPlu.Name = "grdPlu"
        Me.grdPlu.Size = New System.Drawing.Size(16, 15)
        Me.grdPlu.TabIndex = 102
        Me.grdPlu.Visible = False
        '
        'fraLoc
        '
        Me.fraLoc.Controls.Add(Me.chkPluLoc)
        Me.fraLoc.Controls.Add(Me.txtLoc)
        Me.fraLoc.Controls.Add(Me.Label23)
        Me.fraLoc.Location = New System.Drawing.Point(551, 584)
        Me.fraLoc.Name = "fraLoc"
        Me.fraLoc.Size = New System.Drawing.Size(40, 48)
        Me.fraLoc.TabIndex = 103
        Me.fraLoc.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.GraficaBarrasToolStripButton, Me.GraficaPastelToolStripButton1, Me.CalcularToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(862, 44)
        Me.ToolStrip1.TabIndex = 168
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 602)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 245
        Me.PicLogo.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(583, 636)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 248
        Me.Label10.Text = "Gpo"
        '
        'lblCveGpo
        '
        Me.lblCveGpo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCveGpo.ContextMenuStrip = Me.cmnGpo
        Me.lblCveGpo.Location = New System.Drawing.Point(612, 636)
        Me.lblCveGpo.Name = "lblCveGpo"
        Me.lblCveGpo.Size = New System.Drawing.Size(30, 15)
        Me.lblCveGpo.TabIndex = 249
        Me.lblCveGpo.Text = "999"
        Me.ToolTip1.SetToolTip(Me.lblCveGpo, "Grupo. Clic derecho para consultar grupos")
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
        'Loc
        '
        Me.Loc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Loc.Format = ""
        Me.Loc.FormatInfo = Nothing
        Me.Loc.HeaderText = "Loc"
        Me.Loc.MappingName = "aLoc"
        Me.Loc.NullText = ""
        Me.Loc.ReadOnly = True
        Me.Loc.Width = 35
        '
        'frmAnv_FecPlu
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(862, 668)
        Me.Controls.Add(Me.lblCveGpo)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblGpo)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.chkTipo2)
        Me.Controls.Add(Me.chkSku)
        Me.Controls.Add(Me.fraLoc)
        Me.Controls.Add(Me.txtCat)
        Me.Controls.Add(Me.chkTipo1)
        Me.Controls.Add(Me.grdPlu)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.fraRes)
        Me.Controls.Add(Me.fraCto)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_FecPlu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Ventas por Plu"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.nupMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConLoc.ResumeLayout(False)
        Me.cmnGpo.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.fraCto.ResumeLayout(False)
        Me.fraCto.PerformLayout()
        Me.fraRes.ResumeLayout(False)
        Me.fraRes.PerformLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.grdPlu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraLoc.ResumeLayout(False)
        Me.fraLoc.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
