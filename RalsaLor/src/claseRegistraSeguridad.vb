Imports System.Data.SqlClient

''' <summary>
''' Bitácora de seguridad: cada llamada a Registra_Seguridad graba un renglón en SegBitacora
''' (BDSeg) con el usuario, el tipo, la actividad, la fecha y hora y el equipo.
''' </summary>
Public Class claseRegistraSeguridad
    'Declara variables
    Dim strNumeroUsuario As String
    Dim strNombreUsuario As String
    Dim strTipo As String
    Dim strActividad As String
    'final....

    Public Property NumeroUsuario() As String
        Get
            NumeroUsuario = strNumeroUsuario
        End Get
        Set(ByVal value As String)
            strNumeroUsuario = value
        End Set
    End Property

    Public Property NombreUsuario() As String
        Get
            NombreUsuario = strNombreUsuario
        End Get
        Set(ByVal value As String)
            strNombreUsuario = value
        End Set
    End Property

    Public Property Tipo() As String
        Get
            Tipo = strTipo
        End Get
        Set(ByVal value As String)
            strTipo = value
        End Set
    End Property

    Public Property Actividad() As String
        Get
            Actividad = strActividad
        End Get
        Set(ByVal value As String)
            strActividad = value
        End Set
    End Property

    ''' <summary>
    ''' Each call opens its own connection from modstrCnnBDSEG and writes exactly one row built from
    ''' the current property values, which stay set between calls. Any failure, whether a bad
    ''' connection string, a closed server or a rejected insert, is caught and dropped. The caller
    ''' is never told and no row is written.
    ''' </summary>
    Public Sub Registra_Seguridad()
        Dim cnnBDSeg As New SqlConnection
        Dim cmdSeg As New SqlCommand
        Try
            cnnBDSeg.ConnectionString = modstrCnnBDSEG
            cnnBDSeg.Open()
            cmdSeg.Connection = cnnBDSeg
            cmdSeg.CommandText = "INSERT INTO SegBitacora (SegBitacora_NumeroUsuario, SegBitacora_NombreUsuario, SegBitacora_Tipo, SegBitacora_Actividad, SegBitacora_Fecha, SegBitacora_Equipo) VALUES (@Num, @Nom, @Tip, @Act, @Fec, @Equ)"
            ' Trim turns an unset (Nothing) property into "", so those columns get an empty string
            ' rather than NULL.
            cmdSeg.Parameters.AddWithValue("@Num", CObj(Trim(strNumeroUsuario)))
            cmdSeg.Parameters.AddWithValue("@Nom", CObj(Trim(strNombreUsuario)))
            cmdSeg.Parameters.AddWithValue("@Tip", CObj(Trim(strTipo)))
            cmdSeg.Parameters.AddWithValue("@Act", CObj(Trim(strActividad)))
            ' The date goes in as text rather than a DateTime parameter. The fixed year-month-day
            ' order with 24-hour time reads the same whatever the machine's culture.
            cmdSeg.Parameters.AddWithValue("@Fec", CObj(Format(Now, "yyyyMMdd HH:mm:ss")))
            ' This records the computer's name, not the signed-in user.
            cmdSeg.Parameters.AddWithValue("@Equ", CObj(Environment.MachineName))
            cmdSeg.ExecuteNonQuery()
        Catch ex As Exception
            'La bitácora no detiene la operación del sistema
        Finally
            ' Close runs even when Open failed, and closing a connection that never opened does
            ' not throw.
            cnnBDSeg.Close()
        End Try
    End Sub

End Class
