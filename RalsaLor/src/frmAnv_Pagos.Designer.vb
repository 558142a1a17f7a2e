<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_Pagos
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colFecha As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colVtaBruta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colEfe As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colEfn As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colEfp As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colTar As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colTan As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colTap As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPro As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPrp As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colOtr As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colOtn As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCor As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colAbi As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents lblT2 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents lblT3 As System.Windows.Forms.Label
    Friend WithEvents lblEfe As System.Windows.Forms.Label
    Friend WithEvents lblT4 As System.Windows.Forms.Label
    Friend WithEvents lblTar As System.Windows.Forms.Label
    Friend WithEvents lblT5 As System.Windows.Forms.Label
    Friend WithEvents lblPro As System.Windows.Forms.Label
    Friend WithEvents lblT6 As System.Windows.Forms.Label
    Friend WithEvents lblOtr As System.Windows.Forms.Label
    Friend WithEvents lblT7 As System.Windows.Forms.Label
    Friend WithEvents lblCor As System.Windows.Forms.Label
    Friend WithEvents lblT8 As System.Windows.Forms.Label
    Friend WithEvents lblAbi As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbRep As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_Pagos))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.colFecha = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colVtaBruta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colEfe = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colEfn = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colEfp = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colTar = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colTan = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colTap = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPro = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPrp = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colOtr = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colOtn = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCor = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colAbi = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblT1 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.lblT2 = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.lblT3 = New System.Windows.Forms.Label
        Me.lblEfe = New System.Windows.Forms.Label
        Me.lblT4 = New System.Windows.Forms.Label
        Me.lblTar = New System.Windows.Forms.Label
        Me.lblT5 = New System.Windows.Forms.Label
        Me.lblPro = New System.Windows.Forms.Label
        Me.lblT6 = New System.Windows.Forms.Label
        Me.lblOtr = New System.Windows.Forms.Label
        Me.lblT7 = New System.Windows.Forms.Label
        Me.lblCor = New System.Windows.Forms.Label
        Me.lblT8 = New System.Windows.Forms.Label
        Me.lblAbi = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbRep = New System.Windows.Forms.ComboBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.ImprimirToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 44)
        Me.ToolStrip1.TabIndex = 10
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(784, 470)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'grdVenta
        '
        Me.grdVenta.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdVenta.CaptionVisible = False
        Me.grdVenta.DataMember = ""
        Me.grdVenta.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdVenta.Location = New System.Drawing.Point(8, 16)
        Me.grdVenta.Name = "grdVenta"
        Me.grdVenta.ReadOnly = True
        Me.grdVenta.Size = New System.Drawing.Size(768, 446)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colFecha, Me.colVtaBruta, Me.colEfe, Me.colEfn, Me.colEfp, Me.colTar, Me.colTan, Me.colTap, Me.colPro, Me.colPrp, Me.colOtr, Me.colOtn, Me.colCor, Me.colAbi})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        Me.colFecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.colFecha.Format = "d"
        Me.colFecha.HeaderText = "Fecha"
        Me.colFecha.MappingName = "afpFec"
        Me.colFecha.NullText = ""
        Me.colFecha.Width = 70
        Me.colVtaBruta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colVtaBruta.Format = "#,##0.00"
        Me.colVtaBruta.HeaderText = "Vta Net c/Iva ."
        Me.colVtaBruta.MappingName = "afpTot"
        Me.colVtaBruta.NullText = ""
        Me.colVtaBruta.Width = 80
        Me.colEfe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colEfe.Format = "#,##0.00"
        Me.colEfe.HeaderText = "Efectivo ."
        Me.colEfe.MappingName = "afpEfe"
        Me.colEfe.NullText = ""
        Me.colEfe.Width = 75
        Me.colEfn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colEfn.Format = "#,##0"
        Me.colEfn.HeaderText = "# ."
        Me.colEfn.MappingName = "afpEfn"
        Me.colEfn.NullText = ""
        Me.colEfn.Width = 35
        Me.colEfp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colEfp.Format = "##0.0%"
        Me.colEfp.HeaderText = "%Efe ."
        Me.colEfp.MappingName = "afpEfp"
        Me.colEfp.NullText = ""
        Me.colEfp.Width = 50
        Me.colTar.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTar.Format = "#,##0.00"
        Me.colTar.HeaderText = "Tarjetas ."
        Me.colTar.MappingName = "afpTar"
        Me.colTar.NullText = ""
        Me.colTar.Width = 75
        Me.colTan.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTan.Format = "#,##0"
        Me.colTan.HeaderText = "# ."
        Me.colTan.MappingName = "afpTan"
        Me.colTan.NullText = ""
        Me.colTan.Width = 35
        Me.colTap.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTap.Format = "##0.0%"
        Me.colTap.HeaderText = "%Tar ."
        Me.colTap.MappingName = "afpTap"
        Me.colTap.NullText = ""
        Me.colTap.Width = 50
        Me.colPro.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPro.Format = "#,##0.00"
        Me.colPro.HeaderText = "Propina ."
        Me.colPro.MappingName = "afpPro"
        Me.colPro.NullText = ""
        Me.colPro.Width = 65
        Me.colPrp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPrp.Format = "##0.0%"
        Me.colPrp.HeaderText = "%Prop ."
        Me.colPrp.MappingName = "afpPrp"
        Me.colPrp.NullText = ""
        Me.colPrp.Width = 50
        Me.colOtr.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colOtr.Format = "#,##0.00"
        Me.colOtr.HeaderText = "Otros ."
        Me.colOtr.MappingName = "afpOtr"
        Me.colOtr.NullText = ""
        Me.colOtr.Width = 65
        Me.colOtn.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colOtn.Format = "#,##0"
        Me.colOtn.HeaderText = "# ."
        Me.colOtn.MappingName = "afpOtn"
        Me.colOtn.NullText = ""
        Me.colOtn.Width = 35
        Me.colCor.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCor.Format = "#,##0.00"
        Me.colCor.HeaderText = "Cortesías ."
        Me.colCor.MappingName = "afpCor"
        Me.colCor.NullText = ""
        Me.colCor.Width = 65
        Me.colAbi.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAbi.Format = "#,##0.00"
        Me.colAbi.HeaderText = "Abierto ."
        Me.colAbi.MappingName = "afpAbi"
        Me.colAbi.NullText = ""
        Me.colAbi.Width = 65
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblT1)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.lblT2)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.lblT3)
        Me.GroupBox2.Controls.Add(Me.lblEfe)
        Me.GroupBox2.Controls.Add(Me.lblT4)
        Me.GroupBox2.Controls.Add(Me.lblTar)
        Me.GroupBox2.Controls.Add(Me.lblT5)
        Me.GroupBox2.Controls.Add(Me.lblPro)
        Me.GroupBox2.Controls.Add(Me.lblT6)
        Me.GroupBox2.Controls.Add(Me.lblOtr)
        Me.GroupBox2.Controls.Add(Me.lblT7)
        Me.GroupBox2.Controls.Add(Me.lblCor)
        Me.GroupBox2.Controls.Add(Me.lblT8)
        Me.GroupBox2.Controls.Add(Me.lblAbi)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 521)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(784, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.lblT1.Location = New System.Drawing.Point(8, 8)
        Me.lblT1.Name = "lblT1"
        Me.lblT1.Size = New System.Drawing.Size(40, 16)
        Me.lblT1.Text = "Días"
        Me.lblT1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDias.ForeColor = System.Drawing.Color.DimGray
        Me.lblDias.Location = New System.Drawing.Point(8, 24)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(40, 16)
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDias, "Días de venta")
        Me.lblT2.Location = New System.Drawing.Point(48, 8)
        Me.lblT2.Name = "lblT2"
        Me.lblT2.Size = New System.Drawing.Size(90, 16)
        Me.lblT2.Text = "Vta Net c/Iva"
        Me.lblT2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblVtaBruta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaBruta.Location = New System.Drawing.Point(48, 24)
        Me.lblVtaBruta.Name = "lblVtaBruta"
        Me.lblVtaBruta.Size = New System.Drawing.Size(90, 16)
        Me.lblVtaBruta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaBruta, "Venta neta con iva")
        Me.lblT3.Location = New System.Drawing.Point(138, 8)
        Me.lblT3.Name = "lblT3"
        Me.lblT3.Size = New System.Drawing.Size(90, 16)
        Me.lblT3.Text = "Efectivo"
        Me.lblT3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEfe.ForeColor = System.Drawing.Color.DimGray
        Me.lblEfe.Location = New System.Drawing.Point(138, 24)
        Me.lblEfe.Name = "lblEfe"
        Me.lblEfe.Size = New System.Drawing.Size(90, 16)
        Me.lblEfe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblEfe, "Efectivo")
        Me.lblT4.Location = New System.Drawing.Point(228, 8)
        Me.lblT4.Name = "lblT4"
        Me.lblT4.Size = New System.Drawing.Size(90, 16)
        Me.lblT4.Text = "Tarjetas"
        Me.lblT4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblTar.ForeColor = System.Drawing.Color.DimGray
        Me.lblTar.Location = New System.Drawing.Point(228, 24)
        Me.lblTar.Name = "lblTar"
        Me.lblTar.Size = New System.Drawing.Size(90, 16)
        Me.lblTar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblTar, "Tarjetas")
        Me.lblT5.Location = New System.Drawing.Point(318, 8)
        Me.lblT5.Name = "lblT5"
        Me.lblT5.Size = New System.Drawing.Size(84, 16)
        Me.lblT5.Text = "Propina"
        Me.lblT5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPro.ForeColor = System.Drawing.Color.DimGray
        Me.lblPro.Location = New System.Drawing.Point(318, 24)
        Me.lblPro.Name = "lblPro"
        Me.lblPro.Size = New System.Drawing.Size(84, 16)
        Me.lblPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPro, "Propina")
        Me.lblT6.Location = New System.Drawing.Point(402, 8)
        Me.lblT6.Name = "lblT6"
        Me.lblT6.Size = New System.Drawing.Size(84, 16)
        Me.lblT6.Text = "Otros"
        Me.lblT6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblOtr.ForeColor = System.Drawing.Color.DimGray
        Me.lblOtr.Location = New System.Drawing.Point(402, 24)
        Me.lblOtr.Name = "lblOtr"
        Me.lblOtr.Size = New System.Drawing.Size(84, 16)
        Me.lblOtr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblOtr, "Otras formas de pago")
        Me.lblT7.Location = New System.Drawing.Point(486, 8)
        Me.lblT7.Name = "lblT7"
        Me.lblT7.Size = New System.Drawing.Size(84, 16)
        Me.lblT7.Text = "Cortesías"
        Me.lblT7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCor.ForeColor = System.Drawing.Color.DimGray
        Me.lblCor.Location = New System.Drawing.Point(486, 24)
        Me.lblCor.Name = "lblCor"
        Me.lblCor.Size = New System.Drawing.Size(84, 16)
        Me.lblCor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCor, "Cortesías")
        Me.lblT8.Location = New System.Drawing.Point(570, 8)
        Me.lblT8.Name = "lblT8"
        Me.lblT8.Size = New System.Drawing.Size(84, 16)
        Me.lblT8.Text = "Abierto"
        Me.lblT8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAbi.ForeColor = System.Drawing.Color.DimGray
        Me.lblAbi.Location = New System.Drawing.Point(570, 24)
        Me.lblAbi.Name = "lblAbi"
        Me.lblAbi.Size = New System.Drawing.Size(84, 16)
        Me.lblAbi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAbi, "Abierto")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cmbRep)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 571)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(784, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.Text = "De fecha"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(96, 20)
        Me.dtpFechaIni.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(112, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.Text = "A fecha"
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(112, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(96, 20)
        Me.dtpFechaFin.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(216, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 16)
        Me.Label1.Text = "Reporte"
        '
        'cmbRep
        '
        Me.cmbRep.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRep.Items.AddRange(New Object() {"Pagos", "Pagos 3", "Venta por pago", "Venta por pago Loc", "Anticipados"})
        Me.cmbRep.Location = New System.Drawing.Point(216, 24)
        Me.cmbRep.Name = "cmbRep"
        Me.cmbRep.Size = New System.Drawing.Size(130, 21)
        Me.cmbRep.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbRep, "Formato del reporte a imprimir")
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 626)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabStop = False
        '
        'frmAnv_Pagos
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(800, 656)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_Pagos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Formas de Pago por Día"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
