Imports System.Environment
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'Control para exhibir el logo de la empresa
    Private claExhibeLogo As claseExhibeLogo
    Private claLicMacAdr As ClaseMacAdr
    Private claLicMacAdrVista As claseMacAdrVista

    Private ActualizaSsDat As dllActualizaSsDat.claActSsDat 'Clase ActualizaDll
    Private ActualizaSskey As dllActualizaSsKey.claActSsKey
    Private claVersionAut As New claseVersionAutorizada 'Clase para mandar llamar la ClaseVersionAutorizada.

    Private InstServSierra As New dllInstServSierra.claInstServSierra
    Private claLeerSSkey As New claseLeerSSkey
    Private claValFormatoFecha As New claseValidarFormatoFecha
    Private claLicsServidor As claseLicsServidor
    Private InstalaLicencia As New claseInstalaLicencia
    'declaro conexiones que se vayan a utilizar.---
    Private cnnBDANV As New SqlConnection
    Private strcnnBDANV As String

    'Declaro variables para cargar el combo de Ciudades en el la pantalla de actualizar datos.---
    Dim dapCiudades As SqlDataAdapter
    ''' <summary>
    ''' Class-level Dim is Private, the same as the Private fields above. These members start as
    ''' Nothing and keep their contents between calls until reassigned.
    ''' </summary>
    Dim dasCiudades As DataSet
    Dim cmdCiudades As SqlCommand
    Dim strCiudades As String

    'Declaro variables que se emplean a lo largo del proyecto.---
    Dim windir As String
    Dim strBDAnv As String
    Dim strDir As String

    'Declaro las variables para el manejo de los archivos con Base de Datos.         
    'Variables para la BDAnv.---
    Dim dapAnv As SqlDataAdapter   'Defino la variable par el DataAdapter.---
    Dim dasAnv As DataSet      'Defino la variable para el DataSet.---
    ''' <summary>
    ''' While this reader is open, its connection cannot run another command unless the connection
    ''' string enables MARS. Close it before reusing the connection. The same holds for the readers
    ''' darVersion, darParametros, darTemp and darLic.
    ''' </summary>
    Dim darAnv As System.Data.SqlClient.SqlDataReader 'Defino DataReader.---
    Dim cmdAnv As SqlCommand 'Defino la variable para el CommandSQL.---
    Dim davAnv As DataView     'Defino la variable para el DataView.---
    'Defino la variable para el String SQL.---
    Dim strAnv As String

    'Defino la variable para el String SQL.---
    Dim strRep As String

    'Defino las variables para accesar a la Tabla de Versión.---
    'Variables para la BDAnv.
    Dim dapVersion As SqlDataAdapter
    Dim dasVersion As DataSet
    Dim cmdVersion As SqlCommand
    ''' <summary>
    ''' Like the other readers, this one has to be closed before the next query on the same
    ''' connection. A reader left open also keeps its pooled connection in use.
    ''' </summary>
    Dim darVersion As SqlDataReader
    Dim strVersion As String
    Dim strVector As String
    Dim strVectorZero As String
    Dim intVer As Integer
    Dim intKont As Integer
    'Defino las variables para accesar a la Tabla de Parametros.---

    'Variables para la BDSEG.---
    Dim dapParametros As New SqlDataAdapter   'Defino la variable par el DataAdapter.---
    Dim dasParametros As DataSet      'Defino la variable para el DataSet.---
    Dim darParametros As SqlDataReader    'Defino la variable para el DataReader.---
    Dim cmdParametros As SqlCommand    'Defino la variable para el Command.---
    Dim strParametros As String       'Defino la variable para el String SQL.---

    'Defino las Tablas para trabajar con Opciones.
    Dim strPrm As String

    'Variables para la BDAnv.---
    Dim dapOpciones As SqlDataAdapter   'Defino la variable par el DataAdapter.---
    Dim dasOpciones As DataSet      'Defino la variable para el DataSet.---
    Dim strOpciones As String       'Defino la variable para el String SQL.---
    Dim strNombre As String
    Dim strVectorOpciones As String

    'Defino las variables para accesar a la Tabla de Años.---
    Dim cnnBDSEG As New SqlConnection
    Dim dapAnos As SqlDataAdapter    'Defino la variable par el DataAdapter.---
    Dim dasAnos As DataSet       'Defino la variable para el DataSet.---
    Dim darTemp As SqlDataReader     'Defino la variable para el DataReader.---
    Dim strAnos As String         'Defino la variable para el string.---
    Dim cmdAnos As SqlCommand     'Defino la variable para el Command.---
    Dim strClaveAnos As String

    'Declaro las variables a utilizar en el control de archivos de Base de Datos.---
    Dim strDatos As String        'Defino la variable para el string.---
    Dim cmdDatos As SqlCommand     'Defino la variable para el Command.---
    ''' <summary>
    ''' Class-level integers start at 0 only once, when the form is created. They keep their last
    ''' value between calls, so set them before each loop.
    ''' </summary>
    Dim intIr As Integer
    Dim intJr As Integer
    Dim intSegundos As Integer
    Dim strRota As String
    ''' <summary>
    ''' As a field, a True value set by one operation stays True until code sets it back to False.
    ''' Reset it before each operation that checks it.
    ''' </summary>
    Dim bolError As Boolean        'Toma el control de que haya sucedido un error.---
    Dim bolExisteUsuario As Boolean    'Sirve para manipular entre los ciclos el estado del Usuario.-
    Dim bolExisteRegistro As Boolean   'Dado el resultado de la depuracion permite leer un registro.
    Dim bolAutorizaLicencia As Boolean
    Dim bolAutorizafecha As Boolean
    Dim bolErrLicPc As Boolean
    Dim strClaveLicencia As String
    Dim strMensaje As String

    Dim strAutorizaciones As String

    ''' <summary>
    ''' Like the other fields, this string starts as Nothing, not as an empty string, until it is
    ''' first assigned. String.IsNullOrEmpty covers both cases.
    ''' </summary>
    Dim strVectorAnos As String ' Tabla de años para uso interno del proyecto.

    Dim strUsuarioSistema As String   'Nombre del usuario conectado en el sistema.--
    Dim strManual As String
    'Declaro las variables a utilizar para recergar los datos de la licencia..---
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

    ''' <summary>
    ''' These counters are shared by every method of the form. A method that loops on intI and calls
    ''' another method that also loops on intI will overwrite the outer loop's value.
    ''' </summary>
    Dim intI As Integer
    Dim intJ As Integer
    Dim intOpc As Integer
    Dim intMaxOpc As Integer
    ''' <summary>
    ''' The array stays Nothing until a ReDim or an assignment, so indexing it earlier throws
    ''' NullReferenceException.
    ''' </summary>
    Dim ctrlMenu() As System.Windows.Forms.MenuItem
    Dim intAA As Integer
    Dim strRegistro As String

    'Declaro la variable que guarda nombre y rubro del servidor.--
    Dim strServidor As String

    ''' <summary>
    ''' A field of this type starts with its default value when the form is created and keeps
    ''' whatever was last stored in it until reassigned.
    ''' </summary>
    Dim RegSvr As RegistroServidor

    ''' <summary>
    ''' Declared with no type, so it is an Object. Every use of it is late-bound and compiles only
    ''' with Option Strict Off.
    ''' </summary>
    Dim Respuesta

    ''' <summary>
    ''' A Process object keeps its operating-system handle until Close or Dispose. Calling
    ''' WaitForExit from the UI thread blocks the window until the process ends.
    ''' </summary>
    Dim proLoc As System.Diagnostics.Process
    Dim strUrl As String
    Dim strPathFs As String
    Dim strDirSie As String
    Dim strPF As String
    Dim strPathWget As String
    Dim str1 As String
    Dim str2 As String
    Dim strVecRep As String   'Vector Reporte.---
    Dim strVecPrm As String   'Vector Parametros.--- 
    ''' <summary>
    ''' Decimal keeps base-10 fractions exact. For example, 0.1 + 0.2 gives exactly 0.3, where
    ''' Double gives 0.30000000000000004, so money totals do not drift by a cent.
    ''' </summary>
    Dim decIva As Decimal
    'Declaro la variable que registre que exista la tabla de licencias.---
    Dim BolExisteLicPc As Boolean

    'Declaro la variable del sistema.---
    Dim strSistema As String
    Dim strArchivo As String
    Dim strArch As String
    Dim strTem As String
    Dim strNom As String
    Dim strNomL As String

    Dim strPathDocs As String
    Dim strCarpReport As String
    Dim strPathPos As String
    Dim strVerSO As String

    Dim strRegTem As RegistroTem

    Dim ExisteCarpeta As Boolean
    Dim strDirUti As String
    Dim claValUtiKeyDoc As New claseValidaUtiKeyDoc
    Dim FuncCls As New EncDecMD5
    Dim strNomSvr As String

    Dim strPathSsDat As String 'Path de ssdat
    'Declaramos variables para exportar archivos:
    Private objStreamReader As StreamReader
    ''' <summary>
    ''' Declared As Object, so calls made through these members are late-bound. A misspelled member
    ''' name fails only at run time.
    ''' </summary>
    Private objDesencriptado As Object

    Private objStreamWriter As StreamWriter
    Private objEncriptado As Object

    Dim cnnBDAut As SqlConnection    'Define cnn para la Base de Datos de Autorizaciones---
    ''' <summary>
    ''' SqlConnection pools by exact connection string. Each distinct string, including this one,
    ''' strcnnBDANV and strSvrSqlCnx, gets its own pool.
    ''' </summary>
    Dim strCnnBDAut As String
    Dim claLic As New claseLicenciamiento
    Private claManUsu As claseManualUsuario
    Dim claLeerLicmacAdr As New claseLeerLicMacAdr

    Dim dapLic As SqlDataAdapter   'Defino la variable par el DataAdapter.---
    Dim cmdLic As SqlCommand    'Defino la variable para el Command.---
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
    Dim strVerSft As String
    Dim strKey As String
    Dim strCve As String


    Dim strSvrSqlCnx As String

#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms.
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Handles clauses bind to whatever instance a WithEvents field holds. Assigning a new control
    ''' to one of these fields moves its handlers to the new control.
    ''' </summary>
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents mnuAcercaDe As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread. Its handler can touch controls directly,
    ''' but a slow Tick freezes the window. Timer2 behaves the same way.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Changing Interval or Enabled on either timer takes effect on the next tick. Stopping it
    ''' inside its own Tick handler prevents further ticks.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Informacion, Manual and Parametros are toolbar buttons, not menu items. Clicks on them
    ''' arrive through the tbaPrincipal ButtonClick event, not through Click handlers of their own.
    ''' </summary>
    Friend WithEvents Informacion As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuAltas As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConsultarSeguridad As System.Windows.Forms.MenuItem
    Friend WithEvents mnuBorrarSeguridad As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Toolbar buttons pick their icon by ImageIndex into this list. Inserting or removing an image
    ''' shifts the icon of every button after it.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The toolbar raises a single ButtonClick event for all of its buttons. The handler tells them
    ''' apart through e.Button, so renaming or replacing a button field changes which branch runs.
    ''' </summary>
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents btbaSep2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents btbaSep3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents MenuItem67 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaTot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaLoc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMant As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMantPar As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMantCieAnu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMantAcuDiaAnt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMantBorDiaAnt As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaTotAna As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaTotPag As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaLocAna As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaLocPag As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaTotCyc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaLocCyc As System.Windows.Forms.MenuItem
    Friend WithEvents Manual As System.Windows.Forms.ToolBarButton
    Friend WithEvents Parametros As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents mnuVtaTotTip As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVtaLocTip As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlus As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPluSup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPluCat As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPluSub As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPluPlu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMesAna As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMesSup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMesCat As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMesSub As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMesPlu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHorAna As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMroCanpro As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHorSup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHorCat As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHorSub As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHorPlu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecPlu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecSup As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecCat As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecSub As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecMro As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecHor As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecLoc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFecTip As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPluMro As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMroPlu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuNet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuIva As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuCta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuNot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuCli As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuCancImp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuAjuImp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuPlu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuPluDif As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuCancNum As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuAjuNum As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuPrmCta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuPrmCli As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuBru As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuCancPlu As System.Windows.Forms.MenuItem
    Friend WithEvents mnuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuAjuPorc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuPro As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuProPorc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuPrmNot As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuCancProm As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuCancPorc As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAnuPluRot As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConcAna As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConcHor As System.Windows.Forms.MenuItem
    Friend WithEvents mnuConcPlu As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The panels below appear only when ShowPanels is True. Otherwise the bar shows just its Text
    ''' property.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuProVta As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltProVta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepProVtaDet As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepProVtaRes As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepProVtaAnu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents lblMsgIde As System.Windows.Forms.Label
    ''' <summary>
    ''' One ToolTip component serves every control on the form through SetToolTip, so a separate
    ''' ToolTip per control is not needed.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPagos As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents picNet As System.Windows.Forms.PictureBox

    'Control para exhibir el Número de Versión.---
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPerRepAnaCon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPerRepHorCon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPerInfVta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem29 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInfVta As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuManPerInfVtaImp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuInfVtaImp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltaSalon As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltaGrupo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAsiPluGpo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPerDia As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPerAnual As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepPerCompAnual As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCrearRepPer As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAltMotCan As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRepMotCan As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

#End Region

End Class
