<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_Detalle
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
    Friend WithEvents GraficaBarrasToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colFecha As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colVtaNeta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colIva As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colVtaBruta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPlus As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPpl As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCue As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPcu As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colNot As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPno As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPer As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPpe As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPro As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colAju As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCai As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents lblT2 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents lblT3 As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lblT4 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents lblT5 As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents lblT6 As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents lblT7 As System.Windows.Forms.Label
    Friend WithEvents lblCta As System.Windows.Forms.Label
    Friend WithEvents lblT8 As System.Windows.Forms.Label
    Friend WithEvents lblNot As System.Windows.Forms.Label
    Friend WithEvents lblT9 As System.Windows.Forms.Label
    Friend WithEvents lblCli As System.Windows.Forms.Label
    Friend WithEvents lblT10 As System.Windows.Forms.Label
    Friend WithEvents lblPro As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_Detalle))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.GraficaBarrasToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.colFecha = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colVtaNeta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colIva = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colVtaBruta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPlus = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPpl = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCue = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPcu = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colNot = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPno = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPer = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPpe = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colPro = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colAju = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCai = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblT1 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.lblT2 = New System.Windows.Forms.Label
        Me.lblVtaNeta = New System.Windows.Forms.Label
        Me.lblT3 = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblT4 = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.lblT5 = New System.Windows.Forms.Label
        Me.lblPlus = New System.Windows.Forms.Label
        Me.lblT6 = New System.Windows.Forms.Label
        Me.lblPplu = New System.Windows.Forms.Label
        Me.lblT7 = New System.Windows.Forms.Label
        Me.lblCta = New System.Windows.Forms.Label
        Me.lblT8 = New System.Windows.Forms.Label
        Me.lblNot = New System.Windows.Forms.Label
        Me.lblT9 = New System.Windows.Forms.Label
        Me.lblCli = New System.Windows.Forms.Label
        Me.lblT10 = New System.Windows.Forms.Label
        Me.lblPro = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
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
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton, Me.ImprimirToolStripButton1, Me.GraficaBarrasToolStripButton})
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
        'GraficaBarrasToolStripButton
        '
        Me.GraficaBarrasToolStripButton.Image = CType(resources.GetObject("GraficaBarrasToolStripButton.Image"), System.Drawing.Image)
        Me.GraficaBarrasToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GraficaBarrasToolStripButton.Name = "GraficaBarrasToolStripButton"
        Me.GraficaBarrasToolStripButton.Size = New System.Drawing.Size(55, 41)
        Me.GraficaBarrasToolStripButton.Text = "&Gráfica"
        Me.GraficaBarrasToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colFecha, Me.colVtaNeta, Me.colIva, Me.colVtaBruta, Me.colPlus, Me.colPpl, Me.colCue, Me.colPcu, Me.colNot, Me.colPno, Me.colPer, Me.colPpe, Me.colPro, Me.colAju, Me.colCai})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        Me.colFecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.colFecha.Format = "d"
        Me.colFecha.HeaderText = "Fecha"
        Me.colFecha.MappingName = "avtFecha"
        Me.colFecha.NullText = ""
        Me.colFecha.Width = 70
        Me.colVtaNeta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colVtaNeta.Format = "#,##0.00"
        Me.colVtaNeta.HeaderText = "Venta Neta ."
        Me.colVtaNeta.MappingName = "avtImp"
        Me.colVtaNeta.NullText = ""
        Me.colVtaNeta.Width = 75
        Me.colIva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colIva.Format = "#,##0.00"
        Me.colIva.HeaderText = "Iva ."
        Me.colIva.MappingName = "avtIva"
        Me.colIva.NullText = ""
        Me.colIva.Width = 65
        Me.colVtaBruta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colVtaBruta.Format = "#,##0.00"
        Me.colVtaBruta.HeaderText = "Vta Net c/Iva ."
        Me.colVtaBruta.MappingName = "avtBru"
        Me.colVtaBruta.NullText = ""
        Me.colVtaBruta.Width = 80
        Me.colPlus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPlus.Format = "#,##0"
        Me.colPlus.HeaderText = "Plus ."
        Me.colPlus.MappingName = "avtUni"
        Me.colPlus.NullText = ""
        Me.colPlus.Width = 50
        Me.colPpl.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPpl.Format = "#,##0.00"
        Me.colPpl.HeaderText = "$/Plu ."
        Me.colPpl.MappingName = "avtPpl"
        Me.colPpl.NullText = ""
        Me.colPpl.Width = 50
        Me.colCue.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCue.Format = "#,##0"
        Me.colCue.HeaderText = "Cuentas ."
        Me.colCue.MappingName = "avtCue"
        Me.colCue.NullText = ""
        Me.colCue.Width = 55
        Me.colPcu.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPcu.Format = "#,##0.00"
        Me.colPcu.HeaderText = "$/Cta ."
        Me.colPcu.MappingName = "avtPcu"
        Me.colPcu.NullText = ""
        Me.colPcu.Width = 55
        Me.colNot.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colNot.Format = "#,##0"
        Me.colNot.HeaderText = "Notas ."
        Me.colNot.MappingName = "avtNot"
        Me.colNot.NullText = ""
        Me.colNot.Width = 45
        Me.colPno.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPno.Format = "#,##0.00"
        Me.colPno.HeaderText = "$/Nota ."
        Me.colPno.MappingName = "avtPno"
        Me.colPno.NullText = ""
        Me.colPno.Width = 55
        Me.colPer.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPer.Format = "#,##0"
        Me.colPer.HeaderText = "Personas ."
        Me.colPer.MappingName = "avtPer"
        Me.colPer.NullText = ""
        Me.colPer.Width = 60
        Me.colPpe.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPpe.Format = "#,##0.00"
        Me.colPpe.HeaderText = "$/Pers ."
        Me.colPpe.MappingName = "avtPpe"
        Me.colPpe.NullText = ""
        Me.colPpe.Width = 55
        Me.colPro.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colPro.Format = "#,##0.00"
        Me.colPro.HeaderText = "Propina ."
        Me.colPro.MappingName = "avtPro"
        Me.colPro.NullText = ""
        Me.colPro.Width = 60
        Me.colAju.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAju.Format = "#,##0.00"
        Me.colAju.HeaderText = "Cortesías ."
        Me.colAju.MappingName = "avtAju"
        Me.colAju.NullText = ""
        Me.colAju.Width = 60
        Me.colCai.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCai.Format = "#,##0.00"
        Me.colCai.HeaderText = "Cancelado ."
        Me.colCai.MappingName = "avtCai"
        Me.colCai.NullText = ""
        Me.colCai.Width = 65
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblT1)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.lblT2)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.lblT3)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.lblT4)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.lblT5)
        Me.GroupBox2.Controls.Add(Me.lblPlus)
        Me.GroupBox2.Controls.Add(Me.lblT6)
        Me.GroupBox2.Controls.Add(Me.lblPplu)
        Me.GroupBox2.Controls.Add(Me.lblT7)
        Me.GroupBox2.Controls.Add(Me.lblCta)
        Me.GroupBox2.Controls.Add(Me.lblT8)
        Me.GroupBox2.Controls.Add(Me.lblNot)
        Me.GroupBox2.Controls.Add(Me.lblT9)
        Me.GroupBox2.Controls.Add(Me.lblCli)
        Me.GroupBox2.Controls.Add(Me.lblT10)
        Me.GroupBox2.Controls.Add(Me.lblPro)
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
        Me.lblT2.Size = New System.Drawing.Size(84, 16)
        Me.lblT2.Text = "Venta Neta"
        Me.lblT2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblVtaNeta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaNeta.Location = New System.Drawing.Point(48, 24)
        Me.lblVtaNeta.Name = "lblVtaNeta"
        Me.lblVtaNeta.Size = New System.Drawing.Size(84, 16)
        Me.lblVtaNeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaNeta, "Venta neta")
        Me.lblT3.Location = New System.Drawing.Point(132, 8)
        Me.lblT3.Name = "lblT3"
        Me.lblT3.Size = New System.Drawing.Size(76, 16)
        Me.lblT3.Text = "Iva"
        Me.lblT3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(132, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(76, 16)
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        Me.lblT4.Location = New System.Drawing.Point(208, 8)
        Me.lblT4.Name = "lblT4"
        Me.lblT4.Size = New System.Drawing.Size(84, 16)
        Me.lblT4.Text = "Vta Net c/Iva"
        Me.lblT4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblVtaBruta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaBruta.Location = New System.Drawing.Point(208, 24)
        Me.lblVtaBruta.Name = "lblVtaBruta"
        Me.lblVtaBruta.Size = New System.Drawing.Size(84, 16)
        Me.lblVtaBruta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaBruta, "Venta neta con iva")
        Me.lblT5.Location = New System.Drawing.Point(292, 8)
        Me.lblT5.Name = "lblT5"
        Me.lblT5.Size = New System.Drawing.Size(56, 16)
        Me.lblT5.Text = "Plus"
        Me.lblT5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblPlus.Location = New System.Drawing.Point(292, 24)
        Me.lblPlus.Name = "lblPlus"
        Me.lblPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlus, "Plus vendidos")
        Me.lblT6.Location = New System.Drawing.Point(348, 8)
        Me.lblT6.Name = "lblT6"
        Me.lblT6.Size = New System.Drawing.Size(64, 16)
        Me.lblT6.Text = "$/Plu"
        Me.lblT6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPplu.ForeColor = System.Drawing.Color.DimGray
        Me.lblPplu.Location = New System.Drawing.Point(348, 24)
        Me.lblPplu.Name = "lblPplu"
        Me.lblPplu.Size = New System.Drawing.Size(64, 16)
        Me.lblPplu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPplu, "Promedio por plu")
        Me.lblT7.Location = New System.Drawing.Point(412, 8)
        Me.lblT7.Name = "lblT7"
        Me.lblT7.Size = New System.Drawing.Size(60, 16)
        Me.lblT7.Text = "Cuentas"
        Me.lblT7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCta.ForeColor = System.Drawing.Color.DimGray
        Me.lblCta.Location = New System.Drawing.Point(412, 24)
        Me.lblCta.Name = "lblCta"
        Me.lblCta.Size = New System.Drawing.Size(60, 16)
        Me.lblCta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCta, "Cuentas")
        Me.lblT8.Location = New System.Drawing.Point(472, 8)
        Me.lblT8.Name = "lblT8"
        Me.lblT8.Size = New System.Drawing.Size(60, 16)
        Me.lblT8.Text = "Notas"
        Me.lblT8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNot.ForeColor = System.Drawing.Color.DimGray
        Me.lblNot.Location = New System.Drawing.Point(472, 24)
        Me.lblNot.Name = "lblNot"
        Me.lblNot.Size = New System.Drawing.Size(60, 16)
        Me.lblNot.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblNot, "Notas")
        Me.lblT9.Location = New System.Drawing.Point(532, 8)
        Me.lblT9.Name = "lblT9"
        Me.lblT9.Size = New System.Drawing.Size(60, 16)
        Me.lblT9.Text = "Personas"
        Me.lblT9.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCli.ForeColor = System.Drawing.Color.DimGray
        Me.lblCli.Location = New System.Drawing.Point(532, 24)
        Me.lblCli.Name = "lblCli"
        Me.lblCli.Size = New System.Drawing.Size(60, 16)
        Me.lblCli.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCli, "Personas")
        Me.lblT10.Location = New System.Drawing.Point(592, 8)
        Me.lblT10.Name = "lblT10"
        Me.lblT10.Size = New System.Drawing.Size(76, 16)
        Me.lblT10.Text = "Propina"
        Me.lblT10.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblPro.ForeColor = System.Drawing.Color.DimGray
        Me.lblPro.Location = New System.Drawing.Point(592, 24)
        Me.lblPro.Name = "lblPro"
        Me.lblPro.Size = New System.Drawing.Size(76, 16)
        Me.lblPro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPro, "Propina")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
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
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 626)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabStop = False
        '
        'frmAnv_Detalle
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
        Me.Name = "frmAnv_Detalle"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Ventas por Día Analítico"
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
