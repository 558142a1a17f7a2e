<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_Anual3
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label26 As System.Windows.Forms.Label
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
    Friend WithEvents DataGridTextBoxColumnNoActiveCell11 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell12 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumnNoActiveCell13 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblTitRep As System.Windows.Forms.Label
    Friend WithEvents lblAnual As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_Anual3))
        Me.Label26 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lbl12 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lbl10 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.lbl09 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lbl08 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lbl07 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lbl06 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lbl01 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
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
        Me.DataGridTextBoxColumnNoActiveCell11 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell12 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumnNoActiveCell13 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DataGridTextBoxColumn1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTitRep = New System.Windows.Forms.Label
        Me.lblAnual = New System.Windows.Forms.Label
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label26
        '
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(800, 626)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(80, 16)
        Me.Label26.TabIndex = 53
        Me.Label26.Text = "Anual"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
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
        Me.GroupBox2.Location = New System.Drawing.Point(8, 570)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(880, 48)
        Me.GroupBox2.TabIndex = 58
        Me.GroupBox2.TabStop = False
        '
        'lbl12
        '
        Me.lbl12.Location = New System.Drawing.Point(800, 24)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(72, 16)
        Me.lbl12.TabIndex = 23
        Me.lbl12.Text = "1.00"
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl12, "Promedio mensual")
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
        'lbl11
        '
        Me.lbl11.Location = New System.Drawing.Point(728, 24)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(72, 16)
        Me.lbl11.TabIndex = 21
        Me.lbl11.Text = "1.00"
        Me.lbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl11, "Promedio mensual")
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
        'lbl10
        '
        Me.lbl10.Location = New System.Drawing.Point(656, 24)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(72, 16)
        Me.lbl10.TabIndex = 19
        Me.lbl10.Text = "1.00"
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl10, "Promedio mensual")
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
        'lbl09
        '
        Me.lbl09.Location = New System.Drawing.Point(584, 24)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(72, 16)
        Me.lbl09.TabIndex = 17
        Me.lbl09.Text = "1.00"
        Me.lbl09.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl09, "Promedio mensual")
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
        'lbl08
        '
        Me.lbl08.Location = New System.Drawing.Point(512, 24)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(72, 16)
        Me.lbl08.TabIndex = 15
        Me.lbl08.Text = "1.00"
        Me.lbl08.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl08, "Promedio mensual")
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
        'lbl07
        '
        Me.lbl07.Location = New System.Drawing.Point(440, 24)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(72, 16)
        Me.lbl07.TabIndex = 13
        Me.lbl07.Text = "1.00"
        Me.lbl07.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl07, "Promedio mensual")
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
        'lbl06
        '
        Me.lbl06.Location = New System.Drawing.Point(368, 24)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(72, 16)
        Me.lbl06.TabIndex = 11
        Me.lbl06.Text = "1.00"
        Me.lbl06.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl06, "Promedio mensual")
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
        'lbl05
        '
        Me.lbl05.Location = New System.Drawing.Point(296, 24)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(72, 16)
        Me.lbl05.TabIndex = 9
        Me.lbl05.Text = "1.00"
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl05, "Promedio mensual")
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
        'lbl04
        '
        Me.lbl04.Location = New System.Drawing.Point(224, 24)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(72, 16)
        Me.lbl04.TabIndex = 7
        Me.lbl04.Text = "1.00"
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl04, "Promedio mensual")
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
        'lbl03
        '
        Me.lbl03.Location = New System.Drawing.Point(152, 24)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(72, 16)
        Me.lbl03.TabIndex = 5
        Me.lbl03.Text = "1.00"
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl03, "Promedio mensual")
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
        'lbl02
        '
        Me.lbl02.Location = New System.Drawing.Point(80, 24)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(72, 16)
        Me.lbl02.TabIndex = 3
        Me.lbl02.Text = "1.00"
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl02, "Promedio mensual")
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
        'lbl01
        '
        Me.lbl01.Location = New System.Drawing.Point(8, 24)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(72, 16)
        Me.lbl01.TabIndex = 1
        Me.lbl01.Text = "1.00"
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl01, "Promedio mensual")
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(880, 517)
        Me.GroupBox1.TabIndex = 57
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
        Me.grdVenta.Size = New System.Drawing.Size(864, 495)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.DataGridTextBoxColumnNoActiveCell1, Me.DataGridTextBoxColumnNoActiveCell2, Me.DataGridTextBoxColumnNoActiveCell3, Me.DataGridTextBoxColumnNoActiveCell4, Me.DataGridTextBoxColumnNoActiveCell5, Me.DataGridTextBoxColumnNoActiveCell6, Me.DataGridTextBoxColumnNoActiveCell7, Me.DataGridTextBoxColumnNoActiveCell8, Me.DataGridTextBoxColumnNoActiveCell9, Me.DataGridTextBoxColumnNoActiveCell10, Me.DataGridTextBoxColumnNoActiveCell11, Me.DataGridTextBoxColumnNoActiveCell12, Me.DataGridTextBoxColumnNoActiveCell13, Me.DataGridTextBoxColumn1})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'DataGridTextBoxColumnNoActiveCell1
        '
        Me.DataGridTextBoxColumnNoActiveCell1.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.DataGridTextBoxColumnNoActiveCell1.Format = ""
        Me.DataGridTextBoxColumnNoActiveCell1.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell1.HeaderText = "Día"
        Me.DataGridTextBoxColumnNoActiveCell1.MappingName = "aDia"
        Me.DataGridTextBoxColumnNoActiveCell1.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell1.Width = 30
        '
        'DataGridTextBoxColumnNoActiveCell2
        '
        Me.DataGridTextBoxColumnNoActiveCell2.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell2.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell2.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell2.HeaderText = "Ene  ."
        Me.DataGridTextBoxColumnNoActiveCell2.MappingName = "a01"
        Me.DataGridTextBoxColumnNoActiveCell2.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell2.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell2.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell3
        '
        Me.DataGridTextBoxColumnNoActiveCell3.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell3.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell3.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell3.HeaderText = "Feb  ."
        Me.DataGridTextBoxColumnNoActiveCell3.MappingName = "a02"
        Me.DataGridTextBoxColumnNoActiveCell3.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell3.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell3.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell4
        '
        Me.DataGridTextBoxColumnNoActiveCell4.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell4.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell4.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell4.HeaderText = "Mar  ."
        Me.DataGridTextBoxColumnNoActiveCell4.MappingName = "a03"
        Me.DataGridTextBoxColumnNoActiveCell4.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell4.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell4.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell5
        '
        Me.DataGridTextBoxColumnNoActiveCell5.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell5.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell5.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell5.HeaderText = "Abr  ."
        Me.DataGridTextBoxColumnNoActiveCell5.MappingName = "a04"
        Me.DataGridTextBoxColumnNoActiveCell5.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell5.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell5.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell6
        '
        Me.DataGridTextBoxColumnNoActiveCell6.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell6.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell6.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell6.HeaderText = "May  ."
        Me.DataGridTextBoxColumnNoActiveCell6.MappingName = "a05"
        Me.DataGridTextBoxColumnNoActiveCell6.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell6.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell6.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell7
        '
        Me.DataGridTextBoxColumnNoActiveCell7.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell7.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell7.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell7.HeaderText = "Jun  ."
        Me.DataGridTextBoxColumnNoActiveCell7.MappingName = "a06"
        Me.DataGridTextBoxColumnNoActiveCell7.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell7.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell7.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell8
        '
        Me.DataGridTextBoxColumnNoActiveCell8.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell8.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell8.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell8.HeaderText = "Jul  ."
        Me.DataGridTextBoxColumnNoActiveCell8.MappingName = "a07"
        Me.DataGridTextBoxColumnNoActiveCell8.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell8.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell8.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell9
        '
        Me.DataGridTextBoxColumnNoActiveCell9.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell9.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell9.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell9.HeaderText = "Ago  ."
        Me.DataGridTextBoxColumnNoActiveCell9.MappingName = "a08"
        Me.DataGridTextBoxColumnNoActiveCell9.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell9.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell9.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell10
        '
        Me.DataGridTextBoxColumnNoActiveCell10.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell10.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell10.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell10.HeaderText = "Sep  ."
        Me.DataGridTextBoxColumnNoActiveCell10.MappingName = "a09"
        Me.DataGridTextBoxColumnNoActiveCell10.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell10.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell10.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell11
        '
        Me.DataGridTextBoxColumnNoActiveCell11.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell11.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell11.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell11.HeaderText = "Oct  ."
        Me.DataGridTextBoxColumnNoActiveCell11.MappingName = "a10"
        Me.DataGridTextBoxColumnNoActiveCell11.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell11.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell11.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell12
        '
        Me.DataGridTextBoxColumnNoActiveCell12.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell12.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell12.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell12.HeaderText = "Nov  ."
        Me.DataGridTextBoxColumnNoActiveCell12.MappingName = "a11"
        Me.DataGridTextBoxColumnNoActiveCell12.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell12.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell12.Width = 90
        '
        'DataGridTextBoxColumnNoActiveCell13
        '
        Me.DataGridTextBoxColumnNoActiveCell13.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumnNoActiveCell13.Format = "#,##0.00"
        Me.DataGridTextBoxColumnNoActiveCell13.FormatInfo = Nothing
        Me.DataGridTextBoxColumnNoActiveCell13.HeaderText = "Dic  ."
        Me.DataGridTextBoxColumnNoActiveCell13.MappingName = "a12"
        Me.DataGridTextBoxColumnNoActiveCell13.NullText = ""
        Me.DataGridTextBoxColumnNoActiveCell13.ReadOnly = True
        Me.DataGridTextBoxColumnNoActiveCell13.Width = 90
        '
        'DataGridTextBoxColumn1
        '
        Me.DataGridTextBoxColumn1.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.DataGridTextBoxColumn1.Format = "#,##0.00"
        Me.DataGridTextBoxColumn1.FormatInfo = Nothing
        Me.DataGridTextBoxColumn1.HeaderText = "Anual ."
        Me.DataGridTextBoxColumn1.MappingName = "aTot"
        Me.DataGridTextBoxColumn1.NullText = ""
        Me.DataGridTextBoxColumn1.ReadOnly = True
        Me.DataGridTextBoxColumn1.Width = 120
        '
        'lblTitRep
        '
        Me.lblTitRep.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitRep.ForeColor = System.Drawing.Color.Blue
        Me.lblTitRep.Location = New System.Drawing.Point(448, 634)
        Me.lblTitRep.Name = "lblTitRep"
        Me.lblTitRep.Size = New System.Drawing.Size(312, 24)
        Me.lblTitRep.TabIndex = 59
        Me.lblTitRep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblTitRep, "Reporte")
        '
        'lblAnual
        '
        Me.lblAnual.Location = New System.Drawing.Point(800, 642)
        Me.lblAnual.Name = "lblAnual"
        Me.lblAnual.Size = New System.Drawing.Size(80, 16)
        Me.lblAnual.TabIndex = 54
        Me.lblAnual.Text = "1.00"
        Me.lblAnual.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblAnual, "Promedio Anual")
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.ImprimirToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(896, 44)
        Me.ToolStrip1.TabIndex = 199
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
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
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 636)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 200
        Me.PicLogo.TabStop = False
        '
        'frmAnv_Anual3
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(896, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblTitRep)
        Me.Controls.Add(Me.lblAnual)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_Anual3"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas -  Venta Anual"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
