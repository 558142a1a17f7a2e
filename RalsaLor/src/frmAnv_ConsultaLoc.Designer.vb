<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_ConsultaLoc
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdLoc As System.Windows.Forms.DataGrid
    Friend WithEvents Clave As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Localizacion As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Url As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents UrlVideo As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Clav As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Local As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Urlx As RalsaLor.DataGridTextBoxColumnNoActiveCell

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_ConsultaLoc))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.grdLoc = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Clav = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Local = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Urlx = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.UrlVideo = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdLoc)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(520, 570)
        Me.GroupBox1.TabIndex = 44
        Me.GroupBox1.TabStop = False
        '
        'grdLoc
        '
        Me.grdLoc.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdLoc.CaptionForeColor = System.Drawing.Color.White
        Me.grdLoc.CaptionVisible = False
        Me.grdLoc.DataMember = ""
        Me.grdLoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLoc.Location = New System.Drawing.Point(8, 16)
        Me.grdLoc.Name = "grdLoc"
        Me.grdLoc.ReadOnly = True
        Me.grdLoc.Size = New System.Drawing.Size(504, 545)
        Me.grdLoc.TabIndex = 0
        Me.grdLoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdLoc
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Clav, Me.Local, Me.Urlx})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "TblGrid"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Clav
        '
        Me.Clav.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Clav.Format = ""
        Me.Clav.FormatInfo = Nothing
        Me.Clav.HeaderText = "Clave"
        Me.Clav.MappingName = "AnvLoc_Loc"
        Me.Clav.NullText = ""
        Me.Clav.ReadOnly = True
        Me.Clav.Width = 40
        '
        'Local
        '
        Me.Local.Format = ""
        Me.Local.FormatInfo = Nothing
        Me.Local.HeaderText = "Localización"
        Me.Local.MappingName = "AnvLoc_Des"
        Me.Local.NullText = ""
        Me.Local.ReadOnly = True
        Me.Local.Width = 230
        '
        'Urlx
        '
        Me.Urlx.Format = ""
        Me.Urlx.FormatInfo = Nothing
        Me.Urlx.HeaderText = "Dirección Url"
        Me.Urlx.MappingName = "AnvLoc_Url"
        Me.Urlx.NullText = ""
        Me.Urlx.ReadOnly = True
        Me.Urlx.Width = 200
        '
        'UrlVideo
        '
        Me.UrlVideo.Format = ""
        Me.UrlVideo.FormatInfo = Nothing
        Me.UrlVideo.HeaderText = "Url VideoCamaras"
        Me.UrlVideo.MappingName = "CnrLoc_UrlVideo"
        Me.UrlVideo.NullText = ""
        Me.UrlVideo.ReadOnly = True
        Me.UrlVideo.Width = 200
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 207
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.InsertarToolStripButton, Me.ImprimirToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(534, 44)
        Me.ToolStrip1.TabIndex = 208
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'InsertarToolStripButton
        '
        Me.InsertarToolStripButton.Image = CType(resources.GetObject("InsertarToolStripButton.Image"), System.Drawing.Image)
        Me.InsertarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertarToolStripButton.Name = "InsertarToolStripButton"
        Me.InsertarToolStripButton.Size = New System.Drawing.Size(50, 41)
        Me.InsertarToolStripButton.Text = "&Insertar"
        Me.InsertarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'frmAnv_ConsultaLoc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(534, 668)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ConsultaLoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Localizaciones"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
