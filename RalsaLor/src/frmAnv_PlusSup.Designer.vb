<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAnv_PlusSup
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents grdVenta As System.Windows.Forms.DataGrid
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCancPlus As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblCancImp As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblPplu As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblVtaBruta As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblCancRegs As System.Windows.Forms.Label
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblVtaNeta As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPlus As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPlu As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents dtpFechaIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFechaFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Fecha As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Supercategoria As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents NombreSup As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaNeta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Iva As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents VentaBruta As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Plus As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PromPlu As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancImp As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PlusCanc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents CancReg As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_PlusSup))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdVenta = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.Fecha = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Supercategoria = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.NombreSup = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.VentaNeta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Iva = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.VentaBruta = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.Plus = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PromPlu = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.CancImp = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.PlusCanc = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.CancReg = New RalsaLor.DataGridTextBoxColumnNoActiveCell
        Me.lblCancPlus = New System.Windows.Forms.Label
        Me.lblCancImp = New System.Windows.Forms.Label
        Me.lblPplu = New System.Windows.Forms.Label
        Me.lblVtaBruta = New System.Windows.Forms.Label
        Me.lblCancRegs = New System.Windows.Forms.Label
        Me.lblIva = New System.Windows.Forms.Label
        Me.lblVtaNeta = New System.Windows.Forms.Label
        Me.lblDias = New System.Windows.Forms.Label
        Me.lblPlus = New System.Windows.Forms.Label
        Me.lblDescripcion = New System.Windows.Forms.Label
        Me.txtPlu = New System.Windows.Forms.TextBox
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.dtpFechaIni = New System.Windows.Forms.DateTimePicker
        Me.dtpFechaFin = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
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
        Me.grdVenta.Size = New System.Drawing.Size(832, 490)
        Me.grdVenta.TabIndex = 0
        Me.grdVenta.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        Me.ToolTip1.SetToolTip(Me.grdVenta, "Clic en columna para ordenar")
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.AlternatingBackColor = System.Drawing.SystemColors.InactiveBorder
        Me.DataGridTableStyle1.DataGrid = Me.grdVenta
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.Fecha, Me.Supercategoria, Me.NombreSup, Me.VentaNeta, Me.Iva, Me.VentaBruta, Me.Plus, Me.PromPlu, Me.CancImp, Me.PlusCanc, Me.CancReg})
        Me.DataGridTableStyle1.HeaderBackColor = System.Drawing.Color.DodgerBlue
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.Window
        Me.DataGridTableStyle1.MappingName = "tblVenta"
        Me.DataGridTableStyle1.ReadOnly = True
        Me.DataGridTableStyle1.RowHeadersVisible = False
        '
        'Fecha
        '
        Me.Fecha.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Fecha.Format = ""
        Me.Fecha.FormatInfo = Nothing
        Me.Fecha.HeaderText = "Fecha"
        Me.Fecha.MappingName = "asFec"
        Me.Fecha.NullText = ""
        Me.Fecha.ReadOnly = True
        Me.Fecha.Width = 65
        '
        'Supercategoria
        '
        Me.Supercategoria.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.Supercategoria.Format = ""
        Me.Supercategoria.FormatInfo = Nothing
        Me.Supercategoria.HeaderText = "Sup"
        Me.Supercategoria.MappingName = "asSup"
        Me.Supercategoria.NullText = ""
        Me.Supercategoria.ReadOnly = True
        Me.Supercategoria.Width = 30
        '
        'NombreSup
        '
        Me.NombreSup.Format = ""
        Me.NombreSup.FormatInfo = Nothing
        Me.NombreSup.HeaderText = "Supercategoría"
        Me.NombreSup.MappingName = "asNsp"
        Me.NombreSup.NullText = ""
        Me.NombreSup.ReadOnly = True
        Me.NombreSup.Width = 180
        '
        'VentaNeta
        '
        Me.VentaNeta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VentaNeta.Format = "#,##0.00"
        Me.VentaNeta.FormatInfo = Nothing
        Me.VentaNeta.HeaderText = "Venta  Neta ."
        Me.VentaNeta.MappingName = "asVen"
        Me.VentaNeta.NullText = ""
        Me.VentaNeta.ReadOnly = True
        Me.VentaNeta.Width = 85
        '
        'Iva
        '
        Me.Iva.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Iva.Format = "#,##0.00"
        Me.Iva.FormatInfo = Nothing
        Me.Iva.HeaderText = "Iva ."
        Me.Iva.MappingName = "asIva"
        Me.Iva.NullText = ""
        Me.Iva.ReadOnly = True
        Me.Iva.Width = 65
        '
        'VentaBruta
        '
        Me.VentaBruta.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.VentaBruta.Format = "#,##0.00"
        Me.VentaBruta.FormatInfo = Nothing
        Me.VentaBruta.HeaderText = "Vta Net c/Iva."
        Me.VentaBruta.MappingName = "asTot"
        Me.VentaBruta.NullText = ""
        Me.VentaBruta.ReadOnly = True
        Me.VentaBruta.Width = 85
        '
        'Plus
        '
        Me.Plus.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.Plus.Format = "#,##0"
        Me.Plus.FormatInfo = Nothing
        Me.Plus.HeaderText = "Plus ."
        Me.Plus.MappingName = "asUni"
        Me.Plus.NullText = ""
        Me.Plus.ReadOnly = True
        Me.Plus.Width = 60
        '
        'PromPlu
        '
        Me.PromPlu.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PromPlu.Format = "#,##0.00"
        Me.PromPlu.FormatInfo = Nothing
        Me.PromPlu.HeaderText = "$/Plu ."
        Me.PromPlu.MappingName = "asPpl"
        Me.PromPlu.NullText = ""
        Me.PromPlu.ReadOnly = True
        Me.PromPlu.Width = 60
        '
        'CancImp
        '
        Me.CancImp.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancImp.Format = "#,##0.00"
        Me.CancImp.FormatInfo = Nothing
        Me.CancImp.HeaderText = "CancImp  ."
        Me.CancImp.MappingName = "asCai"
        Me.CancImp.NullText = ""
        Me.CancImp.ReadOnly = True
        Me.CancImp.Width = 85
        '
        'PlusCanc
        '
        Me.PlusCanc.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.PlusCanc.Format = "#,##0"
        Me.PlusCanc.FormatInfo = Nothing
        Me.PlusCanc.HeaderText = "PlusCanc ."
        Me.PlusCanc.MappingName = "asCau"
        Me.PlusCanc.NullText = ""
        Me.PlusCanc.ReadOnly = True
        Me.PlusCanc.Width = 60
        '
        'CancReg
        '
        Me.CancReg.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.CancReg.Format = "#,##0"
        Me.CancReg.FormatInfo = Nothing
        Me.CancReg.HeaderText = "CancReg ."
        Me.CancReg.MappingName = "asCar"
        Me.CancReg.NullText = ""
        Me.CancReg.ReadOnly = True
        Me.CancReg.Width = 60
        '
        'lblCancPlus
        '
        Me.lblCancPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancPlus.Location = New System.Drawing.Point(512, 24)
        Me.lblCancPlus.Name = "lblCancPlus"
        Me.lblCancPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblCancPlus.TabIndex = 51
        Me.lblCancPlus.Text = "1"
        Me.lblCancPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancPlus, "Plus cancelados")
        '
        'lblCancImp
        '
        Me.lblCancImp.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancImp.Location = New System.Drawing.Point(432, 24)
        Me.lblCancImp.Name = "lblCancImp"
        Me.lblCancImp.Size = New System.Drawing.Size(80, 16)
        Me.lblCancImp.TabIndex = 49
        Me.lblCancImp.Text = "1.00"
        Me.lblCancImp.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancImp, "Importe de cancelaciones")
        '
        'lblPplu
        '
        Me.lblPplu.ForeColor = System.Drawing.Color.DimGray
        Me.lblPplu.Location = New System.Drawing.Point(360, 24)
        Me.lblPplu.Name = "lblPplu"
        Me.lblPplu.Size = New System.Drawing.Size(72, 16)
        Me.lblPplu.TabIndex = 34
        Me.lblPplu.Text = "1.00"
        Me.lblPplu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPplu, "Promedio por plu")
        '
        'lblVtaBruta
        '
        Me.lblVtaBruta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaBruta.Location = New System.Drawing.Point(216, 24)
        Me.lblVtaBruta.Name = "lblVtaBruta"
        Me.lblVtaBruta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaBruta.TabIndex = 32
        Me.lblVtaBruta.Text = "1.00"
        Me.lblVtaBruta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaBruta, "Venta con iva")
        '
        'lblCancRegs
        '
        Me.lblCancRegs.ForeColor = System.Drawing.Color.DimGray
        Me.lblCancRegs.Location = New System.Drawing.Point(568, 24)
        Me.lblCancRegs.Name = "lblCancRegs"
        Me.lblCancRegs.Size = New System.Drawing.Size(56, 16)
        Me.lblCancRegs.TabIndex = 28
        Me.lblCancRegs.Text = "1"
        Me.lblCancRegs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblCancRegs, "Número de cancelaciones")
        '
        'lblIva
        '
        Me.lblIva.ForeColor = System.Drawing.Color.DimGray
        Me.lblIva.Location = New System.Drawing.Point(136, 24)
        Me.lblIva.Name = "lblIva"
        Me.lblIva.Size = New System.Drawing.Size(80, 16)
        Me.lblIva.TabIndex = 22
        Me.lblIva.Text = "1.00"
        Me.lblIva.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblIva, "Iva")
        '
        'lblVtaNeta
        '
        Me.lblVtaNeta.ForeColor = System.Drawing.Color.DimGray
        Me.lblVtaNeta.Location = New System.Drawing.Point(56, 24)
        Me.lblVtaNeta.Name = "lblVtaNeta"
        Me.lblVtaNeta.Size = New System.Drawing.Size(80, 16)
        Me.lblVtaNeta.TabIndex = 10
        Me.lblVtaNeta.Text = "1.00"
        Me.lblVtaNeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblVtaNeta, "Venta neta")
        '
        'lblDias
        '
        Me.lblDias.ForeColor = System.Drawing.Color.DimGray
        Me.lblDias.Location = New System.Drawing.Point(8, 24)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(40, 16)
        Me.lblDias.TabIndex = 0
        Me.lblDias.Text = "1"
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblDias, "Días de venta")
        '
        'lblPlus
        '
        Me.lblPlus.ForeColor = System.Drawing.Color.DimGray
        Me.lblPlus.Location = New System.Drawing.Point(304, 24)
        Me.lblPlus.Name = "lblPlus"
        Me.lblPlus.Size = New System.Drawing.Size(56, 16)
        Me.lblPlus.TabIndex = 3
        Me.lblPlus.Text = "1"
        Me.lblPlus.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblPlus, "Plus vendidos")
        '
        'lblDescripcion
        '
        Me.lblDescripcion.ForeColor = System.Drawing.Color.DimGray
        Me.lblDescripcion.Location = New System.Drawing.Point(24, 24)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(160, 20)
        Me.lblDescripcion.TabIndex = 19
        Me.lblDescripcion.Text = "NOMBRE"
        Me.lblDescripcion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDescripcion, "Descripción ")
        '
        'txtPlu
        '
        Me.txtPlu.ContextMenu = Me.ContextMenu1
        Me.txtPlu.Location = New System.Drawing.Point(8, 24)
        Me.txtPlu.MaxLength = 1
        Me.txtPlu.Name = "txtPlu"
        Me.txtPlu.Size = New System.Drawing.Size(16, 20)
        Me.txtPlu.TabIndex = 0
        Me.txtPlu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPlu, "Clic derecho para consultar Supercategoría")
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.Text = "Consultar Supercategorías"
        '
        'dtpFechaIni
        '
        Me.dtpFechaIni.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaIni.Location = New System.Drawing.Point(8, 64)
        Me.dtpFechaIni.Name = "dtpFechaIni"
        Me.dtpFechaIni.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaIni.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.dtpFechaIni, "Fecha inicial")
        Me.dtpFechaIni.Value = New Date(2000, 1, 1, 10, 39, 0, 0)
        '
        'dtpFechaFin
        '
        Me.dtpFechaFin.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFechaFin.Location = New System.Drawing.Point(96, 64)
        Me.dtpFechaFin.Name = "dtpFechaFin"
        Me.dtpFechaFin.Size = New System.Drawing.Size(88, 20)
        Me.dtpFechaFin.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.dtpFechaFin, "Fecha final")
        Me.dtpFechaFin.Value = New Date(2099, 12, 31, 17, 8, 0, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.grdVenta)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(848, 512)
        Me.GroupBox1.TabIndex = 91
        Me.GroupBox1.TabStop = False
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
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblCancPlus)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.lblCancImp)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.lblPplu)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.lblVtaBruta)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.lblCancRegs)
        Me.GroupBox2.Controls.Add(Me.lblIva)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.lblVtaNeta)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lblDias)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lblPlus)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 569)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(632, 48)
        Me.GroupBox2.TabIndex = 90
        Me.GroupBox2.TabStop = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(512, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 50
        Me.Label8.Text = "PlusCanc"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(432, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 16)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "Canc/Importe"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(136, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Iva"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(360, 8)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 16)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "$/Plu"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(216, 8)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 16)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "Vta Net c/Iva"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(568, 8)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(56, 16)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Canc#"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(56, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Venta Neta"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Regs"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(304, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Plus"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblDescripcion)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtPlu)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.dtpFechaIni)
        Me.GroupBox3.Controls.Add(Me.dtpFechaFin)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(664, 569)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(192, 88)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(24, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(160, 16)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Descripción"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 16)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "S"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "De fecha"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(96, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 16)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "A fecha"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.ImprimirToolStripButton1, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(864, 44)
        Me.ToolStrip1.TabIndex = 168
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 635)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 277
        Me.PicLogo.TabStop = False
        '
        'frmAnv_PlusSup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(864, 668)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_PlusSup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Venta por Supercategoría"
        CType(Me.grdVenta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
