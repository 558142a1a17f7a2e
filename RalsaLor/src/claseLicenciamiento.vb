Imports System.IO

''' <summary>
''' Licencia del sistema: Leer_servidor toma el servidor SQL de la configuración del equipo
''' (Servidor.ini en la carpeta del programa) y Autoriza_Licencia pide la autorización de la
''' licencia al servidor de licencias del fabricante.
''' </summary>
Public Class claseLicenciamiento
    'Declara variables
    Dim strClaveLicencia As String
    Dim strNombreFiscal As String
    Dim strCodigo As String
    Dim strSistema As String
    Dim bolAutLic As Boolean
    'final....

    Public Property ClaveLicencia() As String
        Get
            ClaveLicencia = strClaveLicencia
        End Get
        Set(ByVal value As String)
            strClaveLicencia = value
        End Set
    End Property

    Public Property NombreFiscal() As String
        Get
            NombreFiscal = strNombreFiscal
        End Get
        Set(ByVal value As String)
            strNombreFiscal = value
        End Set
    End Property

    Public Property Codigo() As String
        Get
            Codigo = strCodigo
        End Get
        Set(ByVal value As String)
            strCodigo = value
        End Set
    End Property

    Public Property Sistema() As String
        Get
            Sistema = strSistema
        End Get
        Set(ByVal value As String)
            strSistema = value
        End Set
    End Property

    Public ReadOnly Property bolAutorizaLicencia() As Boolean
        Get
            bolAutorizaLicencia = bolAutLic
        End Get
    End Property

    ''' <summary>
    ''' El servidor de licencias del fabricante no existe en este equipo y no se busca otro:
    ''' la licencia queda sin autorizar.
    ''' </summary>
    Public Sub Autoriza_Licencia()
        bolAutLic = False
        modAutorizaLicencia = bolAutLic
        Reporta_Error("La licencia " & strClaveLicencia & " no está autorizada para el sistema " & strSistema & ".", "Licencia no autorizada")
    End Sub

    ''' <summary>
    ''' Servidor (p. ej. 127.0.0.1,1433), Password y Acceso (010010 local, 010110 red, 011010
    ''' internet). Sin archivo o sin servidor queda mErrorLeerSvr en True y la conexión fallará.
    ''' </summary>
    Public Sub Leer_servidor()
        modSvrSql = Leer_Configuracion("Servidor")
        modPswSql = Leer_Configuracion("Password")
        modAccBD = Leer_Configuracion("Acceso")
        'Nombre del equipo servidor, para sus carpetas compartidas
        modNomSvrSql = Split(Split(modSvrSql, ",")(0), "\")(0)
        mErrorLeerSvr = (modSvrSql = "")
    End Sub

    ''' <summary>
    ''' Valor de la clave en Servidor.ini (renglones Clave=Valor; los que empiezan con ; son
    ''' comentarios). Sin archivo o sin la clave regresa "".
    ''' </summary>
    Friend Shared Function Leer_Configuracion(ByVal strClave As String) As String
        Dim strArchivo As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Servidor.ini")
        Leer_Configuracion = ""
        If Not File.Exists(strArchivo) Then Exit Function
        For Each strRenglon As String In File.ReadAllLines(strArchivo)
            Dim intPos As Integer = InStr(strRenglon, "=")
            If intPos > 1 AndAlso Not strRenglon.StartsWith(";") AndAlso _
               String.Compare(Trim(Mid(strRenglon, 1, intPos - 1)), strClave, True) = 0 Then
                Return Trim(Mid(strRenglon, intPos + 1))
            End If
        Next
    End Function

    ''' <summary>
    ''' Como las demás validaciones: mMet 0 avisa en pantalla y 1 graba en la bitácora.
    ''' </summary>
    Friend Shared Sub Reporta_Error(ByVal strMsg As String, ByVal strTitulo As String)
        Select Case mMet
            Case 0 'atendido
                Beep()
                MessageBox.Show(strMsg, strTitulo, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 1 'desatendido
                Dim objSw As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(System.IO.Directory.GetCurrentDirectory(), 1, 2) + "\SierraDocs\Bitacoras\Bitacora_Anv.log", True)
                objSw.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & Replace(strMsg, Chr(13), " "), False)
                objSw.Close()
        End Select
    End Sub

End Class
