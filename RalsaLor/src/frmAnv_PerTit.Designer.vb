Option Strict Off
Option Explicit On

Partial Class frmAnv_PerTit
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Descripcion As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Orden As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Status As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSel As System.Windows.Forms.ComboBox
    Friend WithEvents btnActualizar As System.Windows.Forms.Button
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtOrd As System.Windows.Forms.TextBox
    Friend WithEvents nudSel As System.Windows.Forms.NumericUpDown
    Friend WithEvents DescripcionCompleta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents InstalarToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents gbxAct As System.Windows.Forms.GroupBox
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_PerTit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Descripcion = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.DescripcionCompleta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Orden = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Status = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDesc = New System.Windows.Forms.Label
        Me.txtOrd = New System.Windows.Forms.TextBox
        Me.cmbSel = New System.Windows.Forms.ComboBox
        Me.btnActualizar = New System.Windows.Forms.Button
        Me.nudSel = New System.Windows.Forms.NumericUpDown
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.gbxAct = New System.Windows.Forms.GroupBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.InstalarToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.gbxAct.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 555)
        Me.GroupBox1.TabIndex = 60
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
        Me.grdVenta.Size = New System.Drawing.Size(544, 531)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AllowSorting = False
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Descripcion, Me.DescripcionCompleta, Me.Orden, Me.Status})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "grdVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Descripcion
        '
        Me.Descripcion.Format = ""
        Me.Descripcion.FormatInfo = Nothing
        Me.Descripcion.HeaderText = "Descripción"
        Me.Descripcion.MappingName = "AnvTit_Nom"
        Me.Descripcion.NullText = ""
        Me.Descripcion.ReadOnly = True
        Me.Descripcion.Width = 110
        '
        'DescripcionCompleta
        '
        Me.DescripcionCompleta.Format = ""
        Me.DescripcionCompleta.FormatInfo = Nothing
        Me.DescripcionCompleta.HeaderText = "Descripción completa"
        Me.DescripcionCompleta.MappingName = "AnvTit_NomL"
        Me.DescripcionCompleta.NullText = ""
        Me.DescripcionCompleta.ReadOnly = True
        Me.DescripcionCompleta.Width = 290
        '
        'Orden
        '
        Me.Orden.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Orden.Format = ""
        Me.Orden.FormatInfo = Nothing
        Me.Orden.HeaderText = "Orden"
        Me.Orden.MappingName = "AnvTit_Ord"
        Me.Orden.NullText = ""
        Me.Orden.ReadOnly = True
        Me.Orden.Width = 60
        '
        'Status
        '
        Me.Status.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Status.Format = ""
        Me.Status.FormatInfo = Nothing
        Me.Status.HeaderText = "Status"
        Me.Status.MappingName = "AnvTit_Sel"
        Me.Status.NullText = ""
        Me.Status.ReadOnly = True
        Me.Status.Width = 60
        '
        'lblDesc
        '
        Me.lblDesc.ForeColor = System.Drawing.Color.DimGray
        Me.lblDesc.Location = New System.Drawing.Point(8, 16)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(184, 20)
        Me.lblDesc.TabIndex = 0
        Me.lblDesc.Text = "NOMBRE"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDesc, "Descripción del concepto")
        '
        'txtOrd
        '
        Me.txtOrd.Location = New System.Drawing.Point(200, 16)
        Me.txtOrd.Name = "txtOrd"
        Me.txtOrd.Size = New System.Drawing.Size(40, 20)
        Me.txtOrd.TabIndex = 0
        Me.txtOrd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtOrd, "Orden - Indique 3 caracteres para definir el orden deseado")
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
        'btnActualizar
        '
        Me.btnActualizar.Image = CType(resources.GetObject("btnActualizar.Image"), System.Drawing.Image)
        Me.btnActualizar.Location = New System.Drawing.Point(288, 14)
        Me.btnActualizar.Name = "btnActualizar"
        Me.btnActualizar.Size = New System.Drawing.Size(24, 24)
        Me.btnActualizar.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btnActualizar, "Actualizar")
        '
        'nudSel
        '
        Me.nudSel.Location = New System.Drawing.Point(248, 16)
        Me.nudSel.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSel.Name = "nudSel"
        Me.nudSel.ReadOnly = True
        Me.nudSel.Size = New System.Drawing.Size(32, 20)
        Me.nudSel.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.nudSel, "Inlcuir en el reporte: 1=SI, o=No")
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbSel)
        Me.GroupBox2.Location = New System.Drawing.Point(520, 608)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(48, 48)
        Me.GroupBox2.TabIndex = 61
        Me.GroupBox2.TabStop = False
        '
        'gbxAct
        '
        Me.gbxAct.Controls.Add(Me.lblDesc)
        Me.gbxAct.Controls.Add(Me.txtOrd)
        Me.gbxAct.Controls.Add(Me.nudSel)
        Me.gbxAct.Controls.Add(Me.btnActualizar)
        Me.gbxAct.Location = New System.Drawing.Point(184, 608)
        Me.gbxAct.Name = "gbxAct"
        Me.gbxAct.Size = New System.Drawing.Size(328, 48)
        Me.gbxAct.TabIndex = 0
        Me.gbxAct.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton1, Me.InstalarToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(574, 44)
        Me.ToolStrip1.TabIndex = 164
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
        Me.PicLogo.Location = New System.Drawing.Point(16, 622)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 273
        Me.PicLogo.TabStop = False
        '
        'frmAnv_PerTit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(574, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.gbxAct)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_PerTit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Personalizar Reporte Anual Analítico Concentrado"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.gbxAct.ResumeLayout(False)
        Me.gbxAct.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
End Class
