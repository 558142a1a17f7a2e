<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_PerHor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_PerHor))
        Me.gbxAct = New System.Windows.Forms.GroupBox
        Me.lblDesc = New System.Windows.Forms.Label
        Me.txtOrd = New System.Windows.Forms.TextBox
        Me.nudSel = New System.Windows.Forms.NumericUpDown
        Me.btnActualizar = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmbSel = New System.Windows.Forms.ComboBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Hora = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Orden = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Sel = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.InstalarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.gbxAct.SuspendLayout()
        CType(Me.nudSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbxAct
        '
        Me.gbxAct.Controls.Add(Me.lblDesc)
        Me.gbxAct.Controls.Add(Me.txtOrd)
        Me.gbxAct.Controls.Add(Me.nudSel)
        Me.gbxAct.Controls.Add(Me.btnActualizar)
        Me.gbxAct.Location = New System.Drawing.Point(112, 610)
        Me.gbxAct.Name = "gbxAct"
        Me.gbxAct.Size = New System.Drawing.Size(144, 48)
        Me.gbxAct.TabIndex = 67
        Me.gbxAct.TabStop = False
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(8, 16)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(24, 20)
        Me.lblDesc.TabIndex = 0
        Me.lblDesc.Text = "10"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblDesc, "Hora")
        '
        'txtOrd
        '
        Me.txtOrd.Location = New System.Drawing.Point(40, 16)
        Me.txtOrd.Name = "txtOrd"
        Me.txtOrd.Size = New System.Drawing.Size(24, 20)
        Me.txtOrd.TabIndex = 1
        Me.txtOrd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtOrd, "Orden - Indique 2 caracteres para definir el orden deseado")
        '
        'nudSel
        '
        Me.nudSel.Location = New System.Drawing.Point(72, 16)
        Me.nudSel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSel.Name = "nudSel"
        Me.nudSel.ReadOnly = True
        Me.nudSel.Size = New System.Drawing.Size(32, 20)
        Me.nudSel.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.nudSel, "Inlcuir en el reporte: 1=SI, o=No")
        '
        'btnActualizar
        '
        Me.btnActualizar.Image = CType(resources.GetObject("btnActualizar.Image"), System.Drawing.Image)
        Me.btnActualizar.Location = New System.Drawing.Point(112, 14)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(24, 24)
        Me.btnActualizar.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnActualizar, "Actualizar")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbSel)
        Me.GroupBox2.Location = New System.Drawing.Point(264, 610)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(48, 48)
        Me.GroupBox2.TabIndex = 66
        Me.GroupBox2.TabStop = False
        '
        'cmbSel
        '
        Me.cmbSel.Items.AddRange(New Object() {"", "0", "1"})
        Me.cmbSel.Location = New System.Drawing.Point(8, 16)
        Me.cmbSel.Name = "cmbSel"
        Me.cmbSel.Size = New System.Drawing.Size(32, 21)
        Me.cmbSel.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbSel, "Filtrar: 1=Si, 0=No, incluir en el reporte")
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
        Me.grdVenta.Size = New System.Drawing.Size(288, 529)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Hora, Me.Orden, Me.Sel})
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
        Me.Hora.MappingName = "AnvHor_Hor"
        Me.Hora.NullText = ""
        Me.Hora.ReadOnly = True
        Me.Hora.Width = 77
        '
        'Orden
        '
        Me.Orden.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Orden.Format = ""
        Me.Orden.FormatInfo = Nothing
        Me.Orden.HeaderText = "Orden"
        Me.Orden.MappingName = "AnvHor_Ord"
        Me.Orden.NullText = ""
        Me.Orden.ReadOnly = True
        Me.Orden.Width = 77
        '
        'Sel
        '
        Me.Sel.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Sel.Format = ""
        Me.Sel.FormatInfo = Nothing
        Me.Sel.HeaderText = "Status"
        Me.Sel.MappingName = "AnvHor_Sel"
        Me.Sel.NullText = ""
        Me.Sel.ReadOnly = True
        Me.Sel.Width = 107
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 52)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(304, 552)
        Me.GroupBox1.TabIndex = 65
        Me.GroupBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton1, Me.InstalarToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(318, 44)
        Me.ToolStrip1.TabIndex = 163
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
        'ImprimirToolStripButton1
        '
        Me.ImprimirToolStripButton1.Image = CType(resources.GetObject("ImprimirToolStripButton1.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton1.Name = "ImprimirToolStripButton1"
        Me.ImprimirToolStripButton1.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton1.Text = "&Imprimir"
        Me.ImprimirToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'InstalarToolStripButton1
        '
        Me.InstalarToolStripButton1.Image = CType(resources.GetObject("InstalarToolStripButton1.Image"), System.Drawing.Image)
        Me.InstalarToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InstalarToolStripButton1.Name = "InstalarToolStripButton1"
        Me.InstalarToolStripButton1.Size = New System.Drawing.Size(49, 41)
        Me.InstalarToolStripButton1.Text = "&Instalar"
        Me.InstalarToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InstalarToolStripButton1.ToolTipText = "Instalar Reporte Original"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(16, 624)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 272
        Me.PicLogo.TabStop = False
        '
        'frmAnv_PerHor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(318, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.gbxAct)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_PerHor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Personalizar Reporte por Hora Concentrado"
        Me.gbxAct.ResumeLayout(False)
        Me.gbxAct.PerformLayout()
        CType(Me.nudSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbxAct As System.Windows.Forms.GroupBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtOrd As System.Windows.Forms.TextBox
    Friend WithEvents nudSel As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnActualizar As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSel As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents Hora As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Orden As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents InstalarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Sel As RalsaLor.DataGridTextBoxColumnNoActiveCell
End Class
