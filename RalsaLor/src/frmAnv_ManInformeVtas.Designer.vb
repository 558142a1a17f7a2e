Partial Class frmAnv_ManInformeVtas
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPos As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblCol1 As System.Windows.Forms.Label
    Friend WithEvents cmbTip1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlu1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDes1 As System.Windows.Forms.TextBox
    Friend WithEvents lblCol2 As System.Windows.Forms.Label
    Friend WithEvents cmbTip2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlu2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDes2 As System.Windows.Forms.TextBox
    Friend WithEvents lblCol3 As System.Windows.Forms.Label
    Friend WithEvents cmbTip3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtPlu3 As System.Windows.Forms.TextBox
    Friend WithEvents txtDes3 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Pos As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plu1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des1 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plu2 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des2 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plu3 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des3 As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_ManInformeVtas))
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPos = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblCol1 = New System.Windows.Forms.Label()
        Me.cmbTip1 = New System.Windows.Forms.ComboBox()
        Me.txtPlu1 = New System.Windows.Forms.TextBox()
        Me.txtDes1 = New System.Windows.Forms.TextBox()
        Me.lblCol2 = New System.Windows.Forms.Label()
        Me.cmbTip2 = New System.Windows.Forms.ComboBox()
        Me.txtPlu2 = New System.Windows.Forms.TextBox()
        Me.txtDes2 = New System.Windows.Forms.TextBox()
        Me.lblCol3 = New System.Windows.Forms.Label()
        Me.cmbTip3 = New System.Windows.Forms.ComboBox()
        Me.txtPlu3 = New System.Windows.Forms.TextBox()
        Me.txtDes3 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Pos = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Plu1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Des1 = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Plu2 = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Des2 = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Plu3 = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Des3 = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtPos)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.lblCol1)
        Me.GroupBox1.Controls.Add(Me.cmbTip1)
        Me.GroupBox1.Controls.Add(Me.txtPlu1)
        Me.GroupBox1.Controls.Add(Me.txtDes1)
        Me.GroupBox1.Controls.Add(Me.lblCol2)
        Me.GroupBox1.Controls.Add(Me.cmbTip2)
        Me.GroupBox1.Controls.Add(Me.txtPlu2)
        Me.GroupBox1.Controls.Add(Me.txtDes2)
        Me.GroupBox1.Controls.Add(Me.lblCol3)
        Me.GroupBox1.Controls.Add(Me.cmbTip3)
        Me.GroupBox1.Controls.Add(Me.txtPlu3)
        Me.GroupBox1.Controls.Add(Me.txtDes3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 102)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(19, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 15)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Pos"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label1, "Posición del renglón en el informe")
        '
        'txtPos
        '
        Me.txtPos.Location = New System.Drawing.Point(19, 26)
        Me.txtPos.MaxLength = 3
        Me.txtPos.Name = "txtPos"
        Me.txtPos.Size = New System.Drawing.Size(28, 20)
        Me.txtPos.TabIndex = 0
        Me.txtPos.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtPos, "Posición del renglón en el informe")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(110, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 15)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "Tipo"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(195, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 15)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Plu/Grupo"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(255, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(290, 15)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Descripción"
        '
        'lblCol1
        '
        Me.lblCol1.Location = New System.Drawing.Point(55, 29)
        Me.lblCol1.Name = "lblCol1"
        Me.lblCol1.Size = New System.Drawing.Size(55, 15)
        Me.lblCol1.TabIndex = 21
        Me.lblCol1.Text = "Columna 1"
        '
        'cmbTip1
        '
        Me.cmbTip1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip1.Items.AddRange(New Object() {"Plu", "Grupo"})
        Me.cmbTip1.Location = New System.Drawing.Point(110, 26)
        Me.cmbTip1.Name = "cmbTip1"
        Me.cmbTip1.Size = New System.Drawing.Size(80, 21)
        Me.cmbTip1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbTip1, "Tipo: plu o grupo de plus")
        '
        'txtPlu1
        '
        Me.txtPlu1.Location = New System.Drawing.Point(195, 26)
        Me.txtPlu1.MaxLength = 5
        Me.txtPlu1.Name = "txtPlu1"
        Me.txtPlu1.Size = New System.Drawing.Size(55, 20)
        Me.txtPlu1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtPlu1, "Plu o número de grupo")
        '
        'txtDes1
        '
        Me.txtDes1.Location = New System.Drawing.Point(255, 26)
        Me.txtDes1.MaxLength = 80
        Me.txtDes1.Name = "txtDes1"
        Me.txtDes1.Size = New System.Drawing.Size(290, 20)
        Me.txtDes1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtDes1, "Descripción")
        '
        'lblCol2
        '
        Me.lblCol2.Location = New System.Drawing.Point(55, 53)
        Me.lblCol2.Name = "lblCol2"
        Me.lblCol2.Size = New System.Drawing.Size(55, 15)
        Me.lblCol2.TabIndex = 22
        Me.lblCol2.Text = "Columna 2"
        '
        'cmbTip2
        '
        Me.cmbTip2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip2.Items.AddRange(New Object() {"Plu", "Grupo"})
        Me.cmbTip2.Location = New System.Drawing.Point(110, 50)
        Me.cmbTip2.Name = "cmbTip2"
        Me.cmbTip2.Size = New System.Drawing.Size(80, 21)
        Me.cmbTip2.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.cmbTip2, "Tipo: plu o grupo de plus")
        '
        'txtPlu2
        '
        Me.txtPlu2.Location = New System.Drawing.Point(195, 50)
        Me.txtPlu2.MaxLength = 5
        Me.txtPlu2.Name = "txtPlu2"
        Me.txtPlu2.Size = New System.Drawing.Size(55, 20)
        Me.txtPlu2.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.txtPlu2, "Plu o número de grupo")
        '
        'txtDes2
        '
        Me.txtDes2.Location = New System.Drawing.Point(255, 50)
        Me.txtDes2.MaxLength = 80
        Me.txtDes2.Name = "txtDes2"
        Me.txtDes2.Size = New System.Drawing.Size(290, 20)
        Me.txtDes2.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.txtDes2, "Descripción")
        '
        'lblCol3
        '
        Me.lblCol3.Location = New System.Drawing.Point(55, 77)
        Me.lblCol3.Name = "lblCol3"
        Me.lblCol3.Size = New System.Drawing.Size(55, 15)
        Me.lblCol3.TabIndex = 23
        Me.lblCol3.Text = "Columna 3"
        '
        'cmbTip3
        '
        Me.cmbTip3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip3.Items.AddRange(New Object() {"Plu", "Grupo"})
        Me.cmbTip3.Location = New System.Drawing.Point(110, 74)
        Me.cmbTip3.Name = "cmbTip3"
        Me.cmbTip3.Size = New System.Drawing.Size(80, 21)
        Me.cmbTip3.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.cmbTip3, "Tipo: plu o grupo de plus")
        '
        'txtPlu3
        '
        Me.txtPlu3.Location = New System.Drawing.Point(195, 74)
        Me.txtPlu3.MaxLength = 5
        Me.txtPlu3.Name = "txtPlu3"
        Me.txtPlu3.Size = New System.Drawing.Size(55, 20)
        Me.txtPlu3.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtPlu3, "Plu o número de grupo")
        '
        'txtDes3
        '
        Me.txtDes3.Location = New System.Drawing.Point(255, 74)
        Me.txtDes3.MaxLength = 80
        Me.txtDes3.Name = "txtDes3"
        Me.txtDes3.Size = New System.Drawing.Size(290, 20)
        Me.txtDes3.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.txtDes3, "Descripción")
        '
        'grdCdx
        '
        Me.grdCdx.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "INFORME DE VENTAS"
        Me.grdCdx.CaptionVisible = False
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(6, 19)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(548, 441)
        Me.grdCdx.TabIndex = 1
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Pos, Me.Plu1, Me.Des1, Me.Plu2, Me.Des2, Me.Plu3, Me.Des3})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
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
        'Plu1
        '
        Me.Plu1.Format = ""
        Me.Plu1.FormatInfo = Nothing
        Me.Plu1.HeaderText = "Plu/Gpo"
        Me.Plu1.MappingName = "aPlu1"
        Me.Plu1.NullText = ""
        Me.Plu1.ReadOnly = True
        Me.Plu1.Width = 55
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
        'Plu2
        '
        Me.Plu2.Format = ""
        Me.Plu2.FormatInfo = Nothing
        Me.Plu2.HeaderText = "Plu/Gpo"
        Me.Plu2.MappingName = "aPlu2"
        Me.Plu2.NullText = ""
        Me.Plu2.ReadOnly = True
        Me.Plu2.Width = 55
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
        'Plu3
        '
        Me.Plu3.Format = ""
        Me.Plu3.FormatInfo = Nothing
        Me.Plu3.HeaderText = "Plu/Gpo"
        Me.Plu3.MappingName = "aPlu3"
        Me.Plu3.NullText = ""
        Me.Plu3.ReadOnly = True
        Me.Plu3.Width = 55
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.grdCdx)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 152)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(560, 467)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(527, 622)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 15)
        Me.lblReg.TabIndex = 73
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(576, 44)
        Me.ToolStrip1.TabIndex = 153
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
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Image = CType(resources.GetObject("BorrarToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(43, 41)
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(14, 634)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 257
        Me.PicLogo.TabStop = False
        '
        'frmAnv_ManInformeVtas
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ManInformeVtas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Análisis de Ventas - Informe de Ventas Personalizado"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
