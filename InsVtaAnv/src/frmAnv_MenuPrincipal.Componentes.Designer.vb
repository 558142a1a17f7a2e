Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_MenuPrincipal))
        Me.PicLogoF = New System.Windows.Forms.PictureBox()
        Me.PicSierra = New System.Windows.Forms.PictureBox()
        Me.mnuAcercaDe = New System.Windows.Forms.MenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Informacion = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton1 = New System.Windows.Forms.ToolBarButton()
        Me.Manual = New System.Windows.Forms.ToolBarButton()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.mnuAltas = New System.Windows.Forms.MenuItem()
        Me.MenuItem9 = New System.Windows.Forms.MenuItem()
        Me.mnuVtaTot = New System.Windows.Forms.MenuItem()
        Me.mnuVtaTotAna = New System.Windows.Forms.MenuItem()
        Me.mnuVtaTotPag = New System.Windows.Forms.MenuItem()
        Me.mnuVtaTotCyc = New System.Windows.Forms.MenuItem()
        Me.mnuVtaTotTip = New System.Windows.Forms.MenuItem()
        Me.mnuVtaLoc = New System.Windows.Forms.MenuItem()
        Me.mnuVtaLocAna = New System.Windows.Forms.MenuItem()
        Me.mnuVtaLocPag = New System.Windows.Forms.MenuItem()
        Me.mnuVtaLocCyc = New System.Windows.Forms.MenuItem()
        Me.mnuVtaLocTip = New System.Windows.Forms.MenuItem()
        Me.mnuPlus = New System.Windows.Forms.MenuItem()
        Me.mnuPluSup = New System.Windows.Forms.MenuItem()
        Me.mnuPluCat = New System.Windows.Forms.MenuItem()
        Me.mnuPluSub = New System.Windows.Forms.MenuItem()
        Me.mnuPluPlu = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuPluMro = New System.Windows.Forms.MenuItem()
        Me.MenuItem24 = New System.Windows.Forms.MenuItem()
        Me.mnuPagos = New System.Windows.Forms.MenuItem()
        Me.MenuItem26 = New System.Windows.Forms.MenuItem()
        Me.mnuMes = New System.Windows.Forms.MenuItem()
        Me.mnuMesAna = New System.Windows.Forms.MenuItem()
        Me.mnuMroCanpro = New System.Windows.Forms.MenuItem()
        Me.MenuItem8 = New System.Windows.Forms.MenuItem()
        Me.mnuMesSup = New System.Windows.Forms.MenuItem()
        Me.mnuMesCat = New System.Windows.Forms.MenuItem()
        Me.mnuMesSub = New System.Windows.Forms.MenuItem()
        Me.mnuMesPlu = New System.Windows.Forms.MenuItem()
        Me.MenuItem11 = New System.Windows.Forms.MenuItem()
        Me.mnuMroPlu = New System.Windows.Forms.MenuItem()
        Me.mnuHor = New System.Windows.Forms.MenuItem()
        Me.mnuHorAna = New System.Windows.Forms.MenuItem()
        Me.MenuItem5 = New System.Windows.Forms.MenuItem()
        Me.mnuHorSup = New System.Windows.Forms.MenuItem()
        Me.mnuHorCat = New System.Windows.Forms.MenuItem()
        Me.mnuHorSub = New System.Windows.Forms.MenuItem()
        Me.mnuHorPlu = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.MenuItem10 = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuFecSup = New System.Windows.Forms.MenuItem()
        Me.mnuFecCat = New System.Windows.Forms.MenuItem()
        Me.mnuFecSub = New System.Windows.Forms.MenuItem()
        Me.mnuFecPlu = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuFecMro = New System.Windows.Forms.MenuItem()
        Me.mnuFecHor = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.mnuFecLoc = New System.Windows.Forms.MenuItem()
        Me.mnuFecTip = New System.Windows.Forms.MenuItem()
        Me.MenuItem12 = New System.Windows.Forms.MenuItem()
        Me.MenuItem13 = New System.Windows.Forms.MenuItem()
        Me.MenuItem14 = New System.Windows.Forms.MenuItem()
        Me.mnuAnuNet = New System.Windows.Forms.MenuItem()
        Me.mnuAnuIva = New System.Windows.Forms.MenuItem()
        Me.mnuAnuBru = New System.Windows.Forms.MenuItem()
        Me.mnuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuAnuPro = New System.Windows.Forms.MenuItem()
        Me.mnuAnuProPorc = New System.Windows.Forms.MenuItem()
        Me.MenuItem32 = New System.Windows.Forms.MenuItem()
        Me.mnuAnuPrmCta = New System.Windows.Forms.MenuItem()
        Me.mnuAnuPrmNot = New System.Windows.Forms.MenuItem()
        Me.mnuAnuPrmCli = New System.Windows.Forms.MenuItem()
        Me.MenuItem23 = New System.Windows.Forms.MenuItem()
        Me.mnuAnuCta = New System.Windows.Forms.MenuItem()
        Me.mnuAnuNot = New System.Windows.Forms.MenuItem()
        Me.mnuAnuCli = New System.Windows.Forms.MenuItem()
        Me.MenuItem15 = New System.Windows.Forms.MenuItem()
        Me.mnuAnuCancImp = New System.Windows.Forms.MenuItem()
        Me.mnuAnuCancPlu = New System.Windows.Forms.MenuItem()
        Me.mnuAnuCancNum = New System.Windows.Forms.MenuItem()
        Me.mnuAnuCancProm = New System.Windows.Forms.MenuItem()
        Me.mnuAnuCancPorc = New System.Windows.Forms.MenuItem()
        Me.MenuItem16 = New System.Windows.Forms.MenuItem()
        Me.mnuAnuAjuImp = New System.Windows.Forms.MenuItem()
        Me.mnuAnuAjuNum = New System.Windows.Forms.MenuItem()
        Me.mnuAnuAjuPorc = New System.Windows.Forms.MenuItem()
        Me.MenuItem27 = New System.Windows.Forms.MenuItem()
        Me.mnuAnuPlu = New System.Windows.Forms.MenuItem()
        Me.mnuAnuPluDif = New System.Windows.Forms.MenuItem()
        Me.mnuAnuPluRot = New System.Windows.Forms.MenuItem()
        Me.MenuItem21 = New System.Windows.Forms.MenuItem()
        Me.MenuItem18 = New System.Windows.Forms.MenuItem()
        Me.MenuItem17 = New System.Windows.Forms.MenuItem()
        Me.mnuConcAna = New System.Windows.Forms.MenuItem()
        Me.mnuConcHor = New System.Windows.Forms.MenuItem()
        Me.mnuConcPlu = New System.Windows.Forms.MenuItem()
        Me.MenuItem29 = New System.Windows.Forms.MenuItem()
        Me.MenuItem35 = New System.Windows.Forms.MenuItem()
        Me.mnuInfVta = New System.Windows.Forms.MenuItem()
        Me.mnuInfVtaImp = New System.Windows.Forms.MenuItem()
        Me.MenuItem40 = New System.Windows.Forms.MenuItem()
        Me.mnuRepPerDia = New System.Windows.Forms.MenuItem()
        Me.mnuRepPerAnual = New System.Windows.Forms.MenuItem()
        Me.mnuRepPerCompAnual = New System.Windows.Forms.MenuItem()
        Me.MenuItem31 = New System.Windows.Forms.MenuItem()
        Me.mnuMant = New System.Windows.Forms.MenuItem()
        Me.mnuMantPar = New System.Windows.Forms.MenuItem()
        Me.MenuItem41 = New System.Windows.Forms.MenuItem()
        Me.MenuItem19 = New System.Windows.Forms.MenuItem()
        Me.mnuManPerRepAnaCon = New System.Windows.Forms.MenuItem()
        Me.mnuManPerRepHorCon = New System.Windows.Forms.MenuItem()
        Me.MenuItem34 = New System.Windows.Forms.MenuItem()
        Me.mnuAltaSalon = New System.Windows.Forms.MenuItem()
        Me.MenuItem38 = New System.Windows.Forms.MenuItem()
        Me.mnuAltaGrupo = New System.Windows.Forms.MenuItem()
        Me.mnuAsiPluGpo = New System.Windows.Forms.MenuItem()
        Me.MenuItem33 = New System.Windows.Forms.MenuItem()
        Me.mnuManPerInfVta = New System.Windows.Forms.MenuItem()
        Me.mnuManPerInfVtaImp = New System.Windows.Forms.MenuItem()
        Me.mnuCrearRepPer = New System.Windows.Forms.MenuItem()
        Me.MenuItem28 = New System.Windows.Forms.MenuItem()
        Me.mnuMantCieAnu = New System.Windows.Forms.MenuItem()
        Me.MenuItem67 = New System.Windows.Forms.MenuItem()
        Me.mnuMantAcuDiaAnt = New System.Windows.Forms.MenuItem()
        Me.mnuMantBorDiaAnt = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuConsultarSeguridad = New System.Windows.Forms.MenuItem()
        Me.mnuBorrarSeguridad = New System.Windows.Forms.MenuItem()
        Me.MenuItem20 = New System.Windows.Forms.MenuItem()
        Me.mnuProVta = New System.Windows.Forms.MenuItem()
        Me.mnuAltProVta = New System.Windows.Forms.MenuItem()
        Me.MenuItem25 = New System.Windows.Forms.MenuItem()
        Me.mnuRepProVtaDet = New System.Windows.Forms.MenuItem()
        Me.mnuRepProVtaRes = New System.Windows.Forms.MenuItem()
        Me.mnuRepProVtaAnu = New System.Windows.Forms.MenuItem()
        Me.MenuItem30 = New System.Windows.Forms.MenuItem()
        Me.MenuItem22 = New System.Windows.Forms.MenuItem()
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar()
        Me.btbaSep2 = New System.Windows.Forms.ToolBarButton()
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
        Me.Parametros = New System.Windows.Forms.ToolBarButton()
        Me.btbaSep3 = New System.Windows.Forms.ToolBarButton()
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar()
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.Conexion = New System.Windows.Forms.StatusBarPanel()
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblMsgIde = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblVer = New System.Windows.Forms.Label()
        Me.picNet = New System.Windows.Forms.PictureBox()
        Me.MenuItem36 = New System.Windows.Forms.MenuItem()
        Me.MenuItem37 = New System.Windows.Forms.MenuItem()
        Me.mnuAltMotCan = New System.Windows.Forms.MenuItem()
        Me.MenuItem42 = New System.Windows.Forms.MenuItem()
        Me.mnuRepMotCan = New System.Windows.Forms.MenuItem()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'PicLogoF
        Me.PicLogoF.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(127, 420)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 13
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        'PicSierra
        Me.PicSierra.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(23, 170)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(865, 220)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 11
        Me.PicSierra.TabStop = False
        'mnuAcercaDe
        Me.mnuAcercaDe.Index = 2
        Me.mnuAcercaDe.Text = "A&cerca De"
        'Timer1
        Me.Timer1.Interval = 10
        'PicLogo
        Me.PicLogo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(23, 396)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 12
        Me.PicLogo.TabStop = False
        'Timer2
        Me.Timer2.Interval = 1000
        'Informacion
        Me.Informacion.ImageIndex = 5
        Me.Informacion.Name = "Informacion"
        Me.Informacion.ToolTipText = "Infomación del sistema"
        'ToolBarButton1
        Me.ToolBarButton1.Name = "ToolBarButton1"
        Me.ToolBarButton1.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        'Manual
        Me.Manual.ImageIndex = 4
        Me.Manual.Name = "Manual"
        Me.Manual.ToolTipText = "Manual del usuario"
        'MainMenu1
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltas, Me.mnuMant, Me.mnuAcercaDe})
        'mnuAltas
        Me.mnuAltas.Index = 0
        Me.mnuAltas.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem9, Me.mnuVtaTot, Me.mnuVtaLoc, Me.mnuPlus, Me.mnuMes, Me.mnuHor, Me.MenuItem2, Me.MenuItem10, Me.MenuItem1, Me.MenuItem12, Me.MenuItem13, Me.MenuItem14, Me.MenuItem15, Me.MenuItem16, Me.MenuItem27, Me.MenuItem21, Me.MenuItem18, Me.MenuItem17, Me.MenuItem29, Me.MenuItem35, Me.MenuItem40, Me.MenuItem31})
        Me.mnuAltas.Text = "&Ventas"
        'MenuItem9
        Me.MenuItem9.Index = 0
        Me.MenuItem9.Text = "POR DIA"
        'mnuVtaTot
        Me.mnuVtaTot.Index = 1
        Me.mnuVtaTot.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVtaTotAna, Me.mnuVtaTotPag, Me.mnuVtaTotCyc, Me.mnuVtaTotTip})
        Me.mnuVtaTot.Text = "&Totales"
        'mnuVtaTotAna
        Me.mnuVtaTotAna.Index = 0
        Me.mnuVtaTotAna.Text = "&Analítico"
        'mnuVtaTotPag
        Me.mnuVtaTotPag.Index = 1
        Me.mnuVtaTotPag.Text = "&Formas de pago"
        'mnuVtaTotCyc
        Me.mnuVtaTotCyc.Index = 2
        Me.mnuVtaTotCyc.Text = "&Cortesías y cancelaciones"
        'mnuVtaTotTip
        Me.mnuVtaTotTip.Index = 3
        Me.mnuVtaTotTip.Text = "Por &Tipo de Plu"
        'mnuVtaLoc
        Me.mnuVtaLoc.Index = 2
        Me.mnuVtaLoc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVtaLocAna, Me.mnuVtaLocPag, Me.mnuVtaLocCyc, Me.mnuVtaLocTip})
        Me.mnuVtaLoc.Text = "&Localización"
        'mnuVtaLocAna
        Me.mnuVtaLocAna.Index = 0
        Me.mnuVtaLocAna.Text = "&Analítico"
        'mnuVtaLocPag
        Me.mnuVtaLocPag.Index = 1
        Me.mnuVtaLocPag.Text = "&Formas de pago"
        'mnuVtaLocCyc
        Me.mnuVtaLocCyc.Index = 2
        Me.mnuVtaLocCyc.Text = "&Cortesías y cancelaciones"
        'mnuVtaLocTip
        Me.mnuVtaLocTip.Index = 3
        Me.mnuVtaLocTip.Text = "Por &Tipo de Plu"
        'mnuPlus
        Me.mnuPlus.Index = 3
        Me.mnuPlus.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPluSup, Me.mnuPluCat, Me.mnuPluSub, Me.mnuPluPlu, Me.MenuItem4, Me.mnuPluMro, Me.MenuItem24, Me.mnuPagos, Me.MenuItem26})
        Me.mnuPlus.Text = "&Plus"
        'mnuPluSup
        Me.mnuPluSup.Index = 0
        Me.mnuPluSup.Text = "Por &Supercategoría"
        'mnuPluCat
        Me.mnuPluCat.Index = 1
        Me.mnuPluCat.Text = "Por &Categoría"
        'mnuPluSub
        Me.mnuPluSub.Index = 2
        Me.mnuPluSub.Text = "Por Su&bcategoría"
        'mnuPluPlu
        Me.mnuPluPlu.Index = 3
        Me.mnuPluPlu.Text = "Por &Plu"
        'MenuItem4
        Me.MenuItem4.Index = 4
        Me.MenuItem4.Text = "-"
        'mnuPluMro
        Me.mnuPluMro.Index = 5
        Me.mnuPluMro.Text = "Plu-&Empleado"
        'MenuItem24
        Me.MenuItem24.Index = 6
        Me.MenuItem24.Text = "-"
        'mnuPagos
        Me.mnuPagos.Index = 7
        Me.mnuPagos.Text = "Pa&gos"
        'MenuItem26
        Me.MenuItem26.Index = 8
        Me.MenuItem26.Text = "-"
        'mnuMes
        Me.mnuMes.Index = 4
        Me.mnuMes.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMesAna, Me.mnuMroCanpro, Me.MenuItem8, Me.mnuMesSup, Me.mnuMesCat, Me.mnuMesSub, Me.mnuMesPlu, Me.MenuItem11, Me.mnuMroPlu})
        Me.mnuMes.Text = "&Empleados"
        'mnuMesAna
        Me.mnuMesAna.Index = 0
        Me.mnuMesAna.Text = "&Analítico"
        'mnuMroCanpro
        Me.mnuMroCanpro.Index = 1
        Me.mnuMroCanpro.Text = "Ca&ncelaciones y propinas"
        'MenuItem8
        Me.MenuItem8.Index = 2
        Me.MenuItem8.Text = "-"
        'mnuMesSup
        Me.mnuMesSup.Index = 3
        Me.mnuMesSup.Text = "Por &Supercategoría"
        'mnuMesCat
        Me.mnuMesCat.Index = 4
        Me.mnuMesCat.Text = "Por &Categoría"
        'mnuMesSub
        Me.mnuMesSub.Index = 5
        Me.mnuMesSub.Text = "Por S&ubcategoría"
        'mnuMesPlu
        Me.mnuMesPlu.Index = 6
        Me.mnuMesPlu.Text = "Por &Plu"
        'MenuItem11
        Me.MenuItem11.Index = 7
        Me.MenuItem11.Text = "-"
        'mnuMroPlu
        Me.mnuMroPlu.Index = 8
        Me.mnuMroPlu.Text = "&Empleado-Plu"
        'mnuHor
        Me.mnuHor.Index = 5
        Me.mnuHor.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHorAna, Me.MenuItem5, Me.mnuHorSup, Me.mnuHorCat, Me.mnuHorSub, Me.mnuHorPlu})
        Me.mnuHor.Text = "&Hora"
        'mnuHorAna
        Me.mnuHorAna.Index = 0
        Me.mnuHorAna.Text = "&Analítico"
        'MenuItem5
        Me.MenuItem5.Index = 1
        Me.MenuItem5.Text = "-"
        'mnuHorSup
        Me.mnuHorSup.Index = 2
        Me.mnuHorSup.Text = "Por &Supercategoría"
        'mnuHorCat
        Me.mnuHorCat.Index = 3
        Me.mnuHorCat.Text = "Por &Categoría"
        'mnuHorSub
        Me.mnuHorSub.Index = 4
        Me.mnuHorSub.Text = "Por S&ubcategoría"
        'mnuHorPlu
        Me.mnuHorPlu.Index = 5
        Me.mnuHorPlu.Text = "Por &Plu"
        'MenuItem2
        Me.MenuItem2.Index = 6
        Me.MenuItem2.Text = "-"
        'MenuItem10
        Me.MenuItem10.Index = 7
        Me.MenuItem10.Text = "RESUMEN"
        'MenuItem1
        Me.MenuItem1.Index = 8
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFecSup, Me.mnuFecCat, Me.mnuFecSub, Me.mnuFecPlu, Me.MenuItem7, Me.mnuFecMro, Me.mnuFecHor, Me.MenuItem6, Me.mnuFecLoc, Me.mnuFecTip})
        Me.MenuItem1.Text = "&Ventas"
        'mnuFecSup
        Me.mnuFecSup.Index = 0
        Me.mnuFecSup.Text = "Por &Supercategoría"
        'mnuFecCat
        Me.mnuFecCat.Index = 1
        Me.mnuFecCat.Text = "Por &Categorías"
        'mnuFecSub
        Me.mnuFecSub.Index = 2
        Me.mnuFecSub.Text = "Por Su&bcategoría"
        'mnuFecPlu
        Me.mnuFecPlu.Index = 3
        Me.mnuFecPlu.Text = "Por &Plu"
        'MenuItem7
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        'mnuFecMro
        Me.mnuFecMro.Index = 5
        Me.mnuFecMro.Text = "Por &Empleado"
        'mnuFecHor
        Me.mnuFecHor.Index = 6
        Me.mnuFecHor.Text = "Por &Hora"
        'MenuItem6
        Me.MenuItem6.Index = 7
        Me.MenuItem6.Text = "-"
        'mnuFecLoc
        Me.mnuFecLoc.Index = 8
        Me.mnuFecLoc.Text = "Por &Localización"
        'mnuFecTip
        Me.mnuFecTip.Index = 9
        Me.mnuFecTip.Text = "Por &Tipo"
        'MenuItem12
        Me.MenuItem12.Index = 9
        Me.MenuItem12.Text = "-"
        'MenuItem13
        Me.MenuItem13.Index = 10
        Me.MenuItem13.Text = "ANUAL"
        'MenuItem14
        Me.MenuItem14.Index = 11
        Me.MenuItem14.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAnuNet, Me.mnuAnuIva, Me.mnuAnuBru, Me.mnuItem1, Me.MenuItem32, Me.MenuItem23, Me.mnuAnuCta, Me.mnuAnuNot, Me.mnuAnuCli})
        Me.MenuItem14.Text = "Ve&ntas"
        'mnuAnuNet
        Me.mnuAnuNet.Index = 0
        Me.mnuAnuNet.Text = "&Netas"
        'mnuAnuIva
        Me.mnuAnuIva.Index = 1
        Me.mnuAnuIva.Text = "&Iva"
        'mnuAnuBru
        Me.mnuAnuBru.Index = 2
        Me.mnuAnuBru.Text = "N&etas c/Iva"
        'mnuItem1
        Me.mnuItem1.Index = 3
        Me.mnuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAnuPro, Me.mnuAnuProPorc})
        Me.mnuItem1.Text = "&Propinas"
        'mnuAnuPro
        Me.mnuAnuPro.Index = 0
        Me.mnuAnuPro.Text = "Por &importe"
        'mnuAnuProPorc
        Me.mnuAnuProPorc.Index = 1
        Me.mnuAnuProPorc.Text = "Por &porcentaje"
        'MenuItem32
        Me.MenuItem32.Index = 4
        Me.MenuItem32.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAnuPrmCta, Me.mnuAnuPrmNot, Me.mnuAnuPrmCli})
        Me.MenuItem32.Text = "Promedio"
        'mnuAnuPrmCta
        Me.mnuAnuPrmCta.Index = 0
        Me.mnuAnuPrmCta.Text = "Por &Cuenta"
        'mnuAnuPrmNot
        Me.mnuAnuPrmNot.Index = 1
        Me.mnuAnuPrmNot.Text = "Por &Nota"
        'mnuAnuPrmCli
        Me.mnuAnuPrmCli.Index = 2
        Me.mnuAnuPrmCli.Text = "Por C&liente"
        'MenuItem23
        Me.MenuItem23.Index = 5
        Me.MenuItem23.Text = "-"
        'mnuAnuCta
        Me.mnuAnuCta.Index = 6
        Me.mnuAnuCta.Text = "&Cuentas"
        'mnuAnuNot
        Me.mnuAnuNot.Index = 7
        Me.mnuAnuNot.Text = "N&otas"
        'mnuAnuCli
        Me.mnuAnuCli.Index = 8
        Me.mnuAnuCli.Text = "C&lientes"
        'MenuItem15
        Me.MenuItem15.Index = 12
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAnuCancImp, Me.mnuAnuCancPlu, Me.mnuAnuCancNum, Me.mnuAnuCancProm, Me.mnuAnuCancPorc})
        Me.MenuItem15.Text = "&Cancelaciones"
        'mnuAnuCancImp
        Me.mnuAnuCancImp.Index = 0
        Me.mnuAnuCancImp.Text = "Por &Importe"
        'mnuAnuCancPlu
        Me.mnuAnuCancPlu.Index = 1
        Me.mnuAnuCancPlu.Text = "Por &Plu"
        'mnuAnuCancNum
        Me.mnuAnuCancNum.Index = 2
        Me.mnuAnuCancNum.Text = "Por &Número"
        'mnuAnuCancProm
        Me.mnuAnuCancProm.Index = 3
        Me.mnuAnuCancProm.Text = "P&romedio"
        'mnuAnuCancPorc
        Me.mnuAnuCancPorc.Index = 4
        Me.mnuAnuCancPorc.Text = "P&orcentaje"
        'MenuItem16
        Me.MenuItem16.Index = 13
        Me.MenuItem16.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAnuAjuImp, Me.mnuAnuAjuNum, Me.mnuAnuAjuPorc})
        Me.MenuItem16.Text = "Cortesías y &Descuentos"
        'mnuAnuAjuImp
        Me.mnuAnuAjuImp.Index = 0
        Me.mnuAnuAjuImp.Text = "Por &Importe"
        'mnuAnuAjuNum
        Me.mnuAnuAjuNum.Index = 1
        Me.mnuAnuAjuNum.Text = "Por &Número"
        'mnuAnuAjuPorc
        Me.mnuAnuAjuPorc.Index = 2
        Me.mnuAnuAjuPorc.Text = "&Porcentaje"
        'MenuItem27
        Me.MenuItem27.Index = 14
        Me.MenuItem27.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAnuPlu, Me.mnuAnuPluDif, Me.mnuAnuPluRot})
        Me.MenuItem27.Text = "P&lus"
        'mnuAnuPlu
        Me.mnuAnuPlu.Index = 0
        Me.mnuAnuPlu.Text = "&Plus vendidos"
        'mnuAnuPluDif
        Me.mnuAnuPluDif.Index = 1
        Me.mnuAnuPluDif.Text = "P&lus diferentes"
        'mnuAnuPluRot
        Me.mnuAnuPluRot.Index = 2
        Me.mnuAnuPluRot.Text = "Pl&us rotación menú"
        'MenuItem21
        Me.MenuItem21.Index = 15
        Me.MenuItem21.Text = "-"
        'MenuItem18
        Me.MenuItem18.Index = 16
        Me.MenuItem18.Text = "ANUAL CONCENTRADO"
        'MenuItem17
        Me.MenuItem17.Index = 17
        Me.MenuItem17.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuConcAna, Me.mnuConcHor, Me.mnuConcPlu})
        Me.MenuItem17.Text = "Ven&tas"
        'mnuConcAna
        Me.mnuConcAna.Index = 0
        Me.mnuConcAna.Text = "&Analítico"
        'mnuConcHor
        Me.mnuConcHor.Index = 1
        Me.mnuConcHor.Text = "Por &Hora"
        'mnuConcPlu
        Me.mnuConcPlu.Index = 2
        Me.mnuConcPlu.Text = "Por &Plu"
        'MenuItem29
        Me.MenuItem29.Index = 18
        Me.MenuItem29.Text = "-"
        'MenuItem35
        Me.MenuItem35.Index = 19
        Me.MenuItem35.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuInfVta, Me.mnuInfVtaImp})
        Me.MenuItem35.Text = "&Informe de Ventas"
        'mnuInfVta
        Me.mnuInfVta.Index = 0
        Me.mnuInfVta.Text = "En &unidades"
        'mnuInfVtaImp
        Me.mnuInfVtaImp.Index = 1
        Me.mnuInfVtaImp.Text = "En &importe"
        'MenuItem40
        Me.MenuItem40.Index = 20
        Me.MenuItem40.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRepPerDia, Me.mnuRepPerAnual, Me.mnuRepPerCompAnual})
        Me.MenuItem40.Text = "&Reportes personalizados"
        'mnuRepPerDia
        Me.mnuRepPerDia.Index = 0
        Me.mnuRepPerDia.Text = "&Diario"
        'mnuRepPerAnual
        Me.mnuRepPerAnual.Index = 1
        Me.mnuRepPerAnual.Text = "&Anual"
        'mnuRepPerCompAnual
        Me.mnuRepPerCompAnual.Index = 2
        Me.mnuRepPerCompAnual.Text = "&Comparativo anual"
        'MenuItem31
        Me.MenuItem31.Index = 21
        Me.MenuItem31.Text = "-"
        'mnuMant
        Me.mnuMant.Index = 1
        Me.mnuMant.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMantPar, Me.MenuItem41, Me.MenuItem19, Me.MenuItem34, Me.mnuCrearRepPer, Me.MenuItem28, Me.mnuMantCieAnu, Me.MenuItem67, Me.mnuMantAcuDiaAnt, Me.mnuMantBorDiaAnt, Me.MenuItem3, Me.mnuConsultarSeguridad, Me.mnuBorrarSeguridad, Me.MenuItem20, Me.mnuProVta, Me.MenuItem22, Me.MenuItem36, Me.MenuItem37})
        Me.mnuMant.Text = "&Mantenimiento"
        'mnuMantPar
        Me.mnuMantPar.Index = 0
        Me.mnuMantPar.Text = "&Parámetros"
        'MenuItem41
        Me.MenuItem41.Index = 1
        Me.MenuItem41.Text = "-"
        'MenuItem19
        Me.MenuItem19.Index = 2
        Me.MenuItem19.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManPerRepAnaCon, Me.mnuManPerRepHorCon})
        Me.MenuItem19.Text = "&Personalizar anual concentrado"
        'mnuManPerRepAnaCon
        Me.mnuManPerRepAnaCon.Index = 0
        Me.mnuManPerRepAnaCon.Text = "Reporte anual &analítico concentrado"
        'mnuManPerRepHorCon
        Me.mnuManPerRepHorCon.Index = 1
        Me.mnuManPerRepHorCon.Text = "Reporte anual por &hora concentrado"
        'MenuItem34
        Me.MenuItem34.Index = 3
        Me.MenuItem34.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltaSalon, Me.MenuItem38, Me.MenuItem33})
        Me.MenuItem34.Text = "&Informe de Ventas"
        'mnuAltaSalon
        Me.mnuAltaSalon.Index = 0
        Me.mnuAltaSalon.Text = "&Alta de salones"
        'MenuItem38
        Me.MenuItem38.Index = 1
        Me.MenuItem38.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltaGrupo, Me.mnuAsiPluGpo})
        Me.MenuItem38.Text = "Alta de &grupos"
        'mnuAltaGrupo
        Me.mnuAltaGrupo.Index = 0
        Me.mnuAltaGrupo.Text = "&Grupos"
        'mnuAsiPluGpo
        Me.mnuAsiPluGpo.Index = 1
        Me.mnuAsiPluGpo.Text = "&Asignar plus a grupos"
        'MenuItem33
        Me.MenuItem33.Index = 2
        Me.MenuItem33.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuManPerInfVta, Me.mnuManPerInfVtaImp})
        Me.MenuItem33.Text = "&Crear Informe de Ventas personalizado"
        'mnuManPerInfVta
        Me.mnuManPerInfVta.Index = 0
        Me.mnuManPerInfVta.Text = "En &unidades"
        'mnuManPerInfVtaImp
        Me.mnuManPerInfVtaImp.Index = 1
        Me.mnuManPerInfVtaImp.Text = "En &importe"
        'mnuCrearRepPer
        Me.mnuCrearRepPer.Index = 4
        Me.mnuCrearRepPer.Text = "&Crear reporte personalizado"
        'MenuItem28
        Me.MenuItem28.Index = 5
        Me.MenuItem28.Text = "-"
        'mnuMantCieAnu
        Me.mnuMantCieAnu.Index = 6
        Me.mnuMantCieAnu.Text = "&Cierre anual"
        'MenuItem67
        Me.MenuItem67.Index = 7
        Me.MenuItem67.Text = "-"
        'mnuMantAcuDiaAnt
        Me.mnuMantAcuDiaAnt.Index = 8
        Me.mnuMantAcuDiaAnt.Text = "&Acumular días anteriores"
        'mnuMantBorDiaAnt
        Me.mnuMantBorDiaAnt.Index = 9
        Me.mnuMantBorDiaAnt.Text = "B&orrar días anteriores"
        'MenuItem3
        Me.MenuItem3.Index = 10
        Me.MenuItem3.Text = "-"
        'mnuConsultarSeguridad
        Me.mnuConsultarSeguridad.Index = 11
        Me.mnuConsultarSeguridad.Text = "Consultar &Seguridad"
        'mnuBorrarSeguridad
        Me.mnuBorrarSeguridad.Index = 12
        Me.mnuBorrarSeguridad.Text = "&Borrar Seguridad"
        'MenuItem20
        Me.MenuItem20.Index = 13
        Me.MenuItem20.Text = "-"
        'mnuProVta
        Me.mnuProVta.Index = 14
        Me.mnuProVta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltProVta, Me.MenuItem25, Me.mnuRepProVtaDet, Me.mnuRepProVtaRes, Me.mnuRepProVtaAnu, Me.MenuItem30})
        Me.mnuProVta.Text = "&Promotores de Venta"
        'mnuAltProVta
        Me.mnuAltProVta.Index = 0
        Me.mnuAltProVta.Text = "&Alta de Promotores"
        'MenuItem25
        Me.MenuItem25.Index = 1
        Me.MenuItem25.Text = "-"
        'mnuRepProVtaDet
        Me.mnuRepProVtaDet.Index = 2
        Me.mnuRepProVtaDet.Text = "Reporte &Detalle"
        'mnuRepProVtaRes
        Me.mnuRepProVtaRes.Index = 3
        Me.mnuRepProVtaRes.Text = "Reporte Resúmen"
        'mnuRepProVtaAnu
        Me.mnuRepProVtaAnu.Index = 4
        Me.mnuRepProVtaAnu.Text = "Reporte &Anual"
        'MenuItem30
        Me.MenuItem30.Index = 5
        Me.MenuItem30.Text = "-"
        'MenuItem22
        Me.MenuItem22.Index = 15
        Me.MenuItem22.Text = "-"
        'imlToolBar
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
        'tbaPrincipal
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.btbaSep2, Me.ToolBarButton2, Me.Parametros, Me.btbaSep3, Me.Manual, Me.ToolBarButton1, Me.Informacion})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(903, 28)
        Me.tbaPrincipal.TabIndex = 15
        'btbaSep2
        Me.btbaSep2.Name = "btbaSep2"
        Me.btbaSep2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        'ToolBarButton2
        Me.ToolBarButton2.Name = "ToolBarButton2"
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        'Parametros
        Me.Parametros.ImageIndex = 6
        Me.Parametros.Name = "Parametros"
        Me.Parametros.ToolTipText = "Modificar parámetros"
        'btbaSep3
        Me.btbaSep3.Name = "btbaSep3"
        Me.btbaSep3.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        'sbaPrincipal
        Me.sbaPrincipal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 468)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(903, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 17
        'sbpNumeroEmpresa
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        'sbpNombreEmpresa
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        'sbpNumeroUsuario
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        'sbpNombreUsuario
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        'Conexion
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        'sbpServidorAutorizado
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        'sbpLicenciaPc
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        'PictureBox2
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(193, 93)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(496, 48)
        Me.PictureBox2.TabIndex = 122
        Me.PictureBox2.TabStop = False
        'lblMsgIde
        Me.lblMsgIde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgIde.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgIde.ForeColor = System.Drawing.Color.Red
        Me.lblMsgIde.Location = New System.Drawing.Point(651, 432)
        Me.lblMsgIde.Name = "lblMsgIde"
        Me.lblMsgIde.Size = New System.Drawing.Size(165, 18)
        Me.lblMsgIde.TabIndex = 125
        Me.lblMsgIde.Text = "Promotores de Venta No Autorizado"
        Me.lblMsgIde.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblVer
        Me.lblVer.AutoSize = True
        Me.lblVer.ForeColor = System.Drawing.Color.Blue
        Me.lblVer.Location = New System.Drawing.Point(35, 396)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(64, 13)
        Me.lblVer.TabIndex = 136
        Me.lblVer.Text = "1.1.7.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        'picNet
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(832, 418)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(56, 32)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        'MenuItem36
        Me.MenuItem36.Index = 16
        Me.MenuItem36.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAltMotCan, Me.MenuItem42, Me.mnuRepMotCan})
        Me.MenuItem36.Text = "&Motivos de cancelación"
        'MenuItem37
        Me.MenuItem37.Index = 17
        Me.MenuItem37.Text = "-"
        'mnuAltMotCan
        Me.mnuAltMotCan.Index = 0
        Me.mnuAltMotCan.Text = "&Alta"
        'MenuItem42
        Me.MenuItem42.Index = 1
        Me.MenuItem42.Text = "-"
        'mnuRepMotCan
        Me.mnuRepMotCan.Index = 2
        Me.mnuRepMotCan.Text = "&Reporte"
        'frmAnv_MenuPrincipal
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(903, 490)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.lblMsgIde)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAnv_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Análisis de Ventas - Menú Principal"
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
