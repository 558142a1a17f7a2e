<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_AnualConcHor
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

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Ene As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Feb As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Mar As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Hora As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Abr As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents May As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jun As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Jul As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Ago As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Sep As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Oct As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Nov As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Dic As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Anual As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents lblAnual As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbLoc As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaBarrasToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GraficaPastelToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_AnualConcHor))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Hora = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Ene = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Feb = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Mar = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Abr = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.May = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Jun = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Jul = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Ago = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Sep = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Oct = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Nov = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Dic = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Anual = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.lbl12 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.lbl10 = New System.Windows.Forms.Label
        Me.lbl09 = New System.Windows.Forms.Label
        Me.lbl08 = New System.Windows.Forms.Label
        Me.lbl07 = New System.Windows.Forms.Label
        Me.lbl06 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl01 = New System.Windows.Forms.Label
        Me.lblAnual = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbLoc = New System.Windows.Forms.ComboBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaBarrasToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GraficaPastelToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.grdVenta.Size = New System.Drawing.Size(864, 502)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Hora, Me.Ene, Me.Feb, Me.Mar, Me.Abr, Me.May, Me.Jun, Me.Jul, Me.Ago, Me.Sep, Me.Oct, Me.Nov, Me.Dic, Me.Anual})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Hora
        '
        Me.Hora.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Hora.Format = ""
        Me.Hora.FormatInfo = Nothing
        Me.Hora.HeaderText = "Hora"
        Me.Hora.MappingName = "aHor"
        Me.Hora.NullText = ""
        Me.Hora.ReadOnly = True
        Me.Hora.Width = 40
        '
        'Ene
        '
        Me.Ene.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ene.Format = "#,##0.00"
        Me.Ene.FormatInfo = Nothing
        Me.Ene.HeaderText = "Ene  ."
        Me.Ene.MappingName = "Ene"
        Me.Ene.NullText = ""
        Me.Ene.ReadOnly = True
        Me.Ene.Width = 90
        '
        'Feb
        '
        Me.Feb.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Feb.Format = "#,##0.00"
        Me.Feb.FormatInfo = Nothing
        Me.Feb.HeaderText = "Feb  ."
        Me.Feb.MappingName = "Feb"
        Me.Feb.NullText = ""
        Me.Feb.ReadOnly = True
        Me.Feb.Width = 90
        '
        'Mar
        '
        Me.Mar.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Mar.Format = "#,##0.00"
        Me.Mar.FormatInfo = Nothing
        Me.Mar.HeaderText = "Mar  ."
        Me.Mar.MappingName = "Mar"
        Me.Mar.NullText = ""
        Me.Mar.ReadOnly = True
        Me.Mar.Width = 90
        '
        'Abr
        '
        Me.Abr.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Abr.Format = "#,##0.00"
        Me.Abr.FormatInfo = Nothing
        Me.Abr.HeaderText = "Abr  ."
        Me.Abr.MappingName = "Abr"
        Me.Abr.NullText = ""
        Me.Abr.ReadOnly = True
        Me.Abr.Width = 90
        '
        'May
        '
        Me.May.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.May.Format = "#,##0.00"
        Me.May.FormatInfo = Nothing
        Me.May.HeaderText = "May  ."
        Me.May.MappingName = "May"
        Me.May.NullText = ""
        Me.May.ReadOnly = True
        Me.May.Width = 90
        '
        'Jun
        '
        Me.Jun.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Jun.Format = "#,##0.00"
        Me.Jun.FormatInfo = Nothing
        Me.Jun.HeaderText = "Jun  ."
        Me.Jun.MappingName = "Jun"
        Me.Jun.NullText = ""
        Me.Jun.ReadOnly = True
        Me.Jun.Width = 90
        '
        'Jul
        '
        Me.Jul.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Jul.Format = "#,##0.00"
        Me.Jul.FormatInfo = Nothing
        Me.Jul.HeaderText = "Jul  ."
        Me.Jul.MappingName = "Jul"
        Me.Jul.NullText = ""
        Me.Jul.ReadOnly = True
        Me.Jul.Width = 90
        '
        'Ago
        '
        Me.Ago.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Ago.Format = "#,##0.00"
        Me.Ago.FormatInfo = Nothing
        Me.Ago.HeaderText = "Ago  ."
        Me.Ago.MappingName = "Ago"
        Me.Ago.NullText = ""
        Me.Ago.ReadOnly = True
        Me.Ago.Width = 90
        '
        'Sep
        '
        Me.Sep.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Sep.Format = "#,##0.00"
        Me.Sep.FormatInfo = Nothing
        Me.Sep.HeaderText = "Sep  ."
        Me.Sep.MappingName = "Sep"
        Me.Sep.NullText = ""
        Me.Sep.ReadOnly = True
        Me.Sep.Width = 90
        '
        'Oct
        '
        Me.Oct.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Oct.Format = "#,##0.00"
        Me.Oct.FormatInfo = Nothing
        Me.Oct.HeaderText = "Oct  ."
        Me.Oct.MappingName = "Oct"
        Me.Oct.NullText = ""
        Me.Oct.ReadOnly = True
        Me.Oct.Width = 90
        '
        'Nov
        '
        Me.Nov.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Nov.Format = "#,##0.00"
        Me.Nov.FormatInfo = Nothing
        Me.Nov.HeaderText = "Nov  ."
        Me.Nov.MappingName = "Nov"
        Me.Nov.NullText = ""
        Me.Nov.ReadOnly = True
        Me.Nov.Width = 90
        '
        'Dic
        '
        Me.Dic.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Dic.Format = "#,##0.00"
        Me.Dic.FormatInfo = Nothing
        Me.Dic.HeaderText = "Dic  ."
        Me.Dic.MappingName = "Dic"
        Me.Dic.NullText = ""
        Me.Dic.ReadOnly = True
        Me.Dic.Width = 90
        '
        'Anual
        '
        Me.Anual.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Anual.Format = "#,##0.00"
        Me.Anual.FormatInfo = Nothing
        Me.Anual.HeaderText = "Anual ."
        Me.Anual.MappingName = "aTot"
        Me.Anual.NullText = ""
        Me.Anual.ReadOnly = True
        Me.Anual.Width = 120
        '
        'lbl12
        '
        Me.lbl12.Location = New System.Drawing.Point(800, 24)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(72, 16)
        Me.lbl12.TabIndex = 23
        Me.lbl12.Text = "1.00"
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl12, "Total mensual")
        '
        'lbl11
        '
        Me.lbl11.Location = New System.Drawing.Point(728, 24)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(72, 16)
        Me.lbl11.TabIndex = 21
        Me.lbl11.Text = "1.00"
        Me.lbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl11, "Total mensual")
        '
        'lbl10
        '
        Me.lbl10.Location = New System.Drawing.Point(656, 24)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(72, 16)
        Me.lbl10.TabIndex = 19
        Me.lbl10.Text = "1.00"
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl10, "Total mensual")
        '
        'lbl09
        '
        Me.lbl09.Location = New System.Drawing.Point(584, 24)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(72, 16)
        Me.lbl09.TabIndex = 17
        Me.lbl09.Text = "1.00"
        Me.lbl09.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl09, "Total mensual")
        '
        'lbl08
        '
        Me.lbl08.Location = New System.Drawing.Point(512, 24)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(72, 16)
        Me.lbl08.TabIndex = 15
        Me.lbl08.Text = "1.00"
        Me.lbl08.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl08, "Total mensual")
        '
        'lbl07
        '
        Me.lbl07.Location = New System.Drawing.Point(440, 24)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(72, 16)
        Me.lbl07.TabIndex = 13
        Me.lbl07.Text = "1.00"
        Me.lbl07.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl07, "Total mensual")
        '
        'lbl06
        '
        Me.lbl06.Location = New System.Drawing.Point(368, 24)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(72, 16)
        Me.lbl06.TabIndex = 11
        Me.lbl06.Text = "1.00"
        Me.lbl06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl06, "Total mensual")
        '
        'lbl05
        '
        Me.lbl05.Location = New System.Drawing.Point(296, 24)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(72, 16)
        Me.lbl05.TabIndex = 9
        Me.lbl05.Text = "1.00"
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl05, "Total mensual")
        '
        'lbl04
        '
        Me.lbl04.Location = New System.Drawing.Point(224, 24)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(72, 16)
        Me.lbl04.TabIndex = 7
        Me.lbl04.Text = "1.00"
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl04, "Total mensual")
        '
        'lbl03
        '
        Me.lbl03.Location = New System.Drawing.Point(152, 24)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(72, 16)
        Me.lbl03.TabIndex = 5
        Me.lbl03.Text = "1.00"
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl03, "Total mensual")
        '
        'lbl02
        '
        Me.lbl02.Location = New System.Drawing.Point(80, 24)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(72, 16)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "1.00"
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl02, "Total mensual")
        '
        'lbl01
        '
        Me.lbl01.Location = New System.Drawing.Point(8, 24)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(72, 16)
        Me.lbl01.TabIndex = 1
        Me.lbl01.Text = "1.00"
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl01, "Total mensual")
        '
        'lblAnual
        '
        Me.lblAnual.Location = New System.Drawing.Point(800, 636)
        Me.lblAnual.Name = "lblAnual"
        Me.lblAnual.Size = New System.Drawing.Size(80, 16)
        Me.lblAnual.TabIndex = 63
        Me.lblAnual.Text = "1.00"
        Me.lblAnual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAnual, "Total Anual")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.cmbLoc)
        Me.GroupBox3.Location = New System.Drawing.Point(680, 612)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(48, 48)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, "Localización")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Loc"
        Me.ToolTip1.SetToolTip(Me.Label2, "Localización")
        '
        'cmbLoc
        '
        Me.cmbLoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoc.Items.AddRange(New Object() {"", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.cmbLoc.Location = New System.Drawing.Point(8, 24)
        Me.cmbLoc.Name = "cmbLoc"
        Me.cmbLoc.Size = New System.Drawing.Size(32, 21)
        Me.cmbLoc.TabIndex = 0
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
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 527)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbl12)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.lbl11)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.lbl10)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lbl09)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lbl08)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.lbl07)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lbl06)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.lbl05)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lbl04)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lbl03)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lbl02)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.lbl01)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 564)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(880, 48)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(800, 8)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 16)
        Me.Label24.TabIndex = 22
        Me.Label24.Text = "Dic"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(728, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 16)
        Me.Label22.TabIndex = 20
        Me.Label22.Text = "Nov"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(656, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "Oct"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(584, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 16)
        Me.Label18.TabIndex = 16
        Me.Label18.Text = "Sep"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(512, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 16)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Ago"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(440, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 16)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Jul"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(368, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 10
        Me.Label12.Text = "Jun"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(296, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 16)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "May"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(224, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Abr"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(152, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Mar"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(80, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Feb"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ene"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(800, 620)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 16)
        Me.Label26.TabIndex = 62
        Me.Label26.Text = "Anual"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton, Me.GraficaBarrasToolStripButton, Me.GraficaPastelToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(896, 44)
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
        Me.GraficaBarrasToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.GraficaBarrasToolStripButton.Text = "&Barras"
        Me.GraficaBarrasToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.GraficaBarrasToolStripButton.ToolTipText = "Gráfica de barras mensual"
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
        Me.GraficaPastelToolStripButton1.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 638)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 203
        Me.PicLogo.TabStop = False
        '
        'frmAnv_AnualConcHor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(896, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.lblAnual)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_AnualConcHor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas -  Venta Anual por Hora Concentrado"
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
