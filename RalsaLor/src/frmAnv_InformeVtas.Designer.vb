<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_InformeVtas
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grdSal As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Pos As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dia1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mes1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ano1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des2 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dia2 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mes2 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ano2 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des3 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dia3 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mes3 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ano3 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalDes As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalDia As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalMes As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalAno As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalPea As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents SalPoa As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents fraFec As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFecVta As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFec As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents CalcularToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_InformeVtas))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.grdCdx = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.grdSal = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle
        Me.Pos = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Des1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Dia1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Mes1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Ano1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Des2 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Dia2 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Mes2 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Ano2 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Des3 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Dia3 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Mes3 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Ano3 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.SalDes = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.SalDia = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.SalMes = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.SalAno = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.SalPea = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.SalPoa = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label11 = New System.Windows.Forms.Label
        Me.dtpFecVta = New System.Windows.Forms.DateTimePicker
        Me.lblReg = New System.Windows.Forms.Label
        Me.fraFec = New System.Windows.Forms.GroupBox
        Me.lblFec = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.CalcularToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox4.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.grdSal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraFec.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grdCdx)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(990, 400)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "INFORME  DE  VENTAS"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(8, 16)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(974, 376)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Pos, Me.Des1, Me.Dia1, Me.Mes1, Me.Ano1, Me.Des2, Me.Dia2, Me.Mes2, Me.Ano2, Me.Des3, Me.Dia3, Me.Mes3, Me.Ano3})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.grdSal)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 450)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(590, 150)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        '
        'grdSal
        '
        Me.grdSal.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSal.CaptionForeColor = System.Drawing.Color.White
        Me.grdSal.CaptionText = "VENTAS  POR  SALÓN"
        Me.grdSal.DataMember = ""
        Me.grdSal.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdSal.Location = New System.Drawing.Point(8, 16)
        Me.grdSal.Name = "grdSal"
        Me.grdSal.ReadOnly = True
        Me.grdSal.Size = New System.Drawing.Size(574, 126)
        Me.grdSal.TabIndex = 0
        Me.grdSal.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle2})
        Me.grdSal.TabStop = False
        '
        'DataGridTableStyle2
        '
        Me.DataGridTableStyle2.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle2.DataGrid = Me.grdSal
        Me.DataGridTableStyle2.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.SalDes, Me.SalDia, Me.SalMes, Me.SalAno, Me.SalPea, Me.SalPoa})
        Me.DataGridTableStyle2.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle2.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle2.MappingName = "tabSal"
        Me.DataGridTableStyle2.ReadOnly = True
        Me.DataGridTableStyle2.RowHeadersVisible = False
        '
        'Pos
        '
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Pos"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 30
        '
        'Des1
        '
        Me.Des1.Format = ""
        Me.Des1.FormatInfo = Nothing
        Me.Des1.HeaderText = "Columna 1"
        Me.Des1.MappingName = "aDes1"
        Me.Des1.NullText = ""
        Me.Des1.ReadOnly = True
        Me.Des1.Width = 120
        '
        'Dia1
        '
        Me.Dia1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dia1.Format = "#,##0"
        Me.Dia1.FormatInfo = Nothing
        Me.Dia1.HeaderText = "Día  ."
        Me.Dia1.MappingName = "aDia1"
        Me.Dia1.NullText = ""
        Me.Dia1.ReadOnly = True
        Me.Dia1.Width = 62
        '
        'Mes1
        '
        Me.Mes1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mes1.Format = "#,##0"
        Me.Mes1.FormatInfo = Nothing
        Me.Mes1.HeaderText = "Mes  ."
        Me.Mes1.MappingName = "aMes1"
        Me.Mes1.NullText = ""
        Me.Mes1.ReadOnly = True
        Me.Mes1.Width = 62
        '
        'Ano1
        '
        Me.Ano1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ano1.Format = "#,##0"
        Me.Ano1.FormatInfo = Nothing
        Me.Ano1.HeaderText = "Año  ."
        Me.Ano1.MappingName = "aAno1"
        Me.Ano1.NullText = ""
        Me.Ano1.ReadOnly = True
        Me.Ano1.Width = 62
        '
        'Des2
        '
        Me.Des2.Format = ""
        Me.Des2.FormatInfo = Nothing
        Me.Des2.HeaderText = "Columna 2"
        Me.Des2.MappingName = "aDes2"
        Me.Des2.NullText = ""
        Me.Des2.ReadOnly = True
        Me.Des2.Width = 120
        '
        'Dia2
        '
        Me.Dia2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dia2.Format = "#,##0"
        Me.Dia2.FormatInfo = Nothing
        Me.Dia2.HeaderText = "Día  ."
        Me.Dia2.MappingName = "aDia2"
        Me.Dia2.NullText = ""
        Me.Dia2.ReadOnly = True
        Me.Dia2.Width = 62
        '
        'Mes2
        '
        Me.Mes2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mes2.Format = "#,##0"
        Me.Mes2.FormatInfo = Nothing
        Me.Mes2.HeaderText = "Mes  ."
        Me.Mes2.MappingName = "aMes2"
        Me.Mes2.NullText = ""
        Me.Mes2.ReadOnly = True
        Me.Mes2.Width = 62
        '
        'Ano2
        '
        Me.Ano2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ano2.Format = "#,##0"
        Me.Ano2.FormatInfo = Nothing
        Me.Ano2.HeaderText = "Año  ."
        Me.Ano2.MappingName = "aAno2"
        Me.Ano2.NullText = ""
        Me.Ano2.ReadOnly = True
        Me.Ano2.Width = 62
        '
        'Des3
        '
        Me.Des3.Format = ""
        Me.Des3.FormatInfo = Nothing
        Me.Des3.HeaderText = "Columna 3"
        Me.Des3.MappingName = "aDes3"
        Me.Des3.NullText = ""
        Me.Des3.ReadOnly = True
        Me.Des3.Width = 120
        '
        'Dia3
        '
        Me.Dia3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dia3.Format = "#,##0"
        Me.Dia3.FormatInfo = Nothing
        Me.Dia3.HeaderText = "Día  ."
        Me.Dia3.MappingName = "aDia3"
        Me.Dia3.NullText = ""
        Me.Dia3.ReadOnly = True
        Me.Dia3.Width = 62
        '
        'Mes3
        '
        Me.Mes3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mes3.Format = "#,##0"
        Me.Mes3.FormatInfo = Nothing
        Me.Mes3.HeaderText = "Mes  ."
        Me.Mes3.MappingName = "aMes3"
        Me.Mes3.NullText = ""
        Me.Mes3.ReadOnly = True
        Me.Mes3.Width = 62
        '
        'Ano3
        '
        Me.Ano3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ano3.Format = "#,##0"
        Me.Ano3.FormatInfo = Nothing
        Me.Ano3.HeaderText = "Año  ."
        Me.Ano3.MappingName = "aAno3"
        Me.Ano3.NullText = ""
        Me.Ano3.ReadOnly = True
        Me.Ano3.Width = 62
        '
        'SalDes
        '
        Me.SalDes.Format = ""
        Me.SalDes.FormatInfo = Nothing
        Me.SalDes.HeaderText = "Salón"
        Me.SalDes.MappingName = "aDes"
        Me.SalDes.NullText = ""
        Me.SalDes.ReadOnly = True
        Me.SalDes.Width = 150
        '
        'SalDia
        '
        Me.SalDia.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalDia.Format = "#,##0.00"
        Me.SalDia.FormatInfo = Nothing
        Me.SalDia.HeaderText = "Día  ."
        Me.SalDia.MappingName = "aDia"
        Me.SalDia.NullText = ""
        Me.SalDia.ReadOnly = True
        Me.SalDia.Width = 80
        '
        'SalMes
        '
        Me.SalMes.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalMes.Format = "#,##0.00"
        Me.SalMes.FormatInfo = Nothing
        Me.SalMes.HeaderText = "Mes  ."
        Me.SalMes.MappingName = "aMes"
        Me.SalMes.NullText = ""
        Me.SalMes.ReadOnly = True
        Me.SalMes.Width = 80
        '
        'SalAno
        '
        Me.SalAno.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalAno.Format = "#,##0.00"
        Me.SalAno.FormatInfo = Nothing
        Me.SalAno.HeaderText = "Año  ."
        Me.SalAno.MappingName = "aAno"
        Me.SalAno.NullText = ""
        Me.SalAno.ReadOnly = True
        Me.SalAno.Width = 80
        '
        'SalPea
        '
        Me.SalPea.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalPea.Format = "#,##0"
        Me.SalPea.FormatInfo = Nothing
        Me.SalPea.HeaderText = "Personas año"
        Me.SalPea.MappingName = "aPea"
        Me.SalPea.NullText = ""
        Me.SalPea.ReadOnly = True
        Me.SalPea.Width = 80
        '
        'SalPoa
        '
        Me.SalPoa.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.SalPoa.Format = "#,##0.00"
        Me.SalPoa.FormatInfo = Nothing
        Me.SalPoa.HeaderText = "Promedio año"
        Me.SalPoa.MappingName = "aPoa"
        Me.SalPoa.NullText = ""
        Me.SalPoa.ReadOnly = True
        Me.SalPoa.Width = 80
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
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(14, 608)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 15)
        Me.lblReg.TabIndex = 71
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fraFec
        '
        Me.fraFec.Controls.Add(Me.Label11)
        Me.fraFec.Controls.Add(Me.dtpFecVta)
        Me.fraFec.Location = New System.Drawing.Point(896, 603)
        Me.fraFec.Name = "fraFec"
        Me.fraFec.Size = New System.Drawing.Size(106, 48)
        Me.fraFec.TabIndex = 0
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
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ImprimirToolStripButton, Me.CalcularToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1014, 44)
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
        'frmAnv_InformeVtas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1014, 660)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.lblFec)
        Me.Controls.Add(Me.fraFec)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_InformeVtas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Informe de Ventas"
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.grdSal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraFec.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
