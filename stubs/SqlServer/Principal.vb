' Sustituto de SQL Server: atiende en 127.0.0.1 el protocolo TDS y pasa las sentencias a PostgreSQL.
' Uso: SqlServer --pg <carpeta del socket de PostgreSQL> [--port 1433] [--password clave] [--log]
'      SqlServer --pg <carpeta> --create <BD> <archivo.sql>   crea la base BD (la borra si existe) y corre el
'                                                              archivo, lotes T-SQL separados por líneas GO

Public Module Principal
    Public strClave As String = ""
    Public bolBitacora As Boolean

    Function Main(args As String()) As Integer
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance)
        Dim intPuerto = 1433
        Dim strCrear As String = Nothing, strArchivo As String = Nothing
        For i = 0 To args.Length - 1
            Select Case args(i)
                Case "--port" : intPuerto = CInt(args(i + 1))
                Case "--password" : strClave = args(i + 1)
                Case "--pg" : Ejecutor.strHostPg = args(i + 1)
                Case "--log" : bolBitacora = True
                Case "--create" : strCrear = args(i + 1) : strArchivo = args(i + 2)
            End Select
        Next
        If strCrear IsNot Nothing Then Return CrearBase(strCrear, strArchivo)
        Dim srv As New TcpListener(IPAddress.Loopback, intPuerto)
        srv.Start()
        Console.WriteLine("SqlServer (sustituto) en 127.0.0.1:" & intPuerto)
        Do
            Dim cli = srv.AcceptTcpClient()
            cli.NoDelay = True
            Dim hilo As New Thread(AddressOf New SesionTds(cli).Atender) With {.IsBackground = True}
            hilo.Start()
        Loop
    End Function

    ' Crea la base y corre el archivo por lotes GO con el mismo traductor que usa el servidor.
    Private Function CrearBase(strBase As String, strArchivo As String) As Integer
        Dim ejec = Ejecutor.Abrir("master")
        Dim res As New List(Of Resultado)
        Try
            ejec.EjecutarLote("DROP DATABASE IF EXISTS " & strBase, Nothing, res)
            ejec.EjecutarLote("CREATE DATABASE " & strBase, Nothing, res)
            ejec.Cerrar()
            ejec = Ejecutor.Abrir(strBase)
            Dim lotes = Regex.Split(File.ReadAllText(strArchivo), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
            For Each l In lotes.Where(Function(x) x.Trim() <> "")
                Try
                    ejec.EjecutarLote(l, Nothing, res)
                Catch ex As ErrorSql
                    Console.Error.WriteLine(strArchivo & ": error " & ex.intNumero & ": " & ex.Message & vbLf & l.Trim())
                    Return 1
                End Try
            Next
        Finally
            ejec.Cerrar()
        End Try
        Return 0
    End Function
End Module
