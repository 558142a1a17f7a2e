<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_ManCrearRepPer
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_ManCrearRepPer))
        Me.fraCdx = New System.Windows.Forms.GroupBox()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.Pos = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Tip = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Gpo = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Plu = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Des = New RalsaLor.DataGridTextBoxColumnNoActiveCell()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.lblSub2 = New System.Windows.Forms.Label()
        Me.lblSub1 = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.lblNomMes = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtPlu1 = New System.Windows.Forms.TextBox()
        Me.cmsPlu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbTip = New System.Windows.Forms.ComboBox()
        Me.cmbGpo = New System.Windows.Forms.ComboBox()
        Me.txtDes1 = New System.Windows.Forms.TextBox()
        Me.cmbPos = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtGpo1 = New System.Windows.Forms.TextBox()
        Me.cmsGpo1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblPlu1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtRep = New System.Windows.Forms.TextBox()
        Me.cmsConsRepRep = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPlu2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsGpo2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsGpo3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPlu3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ConsultarPlusToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.fraCta = New System.Windows.Forms.GroupBox()
        Me.lblReg = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbCat = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblNomRep = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Imprimir2ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.fraCdx.SuspendLayout()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPlu1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.cmsGpo1.SuspendLayout()
        Me.cmsConsRepRep.SuspendLayout()
        Me.cmsPlu2.SuspendLayout()
        Me.cmsGpo2.SuspendLayout()
        Me.cmsGpo3.SuspendLayout()
        Me.cmsPlu3.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraCta.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraCdx
        '
        Me.fraCdx.Controls.Add(Me.grdCdx)
        Me.fraCdx.Location = New System.Drawing.Point(16, 176)
        Me.fraCdx.Name = "fraCdx"
        Me.fraCdx.Size = New System.Drawing.Size(370, 423)
        Me.fraCdx.TabIndex = 3
        Me.fraCdx.TabStop = False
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
        Me.grdCdx.Size = New System.Drawing.Size(358, 399)
        Me.grdCdx.TabIndex = 0
        Me.grdCdx.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.grdCdx.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Click o doble click en registro para modificar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdCdx
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Pos, Me.Tip, Me.Gpo, Me.Plu, Me.Des})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tabCdx"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Pos
        '
        Me.Pos.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Pos.Format = ""
        Me.Pos.FormatInfo = Nothing
        Me.Pos.HeaderText = "Pos"
        Me.Pos.MappingName = "aPos"
        Me.Pos.NullText = ""
        Me.Pos.ReadOnly = True
        Me.Pos.Width = 30
        '
        'Tip
        '
        Me.Tip.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Tip.Format = ""
        Me.Tip.FormatInfo = Nothing
        Me.Tip.HeaderText = "Tip"
        Me.Tip.MappingName = "aTip"
        Me.Tip.NullText = ""
        Me.Tip.ReadOnly = True
        Me.Tip.Width = 30
        '
        'Gpo
        '
        Me.Gpo.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Gpo.Format = ""
        Me.Gpo.FormatInfo = Nothing
        Me.Gpo.HeaderText = "Sum"
        Me.Gpo.MappingName = "aGpo"
        Me.Gpo.NullText = ""
        Me.Gpo.ReadOnly = True
        Me.Gpo.Width = 35
        '
        'Plu
        '
        Me.Plu.Format = ""
        Me.Plu.FormatInfo = Nothing
        Me.Plu.HeaderText = "   Plu"
        Me.Plu.MappingName = "aPlu"
        Me.Plu.NullText = ""
        Me.Plu.ReadOnly = True
        Me.Plu.Width = 45
        '
        'Des
        '
        Me.Des.Format = ""
        Me.Des.FormatInfo = Nothing
        Me.Des.HeaderText = "  Descripción"
        Me.Des.MappingName = "aDes"
        Me.Des.NullText = ""
        Me.Des.ReadOnly = True
        Me.Des.Width = 192
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'lblSub2
        '
        Me.lblSub2.ForeColor = System.Drawing.Color.Green
        Me.lblSub2.Location = New System.Drawing.Point(674, 120)
        Me.lblSub2.Name = "lblSub2"
        Me.lblSub2.Size = New System.Drawing.Size(190, 16)
        Me.lblSub2.TabIndex = 62
        Me.lblSub2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub2, "Sub Cuenta 2")
        '
        'lblSub1
        '
        Me.lblSub1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.lblSub1.Location = New System.Drawing.Point(674, 104)
        Me.lblSub1.Name = "lblSub1"
        Me.lblSub1.Size = New System.Drawing.Size(190, 16)
        Me.lblSub1.TabIndex = 61
        Me.lblSub1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSub1, "Sub Cuenta 1")
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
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
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "print.gif")
        '
        'lblNomMes
        '
        Me.lblNomMes.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomMes.ForeColor = System.Drawing.Color.Red
        Me.lblNomMes.Location = New System.Drawing.Point(392, 512)
        Me.lblNomMes.Name = "lblNomMes"
        Me.lblNomMes.Size = New System.Drawing.Size(128, 24)
        Me.lblNomMes.TabIndex = 63
        Me.lblNomMes.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.lblNomMes, "Mes de operación")
        '
        'txtPlu1
        '
        Me.txtPlu1.ContextMenuStrip = Me.cmsPlu1
        Me.txtPlu1.Location = New System.Drawing.Point(127, 25)
        Me.txtPlu1.MaxLength = 5
        Me.txtPlu1.Name = "txtPlu1"
        Me.txtPlu1.Size = New System.Drawing.Size(40, 20)
        Me.txtPlu1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtPlu1, "Plu.  Clic derecho para consultar catálogo de plus e insertar")
        '
        'cmsPlu1
        '
        Me.cmsPlu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPlusToolStripMenuItem})
        Me.cmsPlu1.Name = "cmsPlu1"
        Me.cmsPlu1.Size = New System.Drawing.Size(151, 26)
        '
        'ConsultarPlusToolStripMenuItem
        '
        Me.ConsultarPlusToolStripMenuItem.Name = "ConsultarPlusToolStripMenuItem"
        Me.ConsultarPlusToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ConsultarPlusToolStripMenuItem.Text = "&Consultar plus"
        '
        'cmbTip
        '
        Me.cmbTip.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTip.ItemHeight = 13
        Me.cmbTip.Items.AddRange(New Object() {"Plu", "Total", "Titulo", "Espacio", "Grupo"})
        Me.cmbTip.Location = New System.Drawing.Point(7, 24)
        Me.cmbTip.Name = "cmbTip"
        Me.cmbTip.Size = New System.Drawing.Size(72, 21)
        Me.cmbTip.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.cmbTip, "Tipo de registro")
        '
        'cmbGpo
        '
        Me.cmbGpo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGpo.ItemHeight = 13
        Me.cmbGpo.Location = New System.Drawing.Point(79, 24)
        Me.cmbGpo.MaxDropDownItems = 41
        Me.cmbGpo.Name = "cmbGpo"
        Me.cmbGpo.Size = New System.Drawing.Size(48, 21)
        Me.cmbGpo.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.cmbGpo, "Número para sumar plus")
        '
        'txtDes1
        '
        Me.txtDes1.Location = New System.Drawing.Point(167, 25)
        Me.txtDes1.MaxLength = 100
        Me.txtDes1.Name = "txtDes1"
        Me.txtDes1.Size = New System.Drawing.Size(127, 20)
        Me.txtDes1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtDes1, "Nombre del plu")
        '
        'cmbPos
        '
        Me.cmbPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPos.ItemHeight = 13
        Me.cmbPos.Location = New System.Drawing.Point(8, 32)
        Me.cmbPos.MaxDropDownItems = 50
        Me.cmbPos.Name = "cmbPos"
        Me.cmbPos.Size = New System.Drawing.Size(48, 21)
        Me.cmbPos.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbPos, "Posición del registro")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtGpo1)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtPlu1)
        Me.GroupBox2.Controls.Add(Me.cmbTip)
        Me.GroupBox2.Controls.Add(Me.cmbGpo)
        Me.GroupBox2.Controls.Add(Me.lblPlu1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDes1)
        Me.GroupBox2.Location = New System.Drawing.Point(64, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(300, 56)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, "Columna 1")
        '
        'txtGpo1
        '
        Me.txtGpo1.ContextMenuStrip = Me.cmsGpo1
        Me.txtGpo1.Location = New System.Drawing.Point(127, 25)
        Me.txtGpo1.MaxLength = 3
        Me.txtGpo1.Name = "txtGpo1"
        Me.txtGpo1.Size = New System.Drawing.Size(26, 20)
        Me.txtGpo1.TabIndex = 63
        Me.ToolTip1.SetToolTip(Me.txtGpo1, "Plu.  Clic derecho para consultar catálogo de grupos e insertar")
        '
        'cmsGpo1
        '
        Me.cmsGpo1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.AltaDeGruposToolStripMenuItem})
        Me.cmsGpo1.Name = "cmsPlu1"
        Me.cmsGpo1.Size = New System.Drawing.Size(166, 48)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem3.Text = "&Consultar grupos"
        '
        'AltaDeGruposToolStripMenuItem
        '
        Me.AltaDeGruposToolStripMenuItem.Name = "AltaDeGruposToolStripMenuItem"
        Me.AltaDeGruposToolStripMenuItem.Size = New System.Drawing.Size(165, 22)
        Me.AltaDeGruposToolStripMenuItem.Text = "&Alta de grupos"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(167, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(127, 16)
        Me.Label11.TabIndex = 58
        Me.Label11.Text = "Descripción"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(79, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 57
        Me.Label6.Text = "Suma"
        Me.ToolTip1.SetToolTip(Me.Label6, "Número para sumar plus")
        '
        'lblPlu1
        '
        Me.lblPlu1.Location = New System.Drawing.Point(127, 8)
        Me.lblPlu1.Name = "lblPlu1"
        Me.lblPlu1.Size = New System.Drawing.Size(40, 16)
        Me.lblPlu1.TabIndex = 50
        Me.lblPlu1.Text = "Plu"
        Me.ToolTip1.SetToolTip(Me.lblPlu1, "Plu")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Tipo"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 77
        Me.Label2.Text = "Pos"
        Me.ToolTip1.SetToolTip(Me.Label2, "Posición del registro")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 16)
        Me.Label14.TabIndex = 69
        Me.Label14.Text = "Catálogo de Plus"
        Me.ToolTip1.SetToolTip(Me.Label14, "Catálogo de Plus")
        '
        'txtRep
        '
        Me.txtRep.ContextMenuStrip = Me.cmsConsRepRep
        Me.txtRep.Location = New System.Drawing.Point(6, 25)
        Me.txtRep.MaxLength = 3
        Me.txtRep.Name = "txtRep"
        Me.txtRep.Size = New System.Drawing.Size(48, 20)
        Me.txtRep.TabIndex = 0
        Me.txtRep.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtRep, "Clic derecho para consultar reportes")
        '
        'cmsConsRepRep
        '
        Me.cmsConsRepRep.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarReportesToolStripMenuItem, Me.AltaDeReportesToolStripMenuItem})
        Me.cmsConsRepRep.Name = "cmsConsRepRep"
        Me.cmsConsRepRep.Size = New System.Drawing.Size(172, 48)
        '
        'ConsultarReportesToolStripMenuItem
        '
        Me.ConsultarReportesToolStripMenuItem.Name = "ConsultarReportesToolStripMenuItem"
        Me.ConsultarReportesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ConsultarReportesToolStripMenuItem.Text = "&Consultar reportes"
        '
        'AltaDeReportesToolStripMenuItem
        '
        Me.AltaDeReportesToolStripMenuItem.Name = "AltaDeReportesToolStripMenuItem"
        Me.AltaDeReportesToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AltaDeReportesToolStripMenuItem.Text = "&Alta de reportes"
        '
        'cmsPlu2
        '
        Me.cmsPlu2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPlusToolStripMenuItem1})
        Me.cmsPlu2.Name = "cmsPlu2"
        Me.cmsPlu2.Size = New System.Drawing.Size(151, 26)
        '
        'ConsultarPlusToolStripMenuItem1
        '
        Me.ConsultarPlusToolStripMenuItem1.Name = "ConsultarPlusToolStripMenuItem1"
        Me.ConsultarPlusToolStripMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.ConsultarPlusToolStripMenuItem1.Text = "&Consultar plus"
        '
        'cmsGpo2
        '
        Me.cmsGpo2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripMenuItem2})
        Me.cmsGpo2.Name = "cmsPlu1"
        Me.cmsGpo2.Size = New System.Drawing.Size(166, 48)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem1.Text = "&Consultar grupos"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem2.Text = "&Alta de grupos"
        '
        'cmsGpo3
        '
        Me.cmsGpo3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.cmsGpo3.Name = "cmsPlu1"
        Me.cmsGpo3.Size = New System.Drawing.Size(166, 48)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem4.Text = "&Consultar grupos"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(165, 22)
        Me.ToolStripMenuItem5.Text = "&Alta de grupos"
        '
        'cmsPlu3
        '
        Me.cmsPlu3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConsultarPlusToolStripMenuItem2})
        Me.cmsPlu3.Name = "cmsPlu3"
        Me.cmsPlu3.Size = New System.Drawing.Size(151, 26)
        '
        'ConsultarPlusToolStripMenuItem2
        '
        Me.ConsultarPlusToolStripMenuItem2.Name = "ConsultarPlusToolStripMenuItem2"
        Me.ConsultarPlusToolStripMenuItem2.Size = New System.Drawing.Size(150, 22)
        Me.ConsultarPlusToolStripMenuItem2.Text = "&Consultar plus"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraCta
        '
        Me.fraCta.Controls.Add(Me.Label2)
        Me.fraCta.Controls.Add(Me.GroupBox2)
        Me.fraCta.Controls.Add(Me.cmbPos)
        Me.fraCta.Location = New System.Drawing.Point(16, 101)
        Me.fraCta.Name = "fraCta"
        Me.fraCta.Size = New System.Drawing.Size(370, 69)
        Me.fraCta.TabIndex = 1
        Me.fraCta.TabStop = False
        '
        'lblReg
        '
        Me.lblReg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblReg.Location = New System.Drawing.Point(24, 613)
        Me.lblReg.Name = "lblReg"
        Me.lblReg.Size = New System.Drawing.Size(41, 15)
        Me.lblReg.TabIndex = 71
        Me.lblReg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbCat)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Location = New System.Drawing.Point(251, 613)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(131, 48)
        Me.GroupBox5.TabIndex = 130
        Me.GroupBox5.TabStop = False
        '
        'cmbCat
        '
        Me.cmbCat.FormattingEnabled = True
        Me.cmbCat.Items.AddRange(New Object() {"Sin Modificadores", "Completo"})
        Me.cmbCat.Location = New System.Drawing.Point(8, 24)
        Me.cmbCat.Name = "cmbCat"
        Me.cmbCat.Size = New System.Drawing.Size(112, 21)
        Me.cmbCat.TabIndex = 70
        Me.cmbCat.Text = "Sin Modificadores"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblNomRep)
        Me.GroupBox1.Controls.Add(Me.txtRep)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(370, 48)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lblNomRep
        '
        Me.lblNomRep.Location = New System.Drawing.Point(54, 25)
        Me.lblNomRep.Name = "lblNomRep"
        Me.lblNomRep.Size = New System.Drawing.Size(304, 20)
        Me.lblNomRep.TabIndex = 82
        Me.lblNomRep.Text = "NOMBRE"
        Me.lblNomRep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(54, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(304, 16)
        Me.Label3.TabIndex = 80
        Me.Label3.Text = "Nombre del Reporte"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(6, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 78
        Me.Label4.Text = "Reporte"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ImprimirToolStripButton1, Me.BorrarToolStripButton, Me.ToolStripSeparator1, Me.Imprimir2ToolStripButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(398, 44)
        Me.ToolStrip1.TabIndex = 155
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
        'ImprimirToolStripButton1
        '
        Me.ImprimirToolStripButton1.Image = CType(resources.GetObject("ImprimirToolStripButton1.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton1.Name = "ImprimirToolStripButton1"
        Me.ImprimirToolStripButton1.Size = New System.Drawing.Size(57, 41)
        Me.ImprimirToolStripButton1.Text = "&Imprimir"
        Me.ImprimirToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.PicLogo.Location = New System.Drawing.Point(24, 639)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 259
        Me.PicLogo.TabStop = False
        '
        'Imprimir2ToolStripButton1
        '
        Me.Imprimir2ToolStripButton1.Image = CType(resources.GetObject("Imprimir2ToolStripButton1.Image"), System.Drawing.Image)
        Me.Imprimir2ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Imprimir2ToolStripButton1.Name = "Imprimir2ToolStripButton1"
        Me.Imprimir2ToolStripButton1.Size = New System.Drawing.Size(57, 41)
        Me.Imprimir2ToolStripButton1.Text = "&Imprimir"
        Me.Imprimir2ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Imprimir2ToolStripButton1.ToolTipText = "Imprimir reporte de ventas personalizado"
        Me.Imprimir2ToolStripButton1.Visible = False
        '
        'frmAnv_ManCrearRepPer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(398, 667)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblSub2)
        Me.Controls.Add(Me.lblSub1)
        Me.Controls.Add(Me.lblNomMes)
        Me.Controls.Add(Me.fraCdx)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.lblReg)
        Me.Controls.Add(Me.fraCta)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ManCrearRepPer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Análisis de Ventas - Crear Reporte Personalizado"
        Me.fraCdx.ResumeLayout(False)
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPlu1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.cmsGpo1.ResumeLayout(False)
        Me.cmsConsRepRep.ResumeLayout(False)
        Me.cmsPlu2.ResumeLayout(False)
        Me.cmsGpo2.ResumeLayout(False)
        Me.cmsGpo3.ResumeLayout(False)
        Me.cmsPlu3.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraCta.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fraCdx As System.Windows.Forms.GroupBox
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lblSub2 As System.Windows.Forms.Label
    Friend WithEvents lblSub1 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents lblNomMes As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraCta As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPlu1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbTip As System.Windows.Forms.ComboBox
    Friend WithEvents cmbGpo As System.Windows.Forms.ComboBox
    Friend WithEvents lblPlu1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDes1 As System.Windows.Forms.TextBox
    Friend WithEvents cmbPos As System.Windows.Forms.ComboBox
    Friend WithEvents Pos As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Gpo As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Des As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plu As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Tip As RalsaLor.DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmsPlu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsPlu2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsPlu3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarPlusToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultarPlusToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblReg As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbCat As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtGpo1 As System.Windows.Forms.TextBox
    Friend WithEvents cmsGpo1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGpo2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGpo3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblNomRep As System.Windows.Forms.Label
    Friend WithEvents txtRep As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmsConsRepRep As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ConsultarReportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDeReportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Imprimir2ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConsultarPlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
