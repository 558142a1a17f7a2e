Imports System.ComponentModel
Imports System.Data.SqlClient
Imports ZipForge
Imports System.Management
Imports System.Security.Cryptography

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

#Region " Código generado por el Diseñador de Windows Forms "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAnv_MenuPrincipal))
        Me.PicLogoF = New System.Windows.Forms.PictureBox()
        Me.PicSierra = New System.Windows.Forms.PictureBox()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar()
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel()
        Me.Conexion = New System.Windows.Forms.StatusBarPanel()
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel()
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel()
        Me.lblMsgIde = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMsgBD = New System.Windows.Forms.Label()
        Me.PBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.picNet = New System.Windows.Forms.PictureBox()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InstalarVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TotalesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaTotAnalíticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaTotFomasDePagoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaTotCortesiasYCancelacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaTotPorTipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LocalizaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaLocAnalíticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaLocFormasDePagoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaLocCortesiasYCancelacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaLocPorTipoDePluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaPluPorSupercategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaPluPorCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaPluPorSubcategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaPluPoePluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.PorDiaPluPluEmpleadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaEmpAnalíticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaEmpCancelacionesYPropinasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.PorDiaEmpPorSupercategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaEmpPorCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaEmpPorSubcategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaEmpPorPluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PorDiaEmpEmpleadoPluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.HoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaHorAnaliticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaHorAnaliticolLocalizaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.PorDiaHorPorSupercategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaHorPorCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaHorPorSubcategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PorDiaHorPorPluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RESUMENToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenPorSupercategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenPorCategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenPorSubcategoriaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenPorPluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResumenPorEmpleadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenPorHoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenPorHoraLocalizaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResumenPorLocaliToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResumenPorTipoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ANUALToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VentasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualVentasNetasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualVentasIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualVentasNetasconIvaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PropinasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualVentasPropinasPorImporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualVentasPropinasPorPorcentajeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PromedioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualPromedioPorCuentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualPromedioPorNotaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualPromedioPorClienteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.AnualVentasCuentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualVentasNotasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualVentasClientesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.CancelacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualCancPorImporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualCancPoePluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualCancPorNúmeroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualCancPorPromedioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualCancPorPorcentajeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CortesiasYdescuentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualCortPorImporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ANualCortPorNúmeroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualCortPorPorcentajeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualPlusPlusVendidosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualPlusPlusDiferentesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnualPlusPlusRotaciónMenúToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ANUALCONCENTRADOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VentasToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcVentasAnalAnalíticoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcVebtasAnalPorHoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcVentasAnalPorPluToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.InformeDeVentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcInfEnUnidadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcInfEnImporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportesPersoanlizadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcRepDiarioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcRepAnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConcRepComparativoAnuaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.PersonalizarAnualConcentradoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteAnualanalíticoConcentradoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteAnualPorhoraPersonalizadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InformeDeVentasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeSalonesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AsignarPlusAGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearReporteDeVentasPersonalizadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnUnidadesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnImporteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.CrearreportePersonalizadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.CierreAnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AcumularDíasAnterioresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorrarDíasAnterioresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConsultarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BorrarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
        Me.PromotoresDeVentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ALtaDePromotoresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReporteDetalleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteResúmenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteAnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.EnsajeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReporteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AltaDeServidorSmtpEmisorYMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModificarParametrosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualDelusuarioToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ManualDeactualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picLogoM = New System.Windows.Forms.PictureBox()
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
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicLogoF
        '
        Me.PicLogoF.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(12, 503)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 13
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'PicSierra
        '
        Me.PicSierra.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(12, 463)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(52, 35)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 11
        Me.PicSierra.TabStop = False
        Me.PicSierra.Visible = False
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(-108, 449)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 12
        Me.PicLogo.TabStop = False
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
        Me.imlToolBar.Images.SetKeyName(9, "REFBAR.ICO")
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 574)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(640, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 17
        Me.sbaPrincipal.Visible = False
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'lblMsgIde
        '
        Me.lblMsgIde.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgIde.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgIde.ForeColor = System.Drawing.Color.Red
        Me.lblMsgIde.Location = New System.Drawing.Point(131, 487)
        Me.lblMsgIde.Name = "lblMsgIde"
        Me.lblMsgIde.Size = New System.Drawing.Size(165, 18)
        Me.lblMsgIde.TabIndex = 125
        Me.lblMsgIde.Text = "Promotores de Venta No Autorizado"
        Me.lblMsgIde.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMsgIde.Visible = False
        '
        'lblMsgBD
        '
        Me.lblMsgBD.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsgBD.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMsgBD.ForeColor = System.Drawing.Color.Red
        Me.lblMsgBD.Location = New System.Drawing.Point(131, 459)
        Me.lblMsgBD.Name = "lblMsgBD"
        Me.lblMsgBD.Size = New System.Drawing.Size(176, 28)
        Me.lblMsgBD.TabIndex = 138
        Me.lblMsgBD.Text = "Interfase a Operación inactivada.  BDOpe_000999_2008 sin conexión."
        Me.ToolTip1.SetToolTip(Me.lblMsgBD, "Interfase a Contabilidad inactivada.")
        Me.lblMsgBD.Visible = False
        '
        'PBar1
        '
        Me.PBar1.Location = New System.Drawing.Point(304, 556)
        Me.PBar1.Name = "PBar1"
        Me.PBar1.Size = New System.Drawing.Size(336, 16)
        Me.PBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PBar1.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.PBar1, "Avance")
        Me.PBar1.Visible = False
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblVer.Location = New System.Drawing.Point(46, 554)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(144, 18)
        Me.lblVer.TabIndex = 148
        Me.lblVer.Text = "Versión  1.1.2.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(69, 452)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(56, 32)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        Me.picNet.Visible = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.MantenimientoToolStripMenuItem, Me.AcercaDeToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 27)
        Me.MenuStrip1.TabIndex = 145
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AltasToolStripMenuItem
        '
        Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InstalarVentasToolStripMenuItem, Me.TotalesToolStripMenuItem, Me.LocalizaciónToolStripMenuItem, Me.PluToolStripMenuItem, Me.EmpleadosToolStripMenuItem, Me.HoraToolStripMenuItem, Me.ToolStripSeparator1, Me.RESUMENToolStripMenuItem, Me.VentasToolStripMenuItem, Me.ToolStripSeparator2, Me.ANUALToolStripMenuItem, Me.VentasToolStripMenuItem1, Me.CancelacionesToolStripMenuItem, Me.CortesiasYdescuentosToolStripMenuItem, Me.PlusToolStripMenuItem, Me.ToolStripSeparator3, Me.ANUALCONCENTRADOToolStripMenuItem, Me.VentasToolStripMenuItem2, Me.ToolStripSeparator4, Me.InformeDeVentasToolStripMenuItem, Me.ReportesPersoanlizadosToolStripMenuItem})
        Me.AltasToolStripMenuItem.Image = CType(resources.GetObject("AltasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
        Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(78, 23)
        Me.AltasToolStripMenuItem.Text = "&Ventas"
        '
        'InstalarVentasToolStripMenuItem
        '
        Me.InstalarVentasToolStripMenuItem.Name = "InstalarVentasToolStripMenuItem"
        Me.InstalarVentasToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.InstalarVentasToolStripMenuItem.Text = "POR DIA"
        '
        'TotalesToolStripMenuItem
        '
        Me.TotalesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorDiaTotAnalíticoToolStripMenuItem, Me.PorDiaTotFomasDePagoToolStripMenuItem, Me.PorDiaTotCortesiasYCancelacionesToolStripMenuItem, Me.PorDiaTotPorTipoToolStripMenuItem})
        Me.TotalesToolStripMenuItem.Image = CType(resources.GetObject("TotalesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TotalesToolStripMenuItem.Name = "TotalesToolStripMenuItem"
        Me.TotalesToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.TotalesToolStripMenuItem.Text = "&Totales"
        '
        'PorDiaTotAnalíticoToolStripMenuItem
        '
        Me.PorDiaTotAnalíticoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaTotAnalíticoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaTotAnalíticoToolStripMenuItem.Name = "PorDiaTotAnalíticoToolStripMenuItem"
        Me.PorDiaTotAnalíticoToolStripMenuItem.Size = New System.Drawing.Size(234, 24)
        Me.PorDiaTotAnalíticoToolStripMenuItem.Text = "&Analítico"
        '
        'PorDiaTotFomasDePagoToolStripMenuItem
        '
        Me.PorDiaTotFomasDePagoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaTotFomasDePagoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaTotFomasDePagoToolStripMenuItem.Name = "PorDiaTotFomasDePagoToolStripMenuItem"
        Me.PorDiaTotFomasDePagoToolStripMenuItem.Size = New System.Drawing.Size(234, 24)
        Me.PorDiaTotFomasDePagoToolStripMenuItem.Text = "&Formas de pago"
        '
        'PorDiaTotCortesiasYCancelacionesToolStripMenuItem
        '
        Me.PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Image = CType(resources.GetObject("PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Name = "PorDiaTotCortesiasYCancelacionesToolStripMenuItem"
        Me.PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Size = New System.Drawing.Size(234, 24)
        Me.PorDiaTotCortesiasYCancelacionesToolStripMenuItem.Text = "&Cortesias y Cancelaciones"
        '
        'PorDiaTotPorTipoToolStripMenuItem
        '
        Me.PorDiaTotPorTipoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaTotPorTipoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaTotPorTipoToolStripMenuItem.Name = "PorDiaTotPorTipoToolStripMenuItem"
        Me.PorDiaTotPorTipoToolStripMenuItem.Size = New System.Drawing.Size(234, 24)
        Me.PorDiaTotPorTipoToolStripMenuItem.Text = "&Por tipo"
        '
        'LocalizaciónToolStripMenuItem
        '
        Me.LocalizaciónToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorDiaLocAnalíticoToolStripMenuItem, Me.PorDiaLocFormasDePagoToolStripMenuItem, Me.PorDiaLocCortesiasYCancelacionesToolStripMenuItem, Me.PorDiaLocPorTipoDePluToolStripMenuItem})
        Me.LocalizaciónToolStripMenuItem.Image = CType(resources.GetObject("LocalizaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.LocalizaciónToolStripMenuItem.Name = "LocalizaciónToolStripMenuItem"
        Me.LocalizaciónToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.LocalizaciónToolStripMenuItem.Text = "&Localización"
        '
        'PorDiaLocAnalíticoToolStripMenuItem
        '
        Me.PorDiaLocAnalíticoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaLocAnalíticoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaLocAnalíticoToolStripMenuItem.Name = "PorDiaLocAnalíticoToolStripMenuItem"
        Me.PorDiaLocAnalíticoToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaLocAnalíticoToolStripMenuItem.Text = "&Analítico"
        '
        'PorDiaLocFormasDePagoToolStripMenuItem
        '
        Me.PorDiaLocFormasDePagoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaLocFormasDePagoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaLocFormasDePagoToolStripMenuItem.Name = "PorDiaLocFormasDePagoToolStripMenuItem"
        Me.PorDiaLocFormasDePagoToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaLocFormasDePagoToolStripMenuItem.Text = "&Formas de pago"
        '
        'PorDiaLocCortesiasYCancelacionesToolStripMenuItem
        '
        Me.PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Image = CType(resources.GetObject("PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Name = "PorDiaLocCortesiasYCancelacionesToolStripMenuItem"
        Me.PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaLocCortesiasYCancelacionesToolStripMenuItem.Text = "&Cortesias y cancelaciones"
        '
        'PorDiaLocPorTipoDePluToolStripMenuItem
        '
        Me.PorDiaLocPorTipoDePluToolStripMenuItem.Image = CType(resources.GetObject("PorDiaLocPorTipoDePluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaLocPorTipoDePluToolStripMenuItem.Name = "PorDiaLocPorTipoDePluToolStripMenuItem"
        Me.PorDiaLocPorTipoDePluToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaLocPorTipoDePluToolStripMenuItem.Text = "&Por tipo de plu"
        '
        'PluToolStripMenuItem
        '
        Me.PluToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorDiaPluPorSupercategoriaToolStripMenuItem, Me.PorDiaPluPorCategoriaToolStripMenuItem, Me.PorDiaPluPorSubcategoriaToolStripMenuItem, Me.PorDiaPluPoePluToolStripMenuItem, Me.ToolStripSeparator5, Me.PorDiaPluPluEmpleadoToolStripMenuItem, Me.ToolStripSeparator6})
        Me.PluToolStripMenuItem.Image = CType(resources.GetObject("PluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PluToolStripMenuItem.Name = "PluToolStripMenuItem"
        Me.PluToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.PluToolStripMenuItem.Text = "&Plus"
        '
        'PorDiaPluPorSupercategoriaToolStripMenuItem
        '
        Me.PorDiaPluPorSupercategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaPluPorSupercategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaPluPorSupercategoriaToolStripMenuItem.Name = "PorDiaPluPorSupercategoriaToolStripMenuItem"
        Me.PorDiaPluPorSupercategoriaToolStripMenuItem.Size = New System.Drawing.Size(193, 24)
        Me.PorDiaPluPorSupercategoriaToolStripMenuItem.Text = "Por &Supercategoria"
        '
        'PorDiaPluPorCategoriaToolStripMenuItem
        '
        Me.PorDiaPluPorCategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaPluPorCategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaPluPorCategoriaToolStripMenuItem.Name = "PorDiaPluPorCategoriaToolStripMenuItem"
        Me.PorDiaPluPorCategoriaToolStripMenuItem.Size = New System.Drawing.Size(193, 24)
        Me.PorDiaPluPorCategoriaToolStripMenuItem.Text = "Por &Categoria"
        '
        'PorDiaPluPorSubcategoriaToolStripMenuItem
        '
        Me.PorDiaPluPorSubcategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaPluPorSubcategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaPluPorSubcategoriaToolStripMenuItem.Name = "PorDiaPluPorSubcategoriaToolStripMenuItem"
        Me.PorDiaPluPorSubcategoriaToolStripMenuItem.Size = New System.Drawing.Size(193, 24)
        Me.PorDiaPluPorSubcategoriaToolStripMenuItem.Text = "Por S&ubcategoria"
        '
        'PorDiaPluPoePluToolStripMenuItem
        '
        Me.PorDiaPluPoePluToolStripMenuItem.Image = CType(resources.GetObject("PorDiaPluPoePluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaPluPoePluToolStripMenuItem.Name = "PorDiaPluPoePluToolStripMenuItem"
        Me.PorDiaPluPoePluToolStripMenuItem.Size = New System.Drawing.Size(193, 24)
        Me.PorDiaPluPoePluToolStripMenuItem.Text = "Por &Plu"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(190, 6)
        '
        'PorDiaPluPluEmpleadoToolStripMenuItem
        '
        Me.PorDiaPluPluEmpleadoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaPluPluEmpleadoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaPluPluEmpleadoToolStripMenuItem.Name = "PorDiaPluPluEmpleadoToolStripMenuItem"
        Me.PorDiaPluPluEmpleadoToolStripMenuItem.Size = New System.Drawing.Size(193, 24)
        Me.PorDiaPluPluEmpleadoToolStripMenuItem.Text = "Plu-&Empleado"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(190, 6)
        '
        'EmpleadosToolStripMenuItem
        '
        Me.EmpleadosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorDiaEmpAnalíticoToolStripMenuItem, Me.PorDiaEmpCancelacionesYPropinasToolStripMenuItem, Me.ToolStripSeparator7, Me.PorDiaEmpPorSupercategoriaToolStripMenuItem, Me.PorDiaEmpPorCategoriaToolStripMenuItem, Me.PorDiaEmpPorSubcategoriaToolStripMenuItem, Me.PorDiaEmpPorPluToolStripMenuItem, Me.ToolStripSeparator8, Me.PorDiaEmpEmpleadoPluToolStripMenuItem, Me.ToolStripSeparator10})
        Me.EmpleadosToolStripMenuItem.Image = CType(resources.GetObject("EmpleadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EmpleadosToolStripMenuItem.Name = "EmpleadosToolStripMenuItem"
        Me.EmpleadosToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.EmpleadosToolStripMenuItem.Text = "&Empleados"
        '
        'PorDiaEmpAnalíticoToolStripMenuItem
        '
        Me.PorDiaEmpAnalíticoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaEmpAnalíticoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaEmpAnalíticoToolStripMenuItem.Name = "PorDiaEmpAnalíticoToolStripMenuItem"
        Me.PorDiaEmpAnalíticoToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaEmpAnalíticoToolStripMenuItem.Text = "&Analítico"
        '
        'PorDiaEmpCancelacionesYPropinasToolStripMenuItem
        '
        Me.PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Image = CType(resources.GetObject("PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Name = "PorDiaEmpCancelacionesYPropinasToolStripMenuItem"
        Me.PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaEmpCancelacionesYPropinasToolStripMenuItem.Text = "&Cancelaciones y propinas"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(228, 6)
        '
        'PorDiaEmpPorSupercategoriaToolStripMenuItem
        '
        Me.PorDiaEmpPorSupercategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaEmpPorSupercategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaEmpPorSupercategoriaToolStripMenuItem.Name = "PorDiaEmpPorSupercategoriaToolStripMenuItem"
        Me.PorDiaEmpPorSupercategoriaToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaEmpPorSupercategoriaToolStripMenuItem.Text = "Por &Supercategoria"
        '
        'PorDiaEmpPorCategoriaToolStripMenuItem
        '
        Me.PorDiaEmpPorCategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaEmpPorCategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaEmpPorCategoriaToolStripMenuItem.Name = "PorDiaEmpPorCategoriaToolStripMenuItem"
        Me.PorDiaEmpPorCategoriaToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaEmpPorCategoriaToolStripMenuItem.Text = "Por &Categoria"
        '
        'PorDiaEmpPorSubcategoriaToolStripMenuItem
        '
        Me.PorDiaEmpPorSubcategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaEmpPorSubcategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaEmpPorSubcategoriaToolStripMenuItem.Name = "PorDiaEmpPorSubcategoriaToolStripMenuItem"
        Me.PorDiaEmpPorSubcategoriaToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaEmpPorSubcategoriaToolStripMenuItem.Text = "Por S&ubcategoria"
        '
        'PorDiaEmpPorPluToolStripMenuItem
        '
        Me.PorDiaEmpPorPluToolStripMenuItem.Image = CType(resources.GetObject("PorDiaEmpPorPluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaEmpPorPluToolStripMenuItem.Name = "PorDiaEmpPorPluToolStripMenuItem"
        Me.PorDiaEmpPorPluToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaEmpPorPluToolStripMenuItem.Text = "Por &Plu"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(228, 6)
        '
        'PorDiaEmpEmpleadoPluToolStripMenuItem
        '
        Me.PorDiaEmpEmpleadoPluToolStripMenuItem.Image = CType(resources.GetObject("PorDiaEmpEmpleadoPluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaEmpEmpleadoPluToolStripMenuItem.Name = "PorDiaEmpEmpleadoPluToolStripMenuItem"
        Me.PorDiaEmpEmpleadoPluToolStripMenuItem.Size = New System.Drawing.Size(231, 24)
        Me.PorDiaEmpEmpleadoPluToolStripMenuItem.Text = "&Empleado-Plu"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(228, 6)
        '
        'HoraToolStripMenuItem
        '
        Me.HoraToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PorDiaHorAnaliticoToolStripMenuItem, Me.PorDiaHorAnaliticolLocalizaciónToolStripMenuItem, Me.ToolStripSeparator11, Me.PorDiaHorPorSupercategoriaToolStripMenuItem, Me.PorDiaHorPorCategoriaToolStripMenuItem, Me.PorDiaHorPorSubcategoriaToolStripMenuItem, Me.PorDiaHorPorPluToolStripMenuItem, Me.ToolStripSeparator12})
        Me.HoraToolStripMenuItem.Image = CType(resources.GetObject("HoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.HoraToolStripMenuItem.Name = "HoraToolStripMenuItem"
        Me.HoraToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.HoraToolStripMenuItem.Text = "&Hora"
        '
        'PorDiaHorAnaliticoToolStripMenuItem
        '
        Me.PorDiaHorAnaliticoToolStripMenuItem.Image = CType(resources.GetObject("PorDiaHorAnaliticoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaHorAnaliticoToolStripMenuItem.Name = "PorDiaHorAnaliticoToolStripMenuItem"
        Me.PorDiaHorAnaliticoToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.PorDiaHorAnaliticoToolStripMenuItem.Text = "&Analítico"
        '
        'PorDiaHorAnaliticolLocalizaciónToolStripMenuItem
        '
        Me.PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Image = CType(resources.GetObject("PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Name = "PorDiaHorAnaliticolLocalizaciónToolStripMenuItem"
        Me.PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Text = "Analitico &Localización"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(203, 6)
        '
        'PorDiaHorPorSupercategoriaToolStripMenuItem
        '
        Me.PorDiaHorPorSupercategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaHorPorSupercategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaHorPorSupercategoriaToolStripMenuItem.Name = "PorDiaHorPorSupercategoriaToolStripMenuItem"
        Me.PorDiaHorPorSupercategoriaToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.PorDiaHorPorSupercategoriaToolStripMenuItem.Text = "Por &Supercategoria"
        '
        'PorDiaHorPorCategoriaToolStripMenuItem
        '
        Me.PorDiaHorPorCategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaHorPorCategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaHorPorCategoriaToolStripMenuItem.Name = "PorDiaHorPorCategoriaToolStripMenuItem"
        Me.PorDiaHorPorCategoriaToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.PorDiaHorPorCategoriaToolStripMenuItem.Text = "&Por &Categoria"
        '
        'PorDiaHorPorSubcategoriaToolStripMenuItem
        '
        Me.PorDiaHorPorSubcategoriaToolStripMenuItem.Image = CType(resources.GetObject("PorDiaHorPorSubcategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaHorPorSubcategoriaToolStripMenuItem.Name = "PorDiaHorPorSubcategoriaToolStripMenuItem"
        Me.PorDiaHorPorSubcategoriaToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.PorDiaHorPorSubcategoriaToolStripMenuItem.Text = "Por S&ubcategoria"
        '
        'PorDiaHorPorPluToolStripMenuItem
        '
        Me.PorDiaHorPorPluToolStripMenuItem.Image = CType(resources.GetObject("PorDiaHorPorPluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PorDiaHorPorPluToolStripMenuItem.Name = "PorDiaHorPorPluToolStripMenuItem"
        Me.PorDiaHorPorPluToolStripMenuItem.Size = New System.Drawing.Size(206, 24)
        Me.PorDiaHorPorPluToolStripMenuItem.Text = "Por &Plu"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(203, 6)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(225, 6)
        '
        'RESUMENToolStripMenuItem
        '
        Me.RESUMENToolStripMenuItem.Name = "RESUMENToolStripMenuItem"
        Me.RESUMENToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.RESUMENToolStripMenuItem.Text = "RESUMEN"
        '
        'VentasToolStripMenuItem
        '
        Me.VentasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResumenPorSupercategoriaToolStripMenuItem, Me.ResumenPorCategoriaToolStripMenuItem, Me.ResumenPorSubcategoriaToolStripMenuItem, Me.ResumenPorPluToolStripMenuItem, Me.ToolStripSeparator13, Me.ResumenPorEmpleadoToolStripMenuItem, Me.ResumenPorHoraToolStripMenuItem, Me.ResumenPorHoraLocalizaciónToolStripMenuItem, Me.ToolStripSeparator14, Me.ResumenPorLocaliToolStripMenuItem, Me.ResumenPorTipoToolStripMenuItem, Me.ToolStripSeparator15})
        Me.VentasToolStripMenuItem.Image = CType(resources.GetObject("VentasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.VentasToolStripMenuItem.Name = "VentasToolStripMenuItem"
        Me.VentasToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.VentasToolStripMenuItem.Text = "&Ventas"
        '
        'ResumenPorSupercategoriaToolStripMenuItem
        '
        Me.ResumenPorSupercategoriaToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorSupercategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorSupercategoriaToolStripMenuItem.Name = "ResumenPorSupercategoriaToolStripMenuItem"
        Me.ResumenPorSupercategoriaToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorSupercategoriaToolStripMenuItem.Text = "Por &Supercategoria"
        '
        'ResumenPorCategoriaToolStripMenuItem
        '
        Me.ResumenPorCategoriaToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorCategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorCategoriaToolStripMenuItem.Name = "ResumenPorCategoriaToolStripMenuItem"
        Me.ResumenPorCategoriaToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorCategoriaToolStripMenuItem.Text = "&Por &Categoria"
        '
        'ResumenPorSubcategoriaToolStripMenuItem
        '
        Me.ResumenPorSubcategoriaToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorSubcategoriaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorSubcategoriaToolStripMenuItem.Name = "ResumenPorSubcategoriaToolStripMenuItem"
        Me.ResumenPorSubcategoriaToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorSubcategoriaToolStripMenuItem.Text = "Por S&ubcategoria"
        '
        'ResumenPorPluToolStripMenuItem
        '
        Me.ResumenPorPluToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorPluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorPluToolStripMenuItem.Name = "ResumenPorPluToolStripMenuItem"
        Me.ResumenPorPluToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorPluToolStripMenuItem.Text = "Por &Plu"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(205, 6)
        '
        'ResumenPorEmpleadoToolStripMenuItem
        '
        Me.ResumenPorEmpleadoToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorEmpleadoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorEmpleadoToolStripMenuItem.Name = "ResumenPorEmpleadoToolStripMenuItem"
        Me.ResumenPorEmpleadoToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorEmpleadoToolStripMenuItem.Text = "Por &Empleado"
        '
        'ResumenPorHoraToolStripMenuItem
        '
        Me.ResumenPorHoraToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorHoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorHoraToolStripMenuItem.Name = "ResumenPorHoraToolStripMenuItem"
        Me.ResumenPorHoraToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorHoraToolStripMenuItem.Text = "Por &Hora"
        '
        'ResumenPorHoraLocalizaciónToolStripMenuItem
        '
        Me.ResumenPorHoraLocalizaciónToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorHoraLocalizaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorHoraLocalizaciónToolStripMenuItem.Name = "ResumenPorHoraLocalizaciónToolStripMenuItem"
        Me.ResumenPorHoraLocalizaciónToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorHoraLocalizaciónToolStripMenuItem.Text = "Por Hora &Localización"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(205, 6)
        '
        'ResumenPorLocaliToolStripMenuItem
        '
        Me.ResumenPorLocaliToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorLocaliToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorLocaliToolStripMenuItem.Name = "ResumenPorLocaliToolStripMenuItem"
        Me.ResumenPorLocaliToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorLocaliToolStripMenuItem.Text = "Por L&ocalización"
        '
        'ResumenPorTipoToolStripMenuItem
        '
        Me.ResumenPorTipoToolStripMenuItem.Image = CType(resources.GetObject("ResumenPorTipoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResumenPorTipoToolStripMenuItem.Name = "ResumenPorTipoToolStripMenuItem"
        Me.ResumenPorTipoToolStripMenuItem.Size = New System.Drawing.Size(208, 24)
        Me.ResumenPorTipoToolStripMenuItem.Text = "Por &Tipo"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(205, 6)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(225, 6)
        '
        'ANUALToolStripMenuItem
        '
        Me.ANUALToolStripMenuItem.Name = "ANUALToolStripMenuItem"
        Me.ANUALToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.ANUALToolStripMenuItem.Text = "ANUAL"
        '
        'VentasToolStripMenuItem1
        '
        Me.VentasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnualVentasNetasToolStripMenuItem, Me.AnualVentasIvaToolStripMenuItem, Me.AnualVentasNetasconIvaToolStripMenuItem, Me.PropinasToolStripMenuItem, Me.PromedioToolStripMenuItem, Me.ToolStripSeparator16, Me.AnualVentasCuentasToolStripMenuItem, Me.AnualVentasNotasToolStripMenuItem, Me.AnualVentasClientesToolStripMenuItem, Me.ToolStripSeparator17})
        Me.VentasToolStripMenuItem1.Image = CType(resources.GetObject("VentasToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.VentasToolStripMenuItem1.Name = "VentasToolStripMenuItem1"
        Me.VentasToolStripMenuItem1.Size = New System.Drawing.Size(228, 24)
        Me.VentasToolStripMenuItem1.Text = "Ve&ntas"
        '
        'AnualVentasNetasToolStripMenuItem
        '
        Me.AnualVentasNetasToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasNetasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasNetasToolStripMenuItem.Name = "AnualVentasNetasToolStripMenuItem"
        Me.AnualVentasNetasToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AnualVentasNetasToolStripMenuItem.Text = "&Netas"
        '
        'AnualVentasIvaToolStripMenuItem
        '
        Me.AnualVentasIvaToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasIvaToolStripMenuItem.Name = "AnualVentasIvaToolStripMenuItem"
        Me.AnualVentasIvaToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AnualVentasIvaToolStripMenuItem.Text = "&Iva"
        '
        'AnualVentasNetasconIvaToolStripMenuItem
        '
        Me.AnualVentasNetasconIvaToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasNetasconIvaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasNetasconIvaToolStripMenuItem.Name = "AnualVentasNetasconIvaToolStripMenuItem"
        Me.AnualVentasNetasconIvaToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AnualVentasNetasconIvaToolStripMenuItem.Text = "&Netas &con Iva"
        '
        'PropinasToolStripMenuItem
        '
        Me.PropinasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnualVentasPropinasPorImporteToolStripMenuItem, Me.AnualVentasPropinasPorPorcentajeToolStripMenuItem})
        Me.PropinasToolStripMenuItem.Image = CType(resources.GetObject("PropinasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PropinasToolStripMenuItem.Name = "PropinasToolStripMenuItem"
        Me.PropinasToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.PropinasToolStripMenuItem.Text = "&Propinas"
        '
        'AnualVentasPropinasPorImporteToolStripMenuItem
        '
        Me.AnualVentasPropinasPorImporteToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasPropinasPorImporteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasPropinasPorImporteToolStripMenuItem.Name = "AnualVentasPropinasPorImporteToolStripMenuItem"
        Me.AnualVentasPropinasPorImporteToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualVentasPropinasPorImporteToolStripMenuItem.Text = "Por &Importe"
        '
        'AnualVentasPropinasPorPorcentajeToolStripMenuItem
        '
        Me.AnualVentasPropinasPorPorcentajeToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasPropinasPorPorcentajeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasPropinasPorPorcentajeToolStripMenuItem.Name = "AnualVentasPropinasPorPorcentajeToolStripMenuItem"
        Me.AnualVentasPropinasPorPorcentajeToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualVentasPropinasPorPorcentajeToolStripMenuItem.Text = "Por &Porcentaje"
        '
        'PromedioToolStripMenuItem
        '
        Me.PromedioToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnualPromedioPorCuentaToolStripMenuItem, Me.AnualPromedioPorNotaToolStripMenuItem, Me.AnualPromedioPorClienteToolStripMenuItem})
        Me.PromedioToolStripMenuItem.Image = CType(resources.GetObject("PromedioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PromedioToolStripMenuItem.Name = "PromedioToolStripMenuItem"
        Me.PromedioToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.PromedioToolStripMenuItem.Text = "Promedio"
        '
        'AnualPromedioPorCuentaToolStripMenuItem
        '
        Me.AnualPromedioPorCuentaToolStripMenuItem.Image = CType(resources.GetObject("AnualPromedioPorCuentaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualPromedioPorCuentaToolStripMenuItem.Name = "AnualPromedioPorCuentaToolStripMenuItem"
        Me.AnualPromedioPorCuentaToolStripMenuItem.Size = New System.Drawing.Size(146, 24)
        Me.AnualPromedioPorCuentaToolStripMenuItem.Text = "Por &Cuenta"
        '
        'AnualPromedioPorNotaToolStripMenuItem
        '
        Me.AnualPromedioPorNotaToolStripMenuItem.Image = CType(resources.GetObject("AnualPromedioPorNotaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualPromedioPorNotaToolStripMenuItem.Name = "AnualPromedioPorNotaToolStripMenuItem"
        Me.AnualPromedioPorNotaToolStripMenuItem.Size = New System.Drawing.Size(146, 24)
        Me.AnualPromedioPorNotaToolStripMenuItem.Text = "Por &Nota"
        '
        'AnualPromedioPorClienteToolStripMenuItem
        '
        Me.AnualPromedioPorClienteToolStripMenuItem.Image = CType(resources.GetObject("AnualPromedioPorClienteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualPromedioPorClienteToolStripMenuItem.Name = "AnualPromedioPorClienteToolStripMenuItem"
        Me.AnualPromedioPorClienteToolStripMenuItem.Size = New System.Drawing.Size(146, 24)
        Me.AnualPromedioPorClienteToolStripMenuItem.Text = "Por C&liente"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(158, 6)
        '
        'AnualVentasCuentasToolStripMenuItem
        '
        Me.AnualVentasCuentasToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasCuentasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasCuentasToolStripMenuItem.Name = "AnualVentasCuentasToolStripMenuItem"
        Me.AnualVentasCuentasToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AnualVentasCuentasToolStripMenuItem.Text = "&Cuentas"
        '
        'AnualVentasNotasToolStripMenuItem
        '
        Me.AnualVentasNotasToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasNotasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasNotasToolStripMenuItem.Name = "AnualVentasNotasToolStripMenuItem"
        Me.AnualVentasNotasToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AnualVentasNotasToolStripMenuItem.Text = "&Notas"
        '
        'AnualVentasClientesToolStripMenuItem
        '
        Me.AnualVentasClientesToolStripMenuItem.Image = CType(resources.GetObject("AnualVentasClientesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualVentasClientesToolStripMenuItem.Name = "AnualVentasClientesToolStripMenuItem"
        Me.AnualVentasClientesToolStripMenuItem.Size = New System.Drawing.Size(161, 24)
        Me.AnualVentasClientesToolStripMenuItem.Text = "C&lientes"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(158, 6)
        '
        'CancelacionesToolStripMenuItem
        '
        Me.CancelacionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnualCancPorImporteToolStripMenuItem, Me.AnualCancPoePluToolStripMenuItem, Me.AnualCancPorNúmeroToolStripMenuItem, Me.AnualCancPorPromedioToolStripMenuItem, Me.AnualCancPorPorcentajeToolStripMenuItem})
        Me.CancelacionesToolStripMenuItem.Image = CType(resources.GetObject("CancelacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancelacionesToolStripMenuItem.Name = "CancelacionesToolStripMenuItem"
        Me.CancelacionesToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.CancelacionesToolStripMenuItem.Text = "&Cancelaciones"
        '
        'AnualCancPorImporteToolStripMenuItem
        '
        Me.AnualCancPorImporteToolStripMenuItem.Image = CType(resources.GetObject("AnualCancPorImporteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualCancPorImporteToolStripMenuItem.Name = "AnualCancPorImporteToolStripMenuItem"
        Me.AnualCancPorImporteToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualCancPorImporteToolStripMenuItem.Text = "Por &Importe"
        '
        'AnualCancPoePluToolStripMenuItem
        '
        Me.AnualCancPoePluToolStripMenuItem.Image = CType(resources.GetObject("AnualCancPoePluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualCancPoePluToolStripMenuItem.Name = "AnualCancPoePluToolStripMenuItem"
        Me.AnualCancPoePluToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualCancPoePluToolStripMenuItem.Text = "Por &Plu"
        '
        'AnualCancPorNúmeroToolStripMenuItem
        '
        Me.AnualCancPorNúmeroToolStripMenuItem.Image = CType(resources.GetObject("AnualCancPorNúmeroToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualCancPorNúmeroToolStripMenuItem.Name = "AnualCancPorNúmeroToolStripMenuItem"
        Me.AnualCancPorNúmeroToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualCancPorNúmeroToolStripMenuItem.Text = "Por &Número"
        '
        'AnualCancPorPromedioToolStripMenuItem
        '
        Me.AnualCancPorPromedioToolStripMenuItem.Image = CType(resources.GetObject("AnualCancPorPromedioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualCancPorPromedioToolStripMenuItem.Name = "AnualCancPorPromedioToolStripMenuItem"
        Me.AnualCancPorPromedioToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualCancPorPromedioToolStripMenuItem.Text = "Por P&romedio"
        '
        'AnualCancPorPorcentajeToolStripMenuItem
        '
        Me.AnualCancPorPorcentajeToolStripMenuItem.Image = CType(resources.GetObject("AnualCancPorPorcentajeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualCancPorPorcentajeToolStripMenuItem.Name = "AnualCancPorPorcentajeToolStripMenuItem"
        Me.AnualCancPorPorcentajeToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualCancPorPorcentajeToolStripMenuItem.Text = "Por P&orcentaje"
        '
        'CortesiasYdescuentosToolStripMenuItem
        '
        Me.CortesiasYdescuentosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnualCortPorImporteToolStripMenuItem, Me.ANualCortPorNúmeroToolStripMenuItem, Me.AnualCortPorPorcentajeToolStripMenuItem})
        Me.CortesiasYdescuentosToolStripMenuItem.Image = CType(resources.GetObject("CortesiasYdescuentosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CortesiasYdescuentosToolStripMenuItem.Name = "CortesiasYdescuentosToolStripMenuItem"
        Me.CortesiasYdescuentosToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.CortesiasYdescuentosToolStripMenuItem.Text = "&Cortesias y &Descuentos"
        '
        'AnualCortPorImporteToolStripMenuItem
        '
        Me.AnualCortPorImporteToolStripMenuItem.Image = CType(resources.GetObject("AnualCortPorImporteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualCortPorImporteToolStripMenuItem.Name = "AnualCortPorImporteToolStripMenuItem"
        Me.AnualCortPorImporteToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualCortPorImporteToolStripMenuItem.Text = "Por &Importe"
        '
        'ANualCortPorNúmeroToolStripMenuItem
        '
        Me.ANualCortPorNúmeroToolStripMenuItem.Image = CType(resources.GetObject("ANualCortPorNúmeroToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ANualCortPorNúmeroToolStripMenuItem.Name = "ANualCortPorNúmeroToolStripMenuItem"
        Me.ANualCortPorNúmeroToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.ANualCortPorNúmeroToolStripMenuItem.Text = "Por &Número"
        '
        'AnualCortPorPorcentajeToolStripMenuItem
        '
        Me.AnualCortPorPorcentajeToolStripMenuItem.Image = CType(resources.GetObject("AnualCortPorPorcentajeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualCortPorPorcentajeToolStripMenuItem.Name = "AnualCortPorPorcentajeToolStripMenuItem"
        Me.AnualCortPorPorcentajeToolStripMenuItem.Size = New System.Drawing.Size(165, 24)
        Me.AnualCortPorPorcentajeToolStripMenuItem.Text = "Por &Porcentaje"
        '
        'PlusToolStripMenuItem
        '
        Me.PlusToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AnualPlusPlusVendidosToolStripMenuItem, Me.AnualPlusPlusDiferentesToolStripMenuItem, Me.AnualPlusPlusRotaciónMenúToolStripMenuItem})
        Me.PlusToolStripMenuItem.Image = CType(resources.GetObject("PlusToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PlusToolStripMenuItem.Name = "PlusToolStripMenuItem"
        Me.PlusToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.PlusToolStripMenuItem.Text = "P&lus"
        '
        'AnualPlusPlusVendidosToolStripMenuItem
        '
        Me.AnualPlusPlusVendidosToolStripMenuItem.Image = CType(resources.GetObject("AnualPlusPlusVendidosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualPlusPlusVendidosToolStripMenuItem.Name = "AnualPlusPlusVendidosToolStripMenuItem"
        Me.AnualPlusPlusVendidosToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.AnualPlusPlusVendidosToolStripMenuItem.Text = "Plus &Vendidos"
        '
        'AnualPlusPlusDiferentesToolStripMenuItem
        '
        Me.AnualPlusPlusDiferentesToolStripMenuItem.Image = CType(resources.GetObject("AnualPlusPlusDiferentesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualPlusPlusDiferentesToolStripMenuItem.Name = "AnualPlusPlusDiferentesToolStripMenuItem"
        Me.AnualPlusPlusDiferentesToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.AnualPlusPlusDiferentesToolStripMenuItem.Text = "Plus &Diferentes"
        '
        'AnualPlusPlusRotaciónMenúToolStripMenuItem
        '
        Me.AnualPlusPlusRotaciónMenúToolStripMenuItem.Image = CType(resources.GetObject("AnualPlusPlusRotaciónMenúToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnualPlusPlusRotaciónMenúToolStripMenuItem.Name = "AnualPlusPlusRotaciónMenúToolStripMenuItem"
        Me.AnualPlusPlusRotaciónMenúToolStripMenuItem.Size = New System.Drawing.Size(199, 24)
        Me.AnualPlusPlusRotaciónMenúToolStripMenuItem.Text = "Plus &Rotación menú"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(225, 6)
        '
        'ANUALCONCENTRADOToolStripMenuItem
        '
        Me.ANUALCONCENTRADOToolStripMenuItem.Name = "ANUALCONCENTRADOToolStripMenuItem"
        Me.ANUALCONCENTRADOToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.ANUALCONCENTRADOToolStripMenuItem.Text = "ANUAL CONCENTRADO"
        '
        'VentasToolStripMenuItem2
        '
        Me.VentasToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConcVentasAnalAnalíticoToolStripMenuItem, Me.ConcVebtasAnalPorHoraToolStripMenuItem, Me.ConcVentasAnalPorPluToolStripMenuItem})
        Me.VentasToolStripMenuItem2.Image = CType(resources.GetObject("VentasToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.VentasToolStripMenuItem2.Name = "VentasToolStripMenuItem2"
        Me.VentasToolStripMenuItem2.Size = New System.Drawing.Size(228, 24)
        Me.VentasToolStripMenuItem2.Text = "Vent&as"
        '
        'ConcVentasAnalAnalíticoToolStripMenuItem
        '
        Me.ConcVentasAnalAnalíticoToolStripMenuItem.Image = CType(resources.GetObject("ConcVentasAnalAnalíticoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcVentasAnalAnalíticoToolStripMenuItem.Name = "ConcVentasAnalAnalíticoToolStripMenuItem"
        Me.ConcVentasAnalAnalíticoToolStripMenuItem.Size = New System.Drawing.Size(132, 24)
        Me.ConcVentasAnalAnalíticoToolStripMenuItem.Text = "Analítico"
        '
        'ConcVebtasAnalPorHoraToolStripMenuItem
        '
        Me.ConcVebtasAnalPorHoraToolStripMenuItem.Image = CType(resources.GetObject("ConcVebtasAnalPorHoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcVebtasAnalPorHoraToolStripMenuItem.Name = "ConcVebtasAnalPorHoraToolStripMenuItem"
        Me.ConcVebtasAnalPorHoraToolStripMenuItem.Size = New System.Drawing.Size(132, 24)
        Me.ConcVebtasAnalPorHoraToolStripMenuItem.Text = "Por &Hora"
        '
        'ConcVentasAnalPorPluToolStripMenuItem
        '
        Me.ConcVentasAnalPorPluToolStripMenuItem.Image = CType(resources.GetObject("ConcVentasAnalPorPluToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcVentasAnalPorPluToolStripMenuItem.Name = "ConcVentasAnalPorPluToolStripMenuItem"
        Me.ConcVentasAnalPorPluToolStripMenuItem.Size = New System.Drawing.Size(132, 24)
        Me.ConcVentasAnalPorPluToolStripMenuItem.Text = "Por &Plu"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(225, 6)
        '
        'InformeDeVentasToolStripMenuItem
        '
        Me.InformeDeVentasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConcInfEnUnidadesToolStripMenuItem, Me.ConcInfEnImporteToolStripMenuItem})
        Me.InformeDeVentasToolStripMenuItem.Image = CType(resources.GetObject("InformeDeVentasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InformeDeVentasToolStripMenuItem.Name = "InformeDeVentasToolStripMenuItem"
        Me.InformeDeVentasToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.InformeDeVentasToolStripMenuItem.Text = "&Informe de Ventas"
        '
        'ConcInfEnUnidadesToolStripMenuItem
        '
        Me.ConcInfEnUnidadesToolStripMenuItem.Image = CType(resources.GetObject("ConcInfEnUnidadesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcInfEnUnidadesToolStripMenuItem.Name = "ConcInfEnUnidadesToolStripMenuItem"
        Me.ConcInfEnUnidadesToolStripMenuItem.Size = New System.Drawing.Size(154, 24)
        Me.ConcInfEnUnidadesToolStripMenuItem.Text = "En &Unidades"
        '
        'ConcInfEnImporteToolStripMenuItem
        '
        Me.ConcInfEnImporteToolStripMenuItem.Image = CType(resources.GetObject("ConcInfEnImporteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcInfEnImporteToolStripMenuItem.Name = "ConcInfEnImporteToolStripMenuItem"
        Me.ConcInfEnImporteToolStripMenuItem.Size = New System.Drawing.Size(154, 24)
        Me.ConcInfEnImporteToolStripMenuItem.Text = "En &Importe"
        '
        'ReportesPersoanlizadosToolStripMenuItem
        '
        Me.ReportesPersoanlizadosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConcRepDiarioToolStripMenuItem, Me.ConcRepAnualToolStripMenuItem, Me.ConcRepComparativoAnuaToolStripMenuItem})
        Me.ReportesPersoanlizadosToolStripMenuItem.Image = CType(resources.GetObject("ReportesPersoanlizadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportesPersoanlizadosToolStripMenuItem.Name = "ReportesPersoanlizadosToolStripMenuItem"
        Me.ReportesPersoanlizadosToolStripMenuItem.Size = New System.Drawing.Size(228, 24)
        Me.ReportesPersoanlizadosToolStripMenuItem.Text = "&Reportes personalizados"
        '
        'ConcRepDiarioToolStripMenuItem
        '
        Me.ConcRepDiarioToolStripMenuItem.Image = CType(resources.GetObject("ConcRepDiarioToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcRepDiarioToolStripMenuItem.Name = "ConcRepDiarioToolStripMenuItem"
        Me.ConcRepDiarioToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.ConcRepDiarioToolStripMenuItem.Text = "&Diario"
        '
        'ConcRepAnualToolStripMenuItem
        '
        Me.ConcRepAnualToolStripMenuItem.Image = CType(resources.GetObject("ConcRepAnualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcRepAnualToolStripMenuItem.Name = "ConcRepAnualToolStripMenuItem"
        Me.ConcRepAnualToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.ConcRepAnualToolStripMenuItem.Text = "&Anual"
        '
        'ConcRepComparativoAnuaToolStripMenuItem
        '
        Me.ConcRepComparativoAnuaToolStripMenuItem.Image = CType(resources.GetObject("ConcRepComparativoAnuaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConcRepComparativoAnuaToolStripMenuItem.Name = "ConcRepComparativoAnuaToolStripMenuItem"
        Me.ConcRepComparativoAnuaToolStripMenuItem.Size = New System.Drawing.Size(194, 24)
        Me.ConcRepComparativoAnuaToolStripMenuItem.Text = "&Comparativo anual"
        '
        'MantenimientoToolStripMenuItem
        '
        Me.MantenimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ParámetrosToolStripMenuItem, Me.ToolStripMenuItem14, Me.PersonalizarAnualConcentradoToolStripMenuItem, Me.InformeDeVentasToolStripMenuItem1, Me.CrearreportePersonalizadoToolStripMenuItem, Me.ToolStripSeparator18, Me.CierreAnualToolStripMenuItem, Me.ToolStripSeparator9, Me.AcumularDíasAnterioresToolStripMenuItem, Me.BorrarDíasAnterioresToolStripMenuItem, Me.ToolStripSeparator19, Me.ConsultarSeguridadToolStripMenuItem, Me.BorrarSeguridadToolStripMenuItem, Me.ToolStripMenuItem16, Me.PromotoresDeVentaToolStripMenuItem, Me.EnsajeToolStripMenuItem, Me.AltaDeServidorSmtpEmisorYMToolStripMenuItem, Me.ToolStripSeparator20})
        Me.MantenimientoToolStripMenuItem.Image = CType(resources.GetObject("MantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MantenimientoToolStripMenuItem.Name = "MantenimientoToolStripMenuItem"
        Me.MantenimientoToolStripMenuItem.Size = New System.Drawing.Size(131, 23)
        Me.MantenimientoToolStripMenuItem.Text = "&Mantenimiento"
        '
        'ParámetrosToolStripMenuItem
        '
        Me.ParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParámetrosToolStripMenuItem.Name = "ParámetrosToolStripMenuItem"
        Me.ParámetrosToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.ParámetrosToolStripMenuItem.Text = "Parámetros"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(319, 6)
        '
        'PersonalizarAnualConcentradoToolStripMenuItem
        '
        Me.PersonalizarAnualConcentradoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReporteAnualanalíticoConcentradoToolStripMenuItem, Me.ReporteAnualPorhoraPersonalizadoToolStripMenuItem})
        Me.PersonalizarAnualConcentradoToolStripMenuItem.Image = CType(resources.GetObject("PersonalizarAnualConcentradoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PersonalizarAnualConcentradoToolStripMenuItem.Name = "PersonalizarAnualConcentradoToolStripMenuItem"
        Me.PersonalizarAnualConcentradoToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.PersonalizarAnualConcentradoToolStripMenuItem.Text = "&Personalizar anual concentrado"
        '
        'ReporteAnualanalíticoConcentradoToolStripMenuItem
        '
        Me.ReporteAnualanalíticoConcentradoToolStripMenuItem.Image = CType(resources.GetObject("ReporteAnualanalíticoConcentradoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReporteAnualanalíticoConcentradoToolStripMenuItem.Name = "ReporteAnualanalíticoConcentradoToolStripMenuItem"
        Me.ReporteAnualanalíticoConcentradoToolStripMenuItem.Size = New System.Drawing.Size(300, 24)
        Me.ReporteAnualanalíticoConcentradoToolStripMenuItem.Text = "Reporte anual &analítico concentrado"
        '
        'ReporteAnualPorhoraPersonalizadoToolStripMenuItem
        '
        Me.ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Image = CType(resources.GetObject("ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Name = "ReporteAnualPorhoraPersonalizadoToolStripMenuItem"
        Me.ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Size = New System.Drawing.Size(300, 24)
        Me.ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Text = "Reporte anual por &hora concentrado"
        '
        'InformeDeVentasToolStripMenuItem1
        '
        Me.InformeDeVentasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaDeSalonesToolStripMenuItem, Me.AltaDeGruposToolStripMenuItem, Me.CrearReporteDeVentasPersonalizadoToolStripMenuItem})
        Me.InformeDeVentasToolStripMenuItem1.Image = CType(resources.GetObject("InformeDeVentasToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.InformeDeVentasToolStripMenuItem1.Name = "InformeDeVentasToolStripMenuItem1"
        Me.InformeDeVentasToolStripMenuItem1.Size = New System.Drawing.Size(322, 24)
        Me.InformeDeVentasToolStripMenuItem1.Text = "&Informe de ventas"
        '
        'AltaDeSalonesToolStripMenuItem
        '
        Me.AltaDeSalonesToolStripMenuItem.Image = CType(resources.GetObject("AltaDeSalonesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeSalonesToolStripMenuItem.Name = "AltaDeSalonesToolStripMenuItem"
        Me.AltaDeSalonesToolStripMenuItem.Size = New System.Drawing.Size(311, 24)
        Me.AltaDeSalonesToolStripMenuItem.Text = "Alta de &Salones"
        '
        'AltaDeGruposToolStripMenuItem
        '
        Me.AltaDeGruposToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GruposToolStripMenuItem, Me.AsignarPlusAGruposToolStripMenuItem})
        Me.AltaDeGruposToolStripMenuItem.Image = CType(resources.GetObject("AltaDeGruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeGruposToolStripMenuItem.Name = "AltaDeGruposToolStripMenuItem"
        Me.AltaDeGruposToolStripMenuItem.Size = New System.Drawing.Size(311, 24)
        Me.AltaDeGruposToolStripMenuItem.Text = "Alta de &Grupos"
        '
        'GruposToolStripMenuItem
        '
        Me.GruposToolStripMenuItem.Image = CType(resources.GetObject("GruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GruposToolStripMenuItem.Name = "GruposToolStripMenuItem"
        Me.GruposToolStripMenuItem.Size = New System.Drawing.Size(211, 24)
        Me.GruposToolStripMenuItem.Text = "&Grupos"
        '
        'AsignarPlusAGruposToolStripMenuItem
        '
        Me.AsignarPlusAGruposToolStripMenuItem.Image = CType(resources.GetObject("AsignarPlusAGruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AsignarPlusAGruposToolStripMenuItem.Name = "AsignarPlusAGruposToolStripMenuItem"
        Me.AsignarPlusAGruposToolStripMenuItem.Size = New System.Drawing.Size(211, 24)
        Me.AsignarPlusAGruposToolStripMenuItem.Text = "&Asignar plus a grupos"
        '
        'CrearReporteDeVentasPersonalizadoToolStripMenuItem
        '
        Me.CrearReporteDeVentasPersonalizadoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EnUnidadesToolStripMenuItem1, Me.EnImporteToolStripMenuItem1})
        Me.CrearReporteDeVentasPersonalizadoToolStripMenuItem.Image = CType(resources.GetObject("CrearReporteDeVentasPersonalizadoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CrearReporteDeVentasPersonalizadoToolStripMenuItem.Name = "CrearReporteDeVentasPersonalizadoToolStripMenuItem"
        Me.CrearReporteDeVentasPersonalizadoToolStripMenuItem.Size = New System.Drawing.Size(311, 24)
        Me.CrearReporteDeVentasPersonalizadoToolStripMenuItem.Text = "&Crear reporte de ventas personalizado"
        '
        'EnUnidadesToolStripMenuItem1
        '
        Me.EnUnidadesToolStripMenuItem1.Image = CType(resources.GetObject("EnUnidadesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.EnUnidadesToolStripMenuItem1.Name = "EnUnidadesToolStripMenuItem1"
        Me.EnUnidadesToolStripMenuItem1.Size = New System.Drawing.Size(154, 24)
        Me.EnUnidadesToolStripMenuItem1.Text = "En &Unidades"
        '
        'EnImporteToolStripMenuItem1
        '
        Me.EnImporteToolStripMenuItem1.Image = CType(resources.GetObject("EnImporteToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.EnImporteToolStripMenuItem1.Name = "EnImporteToolStripMenuItem1"
        Me.EnImporteToolStripMenuItem1.Size = New System.Drawing.Size(154, 24)
        Me.EnImporteToolStripMenuItem1.Text = "En &Importe"
        '
        'CrearreportePersonalizadoToolStripMenuItem
        '
        Me.CrearreportePersonalizadoToolStripMenuItem.Image = CType(resources.GetObject("CrearreportePersonalizadoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CrearreportePersonalizadoToolStripMenuItem.Name = "CrearreportePersonalizadoToolStripMenuItem"
        Me.CrearreportePersonalizadoToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.CrearreportePersonalizadoToolStripMenuItem.Text = "Crear &reporte personalizado"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(319, 6)
        '
        'CierreAnualToolStripMenuItem
        '
        Me.CierreAnualToolStripMenuItem.Image = CType(resources.GetObject("CierreAnualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CierreAnualToolStripMenuItem.Name = "CierreAnualToolStripMenuItem"
        Me.CierreAnualToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.CierreAnualToolStripMenuItem.Text = "&Cierre anual"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(319, 6)
        '
        'AcumularDíasAnterioresToolStripMenuItem
        '
        Me.AcumularDíasAnterioresToolStripMenuItem.Image = CType(resources.GetObject("AcumularDíasAnterioresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AcumularDíasAnterioresToolStripMenuItem.Name = "AcumularDíasAnterioresToolStripMenuItem"
        Me.AcumularDíasAnterioresToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.AcumularDíasAnterioresToolStripMenuItem.Text = "Acumular días anteriores"
        '
        'BorrarDíasAnterioresToolStripMenuItem
        '
        Me.BorrarDíasAnterioresToolStripMenuItem.Image = CType(resources.GetObject("BorrarDíasAnterioresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarDíasAnterioresToolStripMenuItem.Name = "BorrarDíasAnterioresToolStripMenuItem"
        Me.BorrarDíasAnterioresToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.BorrarDíasAnterioresToolStripMenuItem.Text = "&Borrar días anteriores"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(319, 6)
        '
        'ConsultarSeguridadToolStripMenuItem
        '
        Me.ConsultarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("ConsultarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarSeguridadToolStripMenuItem.Name = "ConsultarSeguridadToolStripMenuItem"
        Me.ConsultarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.ConsultarSeguridadToolStripMenuItem.Text = "&Consultar seguridad"
        '
        'BorrarSeguridadToolStripMenuItem
        '
        Me.BorrarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("BorrarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarSeguridadToolStripMenuItem.Name = "BorrarSeguridadToolStripMenuItem"
        Me.BorrarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.BorrarSeguridadToolStripMenuItem.Text = "Borrar &seguridad"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(319, 6)
        '
        'PromotoresDeVentaToolStripMenuItem
        '
        Me.PromotoresDeVentaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALtaDePromotoresToolStripMenuItem, Me.ToolStripSeparator21, Me.ReporteDetalleToolStripMenuItem, Me.ReporteResúmenToolStripMenuItem, Me.ReporteAnualToolStripMenuItem, Me.ToolStripSeparator22})
        Me.PromotoresDeVentaToolStripMenuItem.Image = CType(resources.GetObject("PromotoresDeVentaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PromotoresDeVentaToolStripMenuItem.Name = "PromotoresDeVentaToolStripMenuItem"
        Me.PromotoresDeVentaToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.PromotoresDeVentaToolStripMenuItem.Text = "&Promotores de venta"
        '
        'ALtaDePromotoresToolStripMenuItem
        '
        Me.ALtaDePromotoresToolStripMenuItem.Image = CType(resources.GetObject("ALtaDePromotoresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ALtaDePromotoresToolStripMenuItem.Name = "ALtaDePromotoresToolStripMenuItem"
        Me.ALtaDePromotoresToolStripMenuItem.Size = New System.Drawing.Size(197, 24)
        Me.ALtaDePromotoresToolStripMenuItem.Text = "Alta de &Promotores"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(194, 6)
        '
        'ReporteDetalleToolStripMenuItem
        '
        Me.ReporteDetalleToolStripMenuItem.Image = CType(resources.GetObject("ReporteDetalleToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReporteDetalleToolStripMenuItem.Name = "ReporteDetalleToolStripMenuItem"
        Me.ReporteDetalleToolStripMenuItem.Size = New System.Drawing.Size(197, 24)
        Me.ReporteDetalleToolStripMenuItem.Text = "Reporte &Detalle"
        '
        'ReporteResúmenToolStripMenuItem
        '
        Me.ReporteResúmenToolStripMenuItem.Image = CType(resources.GetObject("ReporteResúmenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReporteResúmenToolStripMenuItem.Name = "ReporteResúmenToolStripMenuItem"
        Me.ReporteResúmenToolStripMenuItem.Size = New System.Drawing.Size(197, 24)
        Me.ReporteResúmenToolStripMenuItem.Text = "Reporte &Resúmen"
        '
        'ReporteAnualToolStripMenuItem
        '
        Me.ReporteAnualToolStripMenuItem.Image = CType(resources.GetObject("ReporteAnualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReporteAnualToolStripMenuItem.Name = "ReporteAnualToolStripMenuItem"
        Me.ReporteAnualToolStripMenuItem.Size = New System.Drawing.Size(197, 24)
        Me.ReporteAnualToolStripMenuItem.Text = "Reporte &Anual"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(194, 6)
        '
        'EnsajeToolStripMenuItem
        '
        Me.EnsajeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaToolStripMenuItem, Me.ReporteToolStripMenuItem})
        Me.EnsajeToolStripMenuItem.Image = CType(resources.GetObject("EnsajeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EnsajeToolStripMenuItem.Name = "EnsajeToolStripMenuItem"
        Me.EnsajeToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.EnsajeToolStripMenuItem.Text = "Alta &motivos de cancelación"
        '
        'AltaToolStripMenuItem
        '
        Me.AltaToolStripMenuItem.Image = CType(resources.GetObject("AltaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaToolStripMenuItem.Name = "AltaToolStripMenuItem"
        Me.AltaToolStripMenuItem.Size = New System.Drawing.Size(126, 24)
        Me.AltaToolStripMenuItem.Text = "&Alta"
        '
        'ReporteToolStripMenuItem
        '
        Me.ReporteToolStripMenuItem.Image = CType(resources.GetObject("ReporteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReporteToolStripMenuItem.Name = "ReporteToolStripMenuItem"
        Me.ReporteToolStripMenuItem.Size = New System.Drawing.Size(126, 24)
        Me.ReporteToolStripMenuItem.Text = "&Reporte"
        '
        'AltaDeServidorSmtpEmisorYMToolStripMenuItem
        '
        Me.AltaDeServidorSmtpEmisorYMToolStripMenuItem.Image = CType(resources.GetObject("AltaDeServidorSmtpEmisorYMToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDeServidorSmtpEmisorYMToolStripMenuItem.Name = "AltaDeServidorSmtpEmisorYMToolStripMenuItem"
        Me.AltaDeServidorSmtpEmisorYMToolStripMenuItem.Size = New System.Drawing.Size(322, 24)
        Me.AltaDeServidorSmtpEmisorYMToolStripMenuItem.Text = "&Alta de servidor smtp, emisor y mensaje"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(319, 6)
        '
        'AcercaDeToolStripMenuItem
        '
        Me.AcercaDeToolStripMenuItem.Image = CType(resources.GetObject("AcercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        Me.AcercaDeToolStripMenuItem.Size = New System.Drawing.Size(158, 23)
        Me.AcercaDeToolStripMenuItem.Text = "A&cerca De               "
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModificarParametrosToolStripMenuItem1, Me.ManualesToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Image = CType(resources.GetObject("OpcionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(125, 23)
        Me.OpcionesToolStripMenuItem.Text = "Acceso &directo"
        '
        'ModificarParametrosToolStripMenuItem1
        '
        Me.ModificarParametrosToolStripMenuItem1.Image = CType(resources.GetObject("ModificarParametrosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ModificarParametrosToolStripMenuItem1.Name = "ModificarParametrosToolStripMenuItem1"
        Me.ModificarParametrosToolStripMenuItem1.Size = New System.Drawing.Size(209, 24)
        Me.ModificarParametrosToolStripMenuItem1.Text = "Modificar &Parámetros"
        '
        'ManualesToolStripMenuItem
        '
        Me.ManualesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualDelusuarioToolStripMenuItem1, Me.ManualDeactualizacionesToolStripMenuItem})
        Me.ManualesToolStripMenuItem.Image = CType(resources.GetObject("ManualesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualesToolStripMenuItem.Name = "ManualesToolStripMenuItem"
        Me.ManualesToolStripMenuItem.Size = New System.Drawing.Size(209, 24)
        Me.ManualesToolStripMenuItem.Text = "&Manuales"
        '
        'ManualDelusuarioToolStripMenuItem1
        '
        Me.ManualDelusuarioToolStripMenuItem1.Image = CType(resources.GetObject("ManualDelusuarioToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ManualDelusuarioToolStripMenuItem1.Name = "ManualDelusuarioToolStripMenuItem1"
        Me.ManualDelusuarioToolStripMenuItem1.Size = New System.Drawing.Size(237, 24)
        Me.ManualDelusuarioToolStripMenuItem1.Text = "Manual del &usuario"
        '
        'ManualDeactualizacionesToolStripMenuItem
        '
        Me.ManualDeactualizacionesToolStripMenuItem.Image = CType(resources.GetObject("ManualDeactualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeactualizacionesToolStripMenuItem.Name = "ManualDeactualizacionesToolStripMenuItem"
        Me.ManualDeactualizacionesToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeactualizacionesToolStripMenuItem.Text = "Manual de &actualizaciones"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label2.ImageList = Me.imlToolBar
        Me.Label2.Location = New System.Drawing.Point(18, 177)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(322, 48)
        Me.Label2.TabIndex = 146
        Me.Label2.Text = "ANALISIS DE VENTAS"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'picLogoM
        '
        Me.picLogoM.BackColor = System.Drawing.Color.Transparent
        Me.picLogoM.BackgroundImage = CType(resources.GetObject("picLogoM.BackgroundImage"), System.Drawing.Image)
        Me.picLogoM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogoM.Location = New System.Drawing.Point(69, 238)
        Me.picLogoM.Name = "picLogoM"
        Me.picLogoM.Size = New System.Drawing.Size(204, 85)
        Me.picLogoM.TabIndex = 147
        Me.picLogoM.TabStop = False
        '
        'frmAnv_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 596)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.picLogoM)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.PBar1)
        Me.Controls.Add(Me.lblMsgBD)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.lblMsgIde)
        Me.Controls.Add(Me.sbaPrincipal)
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
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
