<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_ConsultarVtasPer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Plu As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dia As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mes As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ano As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFecVta As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents grdcdx3 As System.Windows.Forms.DataGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRep As System.Windows.Forms.TextBox
    Friend WithEvents cmsConsultarRepper As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarReportesPersonalizadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbOpc As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_ConsultarVtasPer))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Plu = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Desc = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Dia = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Mes = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Ano = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFecVta = New System.Windows.Forms.DateTimePicker
        Me.grdcdx3 = New System.Windows.Forms.DataGrid
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtRep = New System.Windows.Forms.TextBox
        Me.cmsConsultarRepper = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarReportesPersonalizadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbOpc = New System.Windows.Forms.ComboBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lblReg = New System.Windows.Forms.Label
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.lblFec = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdcdx3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsConsultarRepper.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFec.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 53)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(640, 547)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "REPORTE  PERSONALIZADO  DE  VENTAS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(626, 525)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Plu, Me.Desc, Me.Dia, Me.Mes, Me.Ano})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Plu
        '
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "Plu"
        Me.Plu.MappingName = "aPlu"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 50
        '
        'Desc
        '
        Me.Desc.Format = ""
        Me.Desc.FormatInfo = Nothing
        Me.Desc.HeaderText = "Descripción"
        Me.Desc.MappingName = "aDes"
        Me.Desc.NullText = ""
        Me.Desc.ReadOnly = True
        Me.Desc.Width = 260
        '
        'Dia
        '
        Me.Dia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dia.Format = "#,##0"
        Me.Dia.FormatInfo = Nothing
        Me.Dia.HeaderText = "Día  ."
        Me.Dia.MappingName = "a01"
        Me.Dia.NullText = ""
        Me.Dia.ReadOnly = True
        Me.Dia.Width = 100
        '
        'Mes
        '
        Me.Mes.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mes.Format = "#,##0"
        Me.Mes.FormatInfo = Nothing
        Me.Mes.HeaderText = "Mes  ."
        Me.Mes.MappingName = "a02"
        Me.Mes.NullText = ""
        Me.Mes.ReadOnly = True
        Me.Mes.Width = 100
        '
        'Ano
        '
        Me.Ano.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ano.Format = "#,##0"
        Me.Ano.FormatInfo = Nothing
        Me.Ano.HeaderText = "Año  ."
        Me.Ano.MappingName = "a03"
        Me.Ano.NullText = ""
        Me.Ano.ReadOnly = True
        Me.Ano.Width = 100
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "Fecha de venta"
        Me.ToolTip1.SetToolTip(Me.Label11, "Fecha de venta")
        '
        'dtpFecVta
        '
        Me.dtpFecVta.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecVta.Location = New System.Drawing.Point(8, 24)
        Me.dtpFecVta.Name = "dtpFecVta"
        Me.dtpFecVta.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecVta.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFecVta, "Fecha de venta")
        '
        'grdcdx3
        '
        Me.grdcdx3.DataMember = ""
        Me.grdcdx3.Location = New System.Drawing.Point(112, 619)
        Me.grdcdx3.Name = "grdcdx3"
        Me.grdcdx3.ReadOnly = True
        Me.grdcdx3.Size = New System.Drawing.Size(19, 11)
        Me.grdcdx3.TabIndex = 138
        Me.grdcdx3.Visible = False
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "RP"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Reporte Personalizado")
        '
        'txtRep
        '
        Me.txtRep.ContextMenuStrip = Me.cmsConsultarRepper
        Me.txtRep.Location = New System.Drawing.Point(8, 24)
        Me.txtRep.MaxLength = 3
        Me.txtRep.Name = "txtRep"
        Me.txtRep.Size = New System.Drawing.Size(24, 20)
        Me.txtRep.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtRep, "Clic derecho para consultar reportes personaliados")
        '
        'cmsConsultarRepper
        '
        Me.cmsConsultarRepper.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarReportesPersonalizadosToolStripMenuItem})
        Me.cmsConsultarRepper.Name = "ContextMenuStrip1"
        Me.cmsConsultarRepper.Size = New System.Drawing.Size(256, 26)
        '
        'ConsultarReportesPersonalizadosToolStripMenuItem
        '
        Me.ConsultarReportesPersonalizadosToolStripMenuItem.Name = "ConsultarReportesPersonalizadosToolStripMenuItem"
        Me.ConsultarReportesPersonalizadosToolStripMenuItem.Size = New System.Drawing.Size(255, 22)
        Me.ConsultarReportesPersonalizadosToolStripMenuItem.Text = "&Consultar Reportes Personalizados"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "Reporte"
        Me.ToolTip1.SetToolTip(Me.Label1, "Opción: Unidades o importe")
        '
        'cmbOpc
        '
        Me.cmbOpc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOpc.Items.AddRange(New Object() {"Unidades", "Importe"})
        Me.cmbOpc.Location = New System.Drawing.Point(8, 24)
        Me.cmbOpc.Name = "cmbOpc"
        Me.cmbOpc.Size = New System.Drawing.Size(80, 21)
        Me.cmbOpc.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbOpc, "Opción: Unidades o Importe")
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(14, 603)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 15)
        Me.lblReg.TabIndex = 71
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFecVta)
        Me.fraFec.Location = New System.Drawing.Point(388, 603)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(106, 48)
        Me.fraFec.TabIndex = 1
        Me.fraFec.TabStop = False
        '
        'lblFec
        '
        Me.lblFec.AutoSize = True
        Me.lblFec.ForeColor = System.Drawing.Color.Red
        Me.lblFec.Location = New System.Drawing.Point(72, 638)
        Me.lblFec.Name = "lblFec"
        Me.lblFec.Size = New System.Drawing.Size(37, 13)
        Me.lblFec.TabIndex = 128
        Me.lblFec.Text = "Fecha"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtRep)
        Me.GroupBox1.Location = New System.Drawing.Point(598, 603)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(51, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbOpc)
        Me.GroupBox2.Location = New System.Drawing.Point(498, 603)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(96, 48)
        Me.GroupBox2.TabIndex = 140
        Me.GroupBox2.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ImprimirToolStripButton, Me.CalcularToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(664, 44)
        Me.ToolStrip1.TabIndex = 179
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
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
        'CalcularToolStripButton1
        '
        Me.CalcularToolStripButton1.Image = CType(resources.GetObject("CalcularToolStripButton1.Image"), System.Drawing.Image)
        Me.CalcularToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CalcularToolStripButton1.Name = "CalcularToolStripButton1"
        Me.CalcularToolStripButton1.Size = New System.Drawing.Size(54, 41)
        Me.CalcularToolStripButton1.Text = "&Calcular"
        Me.CalcularToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(14, 629)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 228
        Me.PicLogo.TabStop = False
        '
        'frmAnv_ConsultarVtasPer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(664, 660)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.grdcdx3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.lblFec)
        Me.Controls.Add(Me.fraFec)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ConsultarVtasPer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Reporte Personalizado Diario"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdcdx3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsConsultarRepper.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFec.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
