' Holds the state of the main menu form: the Windows Forms controls (pictures, labels, two timers,
' a progress bar, a status bar with seven panels, an old-style main menu and a menu strip with
' many report entries and separators), plus a large set of class-level fields. The fields are SQL
' connections, commands, adapters, data sets, readers, views, working strings, counters, flags and
' helper objects. Any method of the partial class can read and overwrite these fields, and a value
' left by one handler is still there for the next one. Option Strict Off allows implicit narrowing
' and late binding on the Object fields, and Option Explicit On still requires every variable to
' be declared.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Management

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, handlers written with a Handles clause elsewhere in the
    ''' partial class attach when the field is assigned. Assigning a new control to a field moves
    ''' its handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Timer1 and Timer2 are Windows Forms timers, so their Tick events run on the UI thread and
    ''' can update these controls directly, and they fire only while Enabled is True.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' MainMenu1 and MenuStrip1 are separate menu objects with their own items, so an entry added
    ''' to one does not appear in the other.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The status bar shows its panels in the order they were added to its Panels collection, not
    ''' in the order of these declarations.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblMsgIde As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents picNet As System.Windows.Forms.PictureBox
    Friend WithEvents lblMsgBD As System.Windows.Forms.Label
    Friend WithEvents PBar1 As System.Windows.Forms.ProgressBar
    ''' <summary>
    ''' The separators declared among the menu entries raise no Click events, so only the
    ''' ToolStripMenuItem fields can carry click handlers.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AltasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InstalarVentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MantenimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParámetrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltaDeServidorSmtpEmisorYMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EnsajeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AcercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ModificarParametrosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDelusuarioToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picLogoM As System.Windows.Forms.PictureBox
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents TotalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LocalizaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RESUMENToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ANUALToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VentasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CancelacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CortesiasYdescuentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaTotAnalíticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaTotFomasDePagoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaTotCortesiasYCancelacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaTotPorTipoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaLocAnalíticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaLocFormasDePagoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaLocCortesiasYCancelacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ANUALCONCENTRADOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VentasToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InformeDeVentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportesPersoanlizadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaLocPorTipoDePluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaPluPorSupercategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaPluPorCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaPluPorSubcategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaPluPoePluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PorDiaPluPluEmpleadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PorDiaEmpAnalíticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaEmpCancelacionesYPropinasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PorDiaEmpPorSupercategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaEmpPorCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaEmpPorSubcategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaEmpPorPluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PorDiaEmpEmpleadoPluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PorDiaHorAnaliticoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaHorAnaliticolLocalizaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PorDiaHorPorSupercategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaHorPorCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaHorPorSubcategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PorDiaHorPorPluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResumenPorSupercategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumenPorCategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumenPorSubcategoriaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumenPorPluToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResumenPorEmpleadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumenPorHoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumenPorHoraLocalizaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ResumenPorLocaliToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' This field and the next four have no New, so each one stays Nothing until a method assigns
    ''' it, and using one before that raises NullReferenceException.
    ''' </summary>
    Dim frmMsgConecSql As frmAnv_MsgConectSql
    Dim claLicMacAdr As ClaseMacAdr
    Dim claLicMacAdrVista As claseMacAdrVista
    Dim ActualizaSsDat As dllActualizaSsDat.claActSsDat
    Dim ActualizaSskey As dllActualizaSsKey.claActSsKey
    ''' <summary>
    ''' Each field declared As New, such as this one, runs its constructor while this form is being
    ''' constructed, before any Load event. An exception thrown by any of these constructors
    ''' prevents the form from being created.
    ''' </summary>
    Dim claVersionAut As New claseVersionAutorizada
    Dim InstServSierra As New dllInstServSierra.claInstServSierra
    Dim claLeerSSkey As New claseLeerSSkey
    ''' <summary>
    ''' These three forms are created once along with this form. A form shown with Show and then
    ''' closed is disposed, so showing the same instance again throws. A form shown with ShowDialog
    ''' is only hidden when it closes and can be shown again.
    ''' </summary>
    Dim frmAcceso As New frmAnv_Acceso
    Dim frmAnoOperacion As New frmAnv_AnoOperacion
    Dim frmAcercaDe As New frmAnv_AcercaDe
    Dim claValFormatoFecha As New claseValidarFormatoFecha
    ''' <summary>
    ''' Unlike the fields around it, claLicsServidor has no New and is Nothing until assigned.
    ''' </summary>
    Dim claLicsServidor As claseLicsServidor
    Dim InstalaLicencia As New claseInstalaLicencia
    'SQL DEL MENÚ
    Dim cnnBDANV As New System.Data.SqlClient.SqlConnection
    Dim cnnBDPdv As System.Data.SqlClient.SqlConnection
    Dim cnnBDEmp As System.Data.SqlClient.SqlConnection
    Dim cnnBDCnr As System.Data.SqlClient.SqlConnection
    Dim cnnBDOpe As New System.Data.SqlClient.SqlConnection
    Dim cnnBDMes As System.Data.SqlClient.SqlConnection
    Dim cmdLoc As System.Data.SqlClient.SqlCommand
    Dim dasLoc As System.Data.DataSet
    Dim dapLoc As System.Data.SqlClient.SqlDataAdapter
    Dim davLoc As System.Data.DataView
    ''' <summary>
    ''' While an SqlDataReader is open, its connection cannot run another command unless the
    ''' connection string enables multiple active result sets, so the reader must be closed first.
    ''' </summary>
    Dim DarLoc As SqlDataReader
    Dim strLoc As String

    Dim strcnnBDANV As String
    Dim dapCiudades As System.Data.SqlClient.SqlDataAdapter
    Dim dasCiudades As System.Data.DataSet
    Dim cmdCiudades As System.Data.SqlClient.SqlCommand

    ''' <summary>
    ''' In VB.NET the closing As String applies to every name in the list, so all four are String,
    ''' and the other multi-name declarations below work the same way.
    ''' </summary>
    Dim strCiudades, windir, strBDAnv, strDir As String
    Dim dapAnv As New System.Data.SqlClient.SqlDataAdapter
    Dim dasAnv As System.Data.DataSet
    Dim darAnv As System.Data.SqlClient.SqlDataReader
    Dim cmdAnv As System.Data.SqlClient.SqlCommand
    ''' <summary>
    ''' davAnv and datAnv are both DataView, while datEmp, datMes and datPdv below are DataTable.
    ''' </summary>
    Dim davAnv, datAnv As System.Data.DataView
    Dim strAnv, strRep As String

    Dim dapEmp As System.Data.SqlClient.SqlDataAdapter
    Dim darEmp As System.Data.SqlClient.SqlDataReader
    Dim dasEmp As System.Data.DataSet
    Dim cmdEmp As System.Data.SqlClient.SqlCommand
    Dim strEmp As String
    Dim davEmp As System.Data.DataView
    Dim datEmp As System.Data.DataTable

    Dim dapMes As System.Data.SqlClient.SqlDataAdapter
    Dim darMes As System.Data.SqlClient.SqlDataReader
    Dim dasMes As System.Data.DataSet
    Dim cmdMes As System.Data.SqlClient.SqlCommand
    Dim strMes As String
    Dim davMes As System.Data.DataView
    Dim datMes As System.Data.DataTable

    Dim dapPdv As System.Data.SqlClient.SqlDataAdapter
    Dim darPdv As System.Data.SqlClient.SqlDataReader
    Dim dasPdv As System.Data.DataSet
    Dim cmdPdv As System.Data.SqlClient.SqlCommand
    Dim strPdv As String
    Dim davPdv As System.Data.DataView
    Dim datPdv As System.Data.DataTable
    ''' <summary>
    ''' dapVersion, dapParametros and dapAnv are created with New but have no SelectCommand, so Fill
    ''' throws until a command is assigned.
    ''' </summary>
    Dim dapVersion As New System.Data.SqlClient.SqlDataAdapter
    Dim dasVersion As System.Data.DataSet
    Dim cmdVersion As System.Data.SqlClient.SqlCommand
    Dim darVersion As SqlDataReader
    Dim strVersion As String
    Dim strVector As String
    Dim strVectorZero As String
    Dim intVer As Integer
    Dim intKont As Integer

    Dim dapParametros As New System.Data.SqlClient.SqlDataAdapter
    Dim dasParametros As System.Data.DataSet
    Dim darParametros As SqlDataReader
    Dim cmdParametros As System.Data.SqlClient.SqlCommand
    Dim strParametros As String
    Dim strPrm As String

    Dim dapOpciones As System.Data.SqlClient.SqlDataAdapter
    Dim dasOpciones As System.Data.DataSet
    Dim strOpciones As String
    Dim strNombre As String
    Dim strVectorOpciones As String

    ''' <summary>
    ''' cnnBDSEG, like cnnBDANV, starts with an empty ConnectionString that must be set before it is
    ''' opened.
    ''' </summary>
    Dim cnnBDSEG As New System.Data.SqlClient.SqlConnection
    Dim dapAnos As System.Data.SqlClient.SqlDataAdapter
    Dim dasAnos As System.Data.DataSet
    Dim darTemp As SqlDataReader
    Dim strAnos As String


    Dim cmdAnos As System.Data.SqlClient.SqlCommand
    Dim strClaveAnos As String
    Dim strDatos As String
    Dim cmdDatos As System.Data.SqlClient.SqlCommand


    ''' <summary>
    ''' intIr, intJr and intSegundos keep their values between calls, so a method that uses one as a
    ''' loop or tick count must reset it itself.
    ''' </summary>
    Dim intIr As Integer
    Dim intJr As Integer
    Dim intSegundos As Integer

    Dim strRota As String
    ''' <summary>
    ''' These Boolean flags start as False and keep whatever a handler last set until some method
    ''' resets them.
    ''' </summary>
    Dim bolError As Boolean
    Dim bolExisteUsuario As Boolean
    Dim bolExisteRegistro As Boolean
    Dim bolAutorizaLicencia As Boolean
    Dim bolAutorizafecha As Boolean
    Dim bolErrLicPc As Boolean
    Dim strClaveLicencia As String
    Dim strMensaje As String
    Dim strAutorizaciones As String
    Dim strVectorAnos As String
    Dim strUsuarioSistema As String
    Dim strManual As String
    ''' <summary>
    ''' Despite the str prefix, this field, strLicenciaTemporal and strRegTem are typed
    ''' RegistroLicencia, LicenciaTemporal and RegistroTem, not String.
    ''' </summary>
    Dim strRegistroLicencia As RegistroLicencia
    Dim strLicenciaTemporal As LicenciaTemporal
    Dim strLicencia As String
    Dim strLicenciaSS As String
    Dim strNombreFiscalSS As String
    Dim strCodigoSS As String
    Dim strClaveSS As String
    Dim strAutorizacionesSS As String
    Dim strStatusPruebaSS As String
    Dim strFechaPruebaSS As String
    Dim strNumeroAutSS As String
    Dim strNumeroStaSS As String

    Dim strPath As String

    Dim intI As Integer
    Dim intJ As Integer
    Dim intOpc As Integer
    Dim intMaxOpc As Integer
    ''' <summary>
    ''' ctrlMenu has no bounds and is Nothing until a ReDim or an assignment, so indexing it before
    ''' then raises NullReferenceException.
    ''' </summary>
    Dim ctrlMenu() As MenuItem
    Dim intAA As Integer
    Dim strRegistro, strServidor As String
    Dim RegSvr As RegistroServidor
    ''' <summary>
    ''' Respuesta, objDesencriptado and objEncriptado are Object fields. With Option Strict Off,
    ''' members called on them are resolved at run time, so a missing member fails only when that
    ''' call runs.
    ''' </summary>
    Dim Respuesta As Object
    Dim proLoc As Process
    Dim strUrl As String
    Dim strPathFs As String
    ''' <summary>
    ''' strDirSie, strCarpReport and strPathPos begin with a backslash so they can be appended to a
    ''' base path. For example, a base of D:\Data plus strDirSie gives D:\Data\Sistemas SIERRA.
    ''' </summary>
    Dim strDirSie As String = "\Sistemas SIERRA"
    Dim strPF As String
    Dim strPathWget As String
    Dim str1 As String
    Dim str2 As String
    Dim strVecRep As String
    Dim strVecPrm As String
    Dim decIva As Decimal
    Dim BolExisteLicPc As Boolean
    Dim strSistema As String
    Dim strArchivo As String
    Dim strArch As String
    Dim strTem As String
    Dim strNom As String
    Dim strNomL As String
    Dim strPathDocs As String
    Dim strCarpReport As String = "\SierraDocs\Pdf"
    Dim strPathPos As String = "\Pos"
    Dim strVerSO As String
    Dim strRegTem As RegistroTem
    Dim ExisteCarpeta As Boolean
    ''' <summary>
    ''' strDirUti both starts and ends with a backslash, so a drive or base path can go in front and
    ''' a file name right after. For example, "D:" &amp; strDirUti &amp; "x.bak" gives D:\Utilerias
    ''' Sierra\Utilerias de Base de Datos SQL\x.bak.
    ''' </summary>
    Dim strDirUti As String = "\Utilerias Sierra\Utilerias de Base de Datos SQL\"
    Dim claValUtiKeyDoc As New claseValidaUtiKeyDoc
    Dim FuncCls As New EncDecMD5
    Dim strNomSvr As String
    Dim strPathSsDat As String
    ''' <summary>
    ''' Because the reader and writer are fields, a file opened through them stays open after the
    ''' opening method returns, until Close or Dispose is called on that same field.
    ''' </summary>
    Dim objStreamReader As System.IO.StreamReader
    Dim objDesencriptado As Object
    Dim objStreamWriter As System.IO.StreamWriter
    Dim objEncriptado As Object


    ''' <summary>
    ''' cnnBDAut has no New and is Nothing until a method creates it.
    ''' </summary>
    Dim cnnBDAut As System.Data.SqlClient.SqlConnection

    Dim strCnnBDAut As String


    Dim claLic As New claseLicenciamiento
    Dim claManUsu As New claseManualUsuario
    Dim claLeerLicmacAdr As New claseLeerLicMacAdr
    Dim dapLic As System.Data.SqlClient.SqlDataAdapter
    Dim cmdLic As System.Data.SqlClient.SqlCommand
    Dim darLic As SqlDataReader
    Dim strLic As String

    Dim strAutSs As String

    Dim strActSft As String
    Dim strFue As String
    Dim strDes As String
    Dim strDoc As String
    Dim strSft As String

    Dim strLinea As String
    Dim strCnx As String
    Dim strMsgLog As String

    Dim strVerSft As String
    Dim strKey As String
    Dim strCve As String
    Dim strSvrSqlCnx As String

    Dim strVecPdv As String
    Dim strEmail1 As String
    Dim strVecEmp As String

    Dim strNumEmp As String
    Dim strPdf As String
    Dim strPath1 As String
    Dim strFecVta As String
    Dim strLicAnv As String
    Dim strSvrSql As String
    Dim bolInter As Boolean
    Dim bolSsl As Boolean
    Dim bolEmail As Boolean
    Dim intEmp As Integer
    Dim intR As Integer
    Dim intSsl As Integer
    Dim intRep As Integer
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) takes the first two characters of the current directory at the moment
    ''' the form is constructed. With a current directory of D:\Apps\Anv this gives D:\TrfAnv, and a
    ''' later change of directory does not update the field.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    ''' <summary>
    ''' strPluToCsv is a bare file name, so it resolves against the current directory unless a
    ''' folder is put in front of it.
    ''' </summary>
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    Dim strBKmmddaaaa As String

    ''' <summary>
    ''' ZipForge1 has no New, so it must be created before any of its members are used.
    ''' </summary>
    Dim ZipForge1 As ComponentAce.Compression.ZipForge.ZipForge
    Dim strZip As String
    Dim strPosb As String
    Dim strPPosb As String
    Dim strPosbxxx As String
    Dim strOrder1 As String
    Dim strArchivos As String

    Dim intDias As Integer
    Dim intDiasX As Integer
    Dim intK As Integer
    Dim intLinea As Integer
    Dim intMax As Integer
    Dim intMes, intDia As Integer
    ''' <summary>
    ''' datFec, datFecX and datFecY are all Date and start at the Date default of midnight on 1
    ''' January of year 1.
    ''' </summary>
    Dim datFec, datFecX, datFecY As Date
    Dim strNumPlu, strNomPlu, strNcoPlu, strFechaVta As String
    Dim strRuta As String
    Dim modstrcnnBDANVant As String
    Dim strSis As String
    Dim bolexisteUso As Boolean
    Dim bolMes As Boolean
    Dim strPlu As String
    Dim strNomC As String
    Dim strSiNo As String
    Dim datFecUsr As Date
    Dim strLinea2 As String
    Dim strLicBd As String
    Dim intUsr As Integer
    ''' <summary>
    ''' Integer fields such as intUsr and intCnxOpe start at 0, which is the value a method sees if
    ''' it reads them before any assignment.
    ''' </summary>
    Dim intCnxOpe As Integer

End Class
