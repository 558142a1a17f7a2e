<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_CortYcanLoc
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
    Friend WithEvents colLoc As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colVtaNeta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colIva As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colVtaBruta As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCor As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCon As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCop As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCan As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCap As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colCar As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblT1 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents lblT2 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents lblT3 As System.Windows.Forms.Label
    Friend WithEvents lblCor As System.Windows.Forms.Label
    Friend WithEvents lblT4 As System.Windows.Forms.Label
    Friend WithEvents lblCon As System.Windows.Forms.Label
    Friend WithEvents lblT5 As System.Windows.Forms.Label
    Friend WithEvents lblCancImp As System.Windows.Forms.Label
    Friend WithEvents lblT6 As System.Windows.Forms.Label
    Friend WithEvents lblCancPlus As System.Windows.Forms.Label
    Friend WithEvents lblT7 As System.Windows.Forms.Label
    Friend WithEvents lblCancRegs As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbLoc As System.Windows.Forms.ComboBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_CortYcanLoc))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.colFecha = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colLoc = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colVtaNeta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colIva = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colVtaBruta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCor = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCon = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCop = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCan = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCap = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.colCar = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblT1 = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.lblT2 = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.lblT3 = New System.Windows.Forms.Label
        Me.lblCor = New System.Windows.Forms.Label
        Me.lblT4 = New System.Windows.Forms.Label
        Me.lblCon = New System.Windows.Forms.Label
        Me.lblT5 = New System.Windows.Forms.Label
        Me.lblCancImp = New System.Windows.Forms.Label
        Me.lblT6 = New System.Windows.Forms.Label
        Me.lblCancPlus = New System.Windows.Forms.Label
        Me.lblT7 = New System.Windows.Forms.Label
        Me.lblCancRegs = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbLoc = New System.Windows.Forms.ComboBox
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
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colFecha, Me.colLoc, Me.colVtaNeta, Me.colIva, Me.colVtaBruta, Me.colCor, Me.colCon, Me.colCop, Me.colCan, Me.colCap, Me.colCar})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        Me.colFecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.colFecha.Format = "d"
        Me.colFecha.HeaderText = "Fecha"
        Me.colFecha.MappingName = "aclFec"
        Me.colFecha.NullText = ""
        Me.colFecha.Width = 70
        Me.colLoc.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.colLoc.Format = ""
        Me.colLoc.HeaderText = "Loc"
        Me.colLoc.MappingName = "aclLoc"
        Me.colLoc.NullText = ""
        Me.colLoc.Width = 30
        Me.colVtaNeta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colVtaNeta.Format = "#,##0.00"
        Me.colVtaNeta.HeaderText = "Venta Neta ."
        Me.colVtaNeta.MappingName = "aclVta"
        Me.colVtaNeta.NullText = ""
        Me.colVtaNeta.Width = 75
        Me.colIva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colIva.Format = "#,##0.00"
        Me.colIva.HeaderText = "Iva ."
        Me.colIva.MappingName = "aclIva"
        Me.colIva.NullText = ""
        Me.colIva.Width = 65
        Me.colVtaBruta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colVtaBruta.Format = "#,##0.00"
        Me.colVtaBruta.HeaderText = "Vta Net c/Iva ."
        Me.colVtaBruta.MappingName = "aclTot"
        Me.colVtaBruta.NullText = ""
        Me.colVtaBruta.Width = 85
        Me.colCor.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCor.Format = "#,##0.00"
        Me.colCor.HeaderText = "Cortesías ."
        Me.colCor.MappingName = "aclCor"
        Me.colCor.NullText = ""
        Me.colCor.Width = 75
        Me.colCon.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCon.Format = "#,##0"
        Me.colCon.HeaderText = "# Cort ."
        Me.colCon.MappingName = "aclCon"
        Me.colCon.NullText = ""
        Me.colCon.Width = 50
        Me.colCop.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCop.Format = "##0.0%"
        Me.colCop.HeaderText = "%Cort ."
        Me.colCop.MappingName = "aclCop"
        Me.colCop.NullText = ""
        Me.colCop.Width = 55
        Me.colCan.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCan.Format = "#,##0.00"
        Me.colCan.HeaderText = "Cancelado ."
        Me.colCan.MappingName = "aclCan"
        Me.colCan.NullText = ""
        Me.colCan.Width = 75
        Me.colCap.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCap.Format = "#,##0"
        Me.colCap.HeaderText = "Plus Canc ."
        Me.colCap.MappingName = "aclCap"
        Me.colCap.NullText = ""
        Me.colCap.Width = 65
        Me.colCar.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCar.Format = "#,##0"
        Me.colCar.HeaderText = "Regs Canc ."
        Me.colCar.MappingName = "aclCar"
        Me.colCar.NullText = ""
        Me.colCar.Width = 70
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblT1)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.lblT2)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.lblT3)
        Me.GroupBox2.Controls.Add(Me.lblCor)
        Me.GroupBox2.Controls.Add(Me.lblT4)
        Me.GroupBox2.Controls.Add(Me.lblCon)
        Me.GroupBox2.Controls.Add(Me.lblT5)
        Me.GroupBox2.Controls.Add(Me.lblCancImp)
        Me.GroupBox2.Controls.Add(Me.lblT6)
        Me.GroupBox2.Controls.Add(Me.lblCancPlus)
        Me.GroupBox2.Controls.Add(Me.lblT7)
        Me.GroupBox2.Controls.Add(Me.lblCancRegs)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 521)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(784, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.lblT1.Location = New System.Drawing.Point(8, 8)
        Me.lblT1.Name = "lblT1"
        Me.lblT1.Size = New System.Drawing.Size(40, 16)
        Me.lblT1.Text = "Regs"
        Me.lblT1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblDias.ForeColor = System.Drawing.Color.DimGray
        Me.lblDias.Location = New System.Drawing.Point(8, 24)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(40, 16)
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDias, "Renglones")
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
        Me.lblT3.Text = "Cortesías"
        Me.lblT3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCor.ForeColor = System.Drawing.Color.DimGray
        Me.lblCor.Location = New System.Drawing.Point(138, 24)
        Me.lblCor.Name = "lblCor"
        Me.lblCor.Size = New System.Drawing.Size(90, 16)
        Me.lblCor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCor, "Importe de cortesías")
        Me.lblT4.Location = New System.Drawing.Point(228, 8)
        Me.lblT4.Name = "lblT4"
        Me.lblT4.Size = New System.Drawing.Size(60, 16)
        Me.lblT4.Text = "# Cort"
        Me.lblT4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCon.ForeColor = System.Drawing.Color.DimGray
        Me.lblCon.Location = New System.Drawing.Point(228, 24)
        Me.lblCon.Name = "lblCon"
        Me.lblCon.Size = New System.Drawing.Size(60, 16)
        Me.lblCon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCon, "Número de cortesías")
        Me.lblT5.Location = New System.Drawing.Point(288, 8)
        Me.lblT5.Name = "lblT5"
        Me.lblT5.Size = New System.Drawing.Size(90, 16)
        Me.lblT5.Text = "Cancelado"
        Me.lblT5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCancImp.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancImp.Location = New System.Drawing.Point(288, 24)
        Me.lblCancImp.Name = "lblCancImp"
        Me.lblCancImp.Size = New System.Drawing.Size(90, 16)
        Me.lblCancImp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancImp, "Importe cancelado")
        Me.lblT6.Location = New System.Drawing.Point(378, 8)
        Me.lblT6.Name = "lblT6"
        Me.lblT6.Size = New System.Drawing.Size(70, 16)
        Me.lblT6.Text = "Plus canc"
        Me.lblT6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCancPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancPlus.Location = New System.Drawing.Point(378, 24)
        Me.lblCancPlus.Name = "lblCancPlus"
        Me.lblCancPlus.Size = New System.Drawing.Size(70, 16)
        Me.lblCancPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancPlus, "Plus cancelados")
        Me.lblT7.Location = New System.Drawing.Point(448, 8)
        Me.lblT7.Name = "lblT7"
        Me.lblT7.Size = New System.Drawing.Size(70, 16)
        Me.lblT7.Text = "Regs canc"
        Me.lblT7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCancRegs.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancRegs.Location = New System.Drawing.Point(448, 24)
        Me.lblCancRegs.Name = "lblCancRegs"
        Me.lblCancRegs.Size = New System.Drawing.Size(70, 16)
        Me.lblCancRegs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancRegs, "Cancelaciones por registro")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cmbLoc)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 571)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(784, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.Text = "Loc"
        '
        'cmbLoc
        '
        Me.cmbLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoc.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "A", "B", "C", "D", "E", "F"})
        Me.cmbLoc.Location = New System.Drawing.Point(8, 24)
        Me.cmbLoc.Name = "cmbLoc"
        Me.cmbLoc.Size = New System.Drawing.Size(40, 21)
        Me.cmbLoc.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbLoc, "0=Todas las localizaciones")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(56, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.Text = "De fecha"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(56, 24)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(96, 20)
        Me.dtpFechaIni.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(160, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.Text = "A fecha"
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(160, 24)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(96, 20)
        Me.dtpFechaFin.TabIndex = 2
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
        'frmAnv_CortYcanLoc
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
        Me.Name = "frmAnv_CortYcanLoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Cortesías y Cancelaciones por Día y Localización"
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
