Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports ZipForge
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO.Ports
Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form
#Region " Código generado por el Diseñador de Windows Forms "

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' PBar1 and PBar2 both start hidden; their tooltips mark PBar1 as the step progress and PBar2
    ''' as the overall progress.
    ''' </summary>
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' The MinDate and Value set for both pickers in InitializeComponent are replaced in the Load
    ''' handler.
    ''' </summary>
    Friend WithEvents dtpFecha1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpFecha2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblAcuDia As System.Windows.Forms.Label
    Friend WithEvents lblFecMsg As System.Windows.Forms.Label
    Friend WithEvents lblAvance As System.Windows.Forms.Label
    Friend WithEvents lblNumLoc As System.Windows.Forms.Label
    Friend WithEvents lblNomLoc As System.Windows.Forms.Label
    Friend WithEvents lblTitLoc As System.Windows.Forms.Label
    Friend WithEvents lblFec1 As System.Windows.Forms.Label
    Friend WithEvents lblFec2 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid is set up hidden and only 19 by 11 pixels, so the user does not see it on this
    ''' form.
    ''' </summary>
    Friend WithEvents grdCdx As System.Windows.Forms.DataGrid
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AcumularToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents InstalarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents lblDias As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer
    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Puede modificarse utilizando el Diseñador de Windows Forms. 
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_ManAcuDiaAnt))
        Me.dtpFecha1 = New System.Windows.Forms.DateTimePicker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.PBar2 = New System.Windows.Forms.ProgressBar()
        Me.lblNumLoc = New System.Windows.Forms.Label()
        Me.lblNomLoc = New System.Windows.Forms.Label()
        Me.lblTitLoc = New System.Windows.Forms.Label()
        Me.lblFec1 = New System.Windows.Forms.Label()
        Me.lblFec2 = New System.Windows.Forms.Label()
        Me.lblDias = New System.Windows.Forms.Label()
        Me.grdCdx = New System.Windows.Forms.DataGrid()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpFecha2 = New System.Windows.Forms.DateTimePicker()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblAcuDia = New System.Windows.Forms.Label()
        Me.lblFecMsg = New System.Windows.Forms.Label()
        Me.lblAvance = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AcumularToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.InstalarToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtpFecha1
        '
        Me.dtpFecha1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha1.Location = New System.Drawing.Point(8, 32)
        Me.dtpFecha1.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpFecha1.Name = "dtpFecha1"
        Me.dtpFecha1.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha1.TabIndex = 121
        Me.dtpFecha1.Value = New Date(2006, 7, 7, 0, 0, 0, 0)
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(10, 175)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(376, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'PBar2
        '
        Me.PBar2.Location = New System.Drawing.Point(10, 159)
        Me.PBar2.Name = "PBar2"
        Me.PBar2.Size = New System.Drawing.Size(328, 16)
        Me.PBar2.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar2.TabIndex = 127
        Me.ToolTip1.SetToolTip(Me.PBar2, "Avance Total")
        Me.PBar2.Visible = False
        '
        'lblNumLoc
        '
        Me.lblNumLoc.ForeColor = System.Drawing.Color.Red
        Me.lblNumLoc.Location = New System.Drawing.Point(210, 215)
        Me.lblNumLoc.Name = "lblNumLoc"
        Me.lblNumLoc.Size = New System.Drawing.Size(24, 16)
        Me.lblNumLoc.TabIndex = 131
        Me.ToolTip1.SetToolTip(Me.lblNumLoc, "Número de localización en Comunicación remota")
        '
        'lblNomLoc
        '
        Me.lblNomLoc.ForeColor = System.Drawing.Color.Red
        Me.lblNomLoc.Location = New System.Drawing.Point(199, 227)
        Me.lblNomLoc.Name = "lblNomLoc"
        Me.lblNomLoc.Size = New System.Drawing.Size(187, 16)
        Me.lblNomLoc.TabIndex = 132
        Me.lblNomLoc.Text = "Mexicali"
        Me.ToolTip1.SetToolTip(Me.lblNomLoc, "Nombre de Localización en Comunicación Remota")
        '
        'lblTitLoc
        '
        Me.lblTitLoc.ForeColor = System.Drawing.Color.Red
        Me.lblTitLoc.Location = New System.Drawing.Point(170, 227)
        Me.lblTitLoc.Name = "lblTitLoc"
        Me.lblTitLoc.Size = New System.Drawing.Size(32, 16)
        Me.lblTitLoc.TabIndex = 133
        Me.lblTitLoc.Text = "Loc:"
        Me.ToolTip1.SetToolTip(Me.lblTitLoc, "Localización")
        Me.lblTitLoc.Visible = False
        '
        'lblFec1
        '
        Me.lblFec1.ForeColor = System.Drawing.Color.Blue
        Me.lblFec1.Location = New System.Drawing.Point(8, 88)
        Me.lblFec1.Name = "lblFec1"
        Me.lblFec1.Size = New System.Drawing.Size(72, 16)
        Me.lblFec1.TabIndex = 125
        Me.lblFec1.Text = "10/11/2025"
        Me.ToolTip1.SetToolTip(Me.lblFec1, "Fecha menor acumulada")
        '
        'lblFec2
        '
        Me.lblFec2.ForeColor = System.Drawing.Color.Blue
        Me.lblFec2.Location = New System.Drawing.Point(80, 88)
        Me.lblFec2.Name = "lblFec2"
        Me.lblFec2.Size = New System.Drawing.Size(72, 16)
        Me.lblFec2.TabIndex = 126
        Me.lblFec2.Text = "10/11/2025"
        Me.ToolTip1.SetToolTip(Me.lblFec2, "Fecha mayor acumulada")
        '
        'lblDias
        '
        Me.lblDias.ForeColor = System.Drawing.Color.Blue
        Me.lblDias.Location = New System.Drawing.Point(152, 88)
        Me.lblDias.Name = "lblDias"
        Me.lblDias.Size = New System.Drawing.Size(32, 16)
        Me.lblDias.TabIndex = 127
        Me.lblDias.Text = "1"
        Me.lblDias.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.lblDias, "Dias acumulados")
        '
        'grdCdx
        '
        Me.grdCdx.CaptionForeColor = System.Drawing.Color.White
        Me.grdCdx.CaptionText = "SALONES"
        Me.grdCdx.DataMember = ""
        Me.grdCdx.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCdx.Location = New System.Drawing.Point(108, 196)
        Me.grdCdx.Name = "grdCdx"
        Me.grdCdx.ReadOnly = True
        Me.grdCdx.Size = New System.Drawing.Size(19, 11)
        Me.grdCdx.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.grdCdx, "Clic para modificar")
        Me.grdCdx.Visible = False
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lblFec1)
        Me.GroupBox1.Controls.Add(Me.lblFec2)
        Me.GroupBox1.Controls.Add(Me.lblDias)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 112)
        Me.GroupBox1.TabIndex = 125
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.dtpFecha1)
        Me.GroupBox2.Controls.Add(Me.dtpFecha2)
        Me.GroupBox2.Location = New System.Drawing.Point(96, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 64)
        Me.GroupBox2.TabIndex = 124
        Me.GroupBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(96, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 125
        Me.Label3.Text = "A fecha"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 124
        Me.Label2.Text = "De fecha"
        '
        'dtpFecha2
        '
        Me.dtpFecha2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFecha2.Location = New System.Drawing.Point(96, 32)
        Me.dtpFecha2.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpFecha2.Name = "dtpFecha2"
        Me.dtpFecha2.Size = New System.Drawing.Size(88, 20)
        Me.dtpFecha2.TabIndex = 123
        Me.dtpFecha2.Value = New Date(2006, 7, 7, 0, 0, 0, 0)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        Me.ImageList1.Images.SetKeyName(6, "")
        '
        'lblAcuDia
        '
        Me.lblAcuDia.ForeColor = System.Drawing.Color.Blue
        Me.lblAcuDia.Location = New System.Drawing.Point(202, 191)
        Me.lblAcuDia.Name = "lblAcuDia"
        Me.lblAcuDia.Size = New System.Drawing.Size(112, 16)
        Me.lblAcuDia.TabIndex = 128
        Me.lblAcuDia.Visible = False
        '
        'lblFecMsg
        '
        Me.lblFecMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblFecMsg.Location = New System.Drawing.Point(322, 191)
        Me.lblFecMsg.Name = "lblFecMsg"
        Me.lblFecMsg.Size = New System.Drawing.Size(64, 16)
        Me.lblFecMsg.TabIndex = 129
        Me.lblFecMsg.Visible = False
        '
        'lblAvance
        '
        Me.lblAvance.ForeColor = System.Drawing.Color.Blue
        Me.lblAvance.Location = New System.Drawing.Point(338, 159)
        Me.lblAvance.Name = "lblAvance"
        Me.lblAvance.Size = New System.Drawing.Size(48, 16)
        Me.lblAvance.TabIndex = 130
        Me.lblAvance.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAvance.Visible = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.AcumularToolStripButton, Me.InstalarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(396, 44)
        Me.ToolStrip1.TabIndex = 176
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'AcumularToolStripButton
        '
        Me.AcumularToolStripButton.Image = CType(resources.GetObject("AcumularToolStripButton.Image"), System.Drawing.Image)
        Me.AcumularToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AcumularToolStripButton.Name = "AcumularToolStripButton"
        Me.AcumularToolStripButton.Size = New System.Drawing.Size(63, 41)
        Me.AcumularToolStripButton.Text = "&Acumular"
        Me.AcumularToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AcumularToolStripButton.ToolTipText = "Acumular días"
        '
        'InstalarToolStripButton
        '
        Me.InstalarToolStripButton.Image = CType(resources.GetObject("InstalarToolStripButton.Image"), System.Drawing.Image)
        Me.InstalarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InstalarToolStripButton.Name = "InstalarToolStripButton"
        Me.InstalarToolStripButton.Size = New System.Drawing.Size(49, 41)
        Me.InstalarToolStripButton.Text = "&Instalar"
        Me.InstalarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InstalarToolStripButton.ToolTipText = "Instalar días"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 221)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 255
        Me.PicLogo.TabStop = False
        '
        'frmAnv_ManAcuDiaAnt
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(396, 255)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.grdCdx)
        Me.Controls.Add(Me.lblTitLoc)
        Me.Controls.Add(Me.lblNomLoc)
        Me.Controls.Add(Me.lblAvance)
        Me.Controls.Add(Me.lblFecMsg)
        Me.Controls.Add(Me.lblAcuDia)
        Me.Controls.Add(Me.PBar2)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.lblNumLoc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAnv_ManAcuDiaAnt"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Acumular días anteriores"
        CType(Me.grdCdx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region
    ''' <summary>
    ''' Only builds the controls; the date bounds and the unattended run are set up in the Load
    ''' handler.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmAnv_ManAcuDiaAnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' MinDate is set before MaxDate. modAno must give a year no later than today's, or the
        ' MaxDate line throws because it would fall below MinDate.
        dtpFecha1.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFecha1.MaxDate = Date.Today
        ' The start date goes in only after both bounds are set, so it lies inside the allowed
        ' range.
        dtpFecha1.Text = (New Date(CInt(modAno), 1, 1)).ToShortDateString

        ' The end picker gets the same bounds as the start picker, from January 1 of modAno's year
        ' through today.
        dtpFecha2.MinDate = New Date(CInt(modAno), 1, 1)
        dtpFecha2.MaxDate = Date.Today

        ' With these defaults the range runs from January 1 of modAno's year to today, for example
        ' from 1/1 to the current day.
        dtpFecha2.Text = Today.ToShortDateString

        ' Limite_Fechas and Activar_botones run only after both pickers hold their final bounds
        ' and values.
        Limite_Fechas()
        Activar_botones()
        ' This setting is shared: it turns off the cross-thread call check for every control in
        ' the process, not only this form, and it stays off after the form closes.
        Control.CheckForIllegalCrossThreadCalls = False

        Dim myResizeForm As New claseResizeForm
        ' The form is resized before it is centred, so the centring uses the new size.
        myResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        Dim myLogo As New claseLogoSierra
        myLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = myLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        ' Each assignment has its own Try, so a failure loading the logo does not stop the icon
        ' from being set, and neither failure stops the form from loading.
        Try
            Me.Icon = myLogo.clase_icon
        Catch ex As Exception
        End Try

        ' Desatendido (InsVtaAnv): acumula sin clic el día de venta que deja el arranque (ayer)
        If mMet = 1 Then
            ' Both pickers get the same day, so the range covers one day. Setting Value outside
            ' MinDate to MaxDate throws, so modDatVenta must fall between January 1 of modAno's
            ' year and today.
            dtpFecha1.Value = modDatVenta.Date
            dtpFecha2.Value = modDatVenta.Date
            ' The click handler is called directly with the button as sender. Because Load runs
            ' before the form is first shown, the accumulation starts before the form appears.
            AcumularToolStripButton_Click(AcumularToolStripButton, EventArgs.Empty)
        End If
    End Sub
End Class
