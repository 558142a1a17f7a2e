' Sustituto de SQL Server: ejecuta en PostgreSQL (por Npgsql) las sentencias T-SQL de una sesión.
' Una base de PostgreSQL por catálogo (nombre en minúsculas). Cada base guarda en el esquema tds los nombres
' tal como los escribió el DDL, los procedimientos (texto T-SQL) y las vistas por volver a crear.

''' <summary>Error que llega al cliente como ficha ERROR (número y mensaje de SQL Server).</summary>
Public Class ErrorSql
    Inherits Exception
    Public intNumero As Integer
    Public bytClase As Byte
    Public Sub New(numero As Integer, mensaje As String, Optional clase As Byte = 16)
        MyBase.New(mensaje)
        intNumero = numero : bytClase = clase
    End Sub
End Class

''' <summary>Lo que produce una sentencia: filas (columnas con tipo de PostgreSQL y valores como texto) o una cuenta.</summary>
Public Class Resultado
    Public lstNombres As List(Of String)
    Public lstTipos As List(Of String)
    Public lstFilas As New List(Of String())
    Public lngCuenta As Long = -1
    ''' <summary>Comando que anota DONE (CurCmd): SELECT &HC1, INSERT &HC3, DELETE &HC4, UPDATE &HC5; el cliente cuenta las filas salvo en SELECT.</summary>
    Public intComando As Integer = &HC1
    Public bolFinProc As Boolean
End Class

Public Class Ejecutor
    Public Shared strHostPg As String = "/tmp"
    Public cnn As NpgsqlConnection
    Public strBase As String
    Private cmdActual As NpgsqlCommand

    Private Const strInicio As String =
        "CREATE SCHEMA tds;" &
        "CREATE TABLE tds.nombres (n text PRIMARY KEY, o text);" &
        "CREATE TABLE tds.procs (n text PRIMARY KEY, o text, params text, cuerpo text);" &
        "CREATE TABLE tds.pendientes (id serial, n text UNIQUE, def text);" &
        "CREATE COLLATION ci (provider = icu, locale = 'und-u-ks-level2', deterministic = false);" &
        "CREATE FUNCTION month(timestamp) RETURNS int IMMUTABLE LANGUAGE sql AS 'SELECT extract(month FROM $1)::int';" &
        "CREATE FUNCTION day(timestamp) RETURNS int IMMUTABLE LANGUAGE sql AS 'SELECT extract(day FROM $1)::int';" &
        "CREATE FUNCTION year(timestamp) RETURNS int IMMUTABLE LANGUAGE sql AS 'SELECT extract(year FROM $1)::int';" &
        "CREATE FUNCTION len(text) RETURNS int IMMUTABLE LANGUAGE sql AS 'SELECT length(rtrim($1))';" &
        "CREATE FUNCTION getdate() RETURNS timestamp(3) LANGUAGE sql AS 'SELECT localtimestamp(3)';"

    Public Shared Function Conexion(strBd As String) As NpgsqlConnection
        Dim c As New NpgsqlConnection(New NpgsqlConnectionStringBuilder With {.Host = strHostPg, .Username = "postgres", .Database = strBd,
                                      .Pooling = False, .Timeout = 60, .CommandTimeout = 0, .ServerCompatibilityMode = ServerCompatibilityMode.NoTypeLoading}.ConnectionString)
        c.Open()
        Return c
    End Function

    Private Shared Function NombrePg(strCatalogo As String) As String
        Return If(strCatalogo = "" OrElse strCatalogo.ToLower() = "master", "postgres", strCatalogo.ToLowerInvariant())
    End Function

    ''' <summary>Abre la sesión en la base del catálogo; Nothing si la base no existe.</summary>
    Public Shared Function Abrir(strCatalogo As String) As Ejecutor
        Try
            Return New Ejecutor With {.cnn = Conexion(NombrePg(strCatalogo)), .strBase = strCatalogo}
        Catch ex As PostgresException When ex.SqlState = "3D000"
            Return Nothing
        End Try
    End Function

    Public Sub Cancelar()
        Try
            cmdActual?.Cancel()
        Catch ex As Exception  ' la sentencia ya terminó
        End Try
    End Sub

    Public Sub Cerrar()
        cnn.Dispose()
    End Sub

    ''' <summary>Ejecuta un lote; prm da los valores de las @variables (RPC sp_executesql). Para en el primer error.</summary>
    Public Sub EjecutarLote(strSql As String, prm As Dictionary(Of String, String), res As List(Of Resultado))
        Dim lst = Tokenizar(strSql)
        If prm IsNot Nothing Then Sustituir(lst, prm)
        For Each s In Dividir(lst)
            Sentencia(s, res)
        Next
    End Sub

    Private Shared Sub Sustituir(lst As List(Of Tok), prm As Dictionary(Of String, String))
        For k = lst.Count - 1 To 0 Step -1
            Dim v As String = Nothing
            If lst(k).chrTipo = "P"c AndAlso prm.TryGetValue(lst(k).Minus, v) Then lst.RemoveAt(k) : lst.InsertRange(k, Tokenizar(v))
        Next
    End Sub

    Private Sub Sentencia(s As List(Of Tok), res As List(Of Resultado))
        Dim a = s(0).Minus, b = If(s.Count > 1, s(1).Minus, "")
        If (a = "create" OrElse a = "alter") AndAlso (b = "procedure" OrElse b = "proc") Then GuardarProc(s, a = "alter") : Return
        Dim arroba = s.FirstOrDefault(Function(t) t.chrTipo = "P"c AndAlso t.strTexto.StartsWith("@"))
        ' Any @variable left after substitution fails with 137, so DECLARE and SET of local
        ' variables never work, unlike SQL Server.
        If arroba IsNot Nothing Then Throw New ErrorSql(137, "Must declare the scalar variable """ & arroba.strTexto & """.")
        Try
            Select Case a
                Case "create", "alter"
                    If b = "table" AndAlso a = "create" Then CrearTabla(s) : Return
                    If b = "table" Then AlterarTabla(s) : Return
                    If b = "view" Then
                        If a = "alter" Then BorrarVista(s(2).strTexto)
                        CrearVista(s) : Return
                    End If
                    ' Only the name is read; file and collation options that SQL Server honours
                    ' are ignored.
                    If b = "database" AndAlso a = "create" Then CrearBase(s(2).strTexto) : Return
                Case "drop"
                    If b = "view" Then BorrarVista(s(2).strTexto) : Return
                    If b = "procedure" OrElse b = "proc" Then
                        If Ejecutar("DELETE FROM tds.procs WHERE n = " & Literal(s(2).Minus)) = 0 Then
                            Throw New ErrorSql(3701, "Cannot drop the procedure '" & s(2).strTexto & "', because it does not exist or you do not have permission.")
                        End If
                        Return
                    End If
                    If b = "database" Then BorrarBase(s.Last().strTexto, s.Any(Function(t) t.Es("exists"))) : Return
                Case "set", "use"
                    ' SET options and USE are accepted and ignored: USE does not move the session
                    ' to another database as it does in SQL Server.
                    Return
                Case "select", "insert", "update", "delete", "truncate", "with"
                Case Else
                    ' Every other statement runs as a procedure call even without EXEC, whereas
                    ' SQL Server lets EXEC be left out only for the first statement of a batch.
                    LlamarProc(s, res) : Return
            End Select
            Dim lst = Traducir(s)
            If lst(0).Es("insert") Then ListaInsert(lst)
            res.Add(Consultar(Unir(lst), lst))
        Catch ex As PostgresException
            Throw ErrorDe(ex, s)
        End Try
    End Sub

    ''' <summary>Ejecuta SQL de PostgreSQL y devuelve sus filas (como texto) o la cuenta de filas afectadas.</summary>
    Private Function Consultar(strSql As String, lst As List(Of Tok)) As Resultado
        If Principal.bolBitacora Then Console.WriteLine(strBase & "> " & strSql)
        Dim r As New Resultado
        Using cmd As New NpgsqlCommand(strSql, cnn)
            cmd.AllResultTypesAreUnknown = True
            cmdActual = cmd
            Using rd = cmd.ExecuteReader()
                If rd.FieldCount = 0 Then
                    r.lngCuenta = rd.RecordsAffected
                    Select Case strSql.TrimStart().Split(" "c)(0).ToLowerInvariant()
                        Case "insert" : r.intComando = &HC3
                        Case "delete" : r.intComando = &HC4
                        Case "update" : r.intComando = &HC5
                    End Select
                    Return r
                End If
                r.lstNombres = New List(Of String) : r.lstTipos = New List(Of String)
                For i = 0 To rd.FieldCount - 1
                    r.lstNombres.Add(rd.GetName(i)) : r.lstTipos.Add(rd.GetDataTypeName(i))
                Next
                While rd.Read()
                    Dim fila(rd.FieldCount - 1) As String
                    For i = 0 To rd.FieldCount - 1
                        If Not rd.IsDBNull(i) Then fila(i) = rd.GetString(i)
                    Next
                    r.lstFilas.Add(fila)
                End While
                r.lngCuenta = r.lstFilas.Count
            End Using
        End Using
        If lst IsNot Nothing Then NombrarColumnas(r, lst)
        Return r
    End Function

    Private Function Ejecutar(strSql As String) As Integer
        If Principal.bolBitacora Then Console.WriteLine(strBase & "> " & strSql)
        Using cmd As New NpgsqlCommand(strSql, cnn)
            cmdActual = cmd
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    Private Function Leer(strSql As String) As List(Of String())
        Return Consultar(strSql, Nothing).lstFilas
    End Function

    ' Nombres de salida como SQL Server: como se escribieron en la lista de columnas, si no como los escribió el DDL;
    ' una expresión sin alias sale sin nombre.
    Private Sub NombrarColumnas(r As Resultado, lst As List(Of Tok))
        Dim funcs As New HashSet(Of String)
        Dim mapa = NombresLista(lst, funcs)
        Dim faltan = r.lstNombres.Where(Function(n) Not mapa.ContainsKey(n)).Distinct().ToList()
        If faltan.Count > 0 Then
            Using cmd As New NpgsqlCommand("SELECT n, o FROM tds.nombres WHERE n = ANY(@a)", cnn)
                cmd.Parameters.AddWithValue("a", faltan.ToArray())
                Try
                    Using rd = cmd.ExecuteReader()
                        While rd.Read() : mapa(rd.GetString(0)) = rd.GetString(1) : End While
                    End Using
                Catch ex As PostgresException  ' base sin esquema tds (master)
                End Try
            End Using
        End If
        For i = 0 To r.lstNombres.Count - 1
            Dim n = r.lstNombres(i), o As String = Nothing
            r.lstNombres(i) = If(mapa.TryGetValue(n, o), o, If(n = "?column?" OrElse funcs.Contains(n), "", n))
        Next
    End Sub

    Private Sub Registrar(nombres As IEnumerable(Of String))
        For Each n In nombres
            Ejecutar("INSERT INTO tds.nombres VALUES (" & Literal(n.ToLowerInvariant()) & ", " & Literal(n) & ") ON CONFLICT DO NOTHING")
        Next
    End Sub

    ' ---- DDL ----

    Private Sub CrearTabla(s As List(Of Tok))
        Dim i = s.FindIndex(Function(t) t.EsSimbolo("("))
        Dim strTabla = s(2).strTexto
        Dim nombres As New List(Of String) From {strTabla}
        Dim defs As New List(Of String)
        For Each d In PartirComas(s, i + 1, Cierre(s, i))
            If d(0).Es("primary", "constraint", "unique", "foreign", "check") Then
                ' sin CLUSTERED, ASC ni las opciones de almacenamiento (WITH ..., ON [PRIMARY]) de SQL Server
                Dim f = Enumerable.Range(0, d.Count).FirstOrDefault(Function(k) d(k).Es("with") OrElse
                            (d(k).Es("on") AndAlso k + 1 < d.Count AndAlso Not d(k + 1).Es("delete", "update")), d.Count)
                defs.Add(Unir(d.Take(f).Where(Function(t) Not t.Es("clustered", "nonclustered", "asc", "desc"))))
                Continue For
            End If
            nombres.Add(d(0).strTexto)
            defs.Add(d(0).strTexto & " " & Columna(d, 1))
        Next
        Ejecutar("CREATE TABLE " & strTabla & " (" & String.Join(", ", defs) & ")")
        Registrar(nombres)
    End Sub

    ' Tipo y restricciones de una columna (d(k) es el tipo): cadenas con cotejo sin mayúsculas, IDENTITY de PostgreSQL.
    Private Function Columna(d As List(Of Tok), k As Integer) As String
        Dim n = 0, bolCad = False
        Dim sb As New StringBuilder(TipoPg(d, k, n, bolCad))
        If bolCad Then sb.Append(" COLLATE ci")
        Dim j = k + n
        While j < d.Count
            If d(j).Es("identity") Then
                sb.Append(" GENERATED BY DEFAULT AS IDENTITY")
                ' The IDENTITY seed and increment are skipped, so numbering starts at 1 and steps
                ' by 1 whatever arguments were written, unlike SQL Server.
                If j + 1 < d.Count AndAlso d(j + 1).EsSimbolo("(") Then j = Cierre(d, j + 1)
            ElseIf d(j).Es("collate") Then
                ' The written collation is dropped, so string columns get the case-insensitive ci
                ' collation even when a case-sensitive SQL Server collation was asked for.
                j += 1
            ElseIf d(j).Es("clustered", "nonclustered") Then
            Else
                sb.Append(" " & d(j).strTexto)
            End If
            j += 1
        End While
        Return sb.ToString()
    End Function

    Private Sub AlterarTabla(s As List(Of Tok))
        Dim strTabla = s(2).strTexto
        If s(3).Es("add") AndAlso Not s(4).Es("constraint", "primary", "unique", "foreign", "check") Then
            Dim cols = PartirComas(s, 4, s.Count)
            Ejecutar("ALTER TABLE " & strTabla & " " & String.Join(", ", cols.Select(Function(c) "ADD COLUMN " & c(0).strTexto & " " & Columna(c, 1))))
            Registrar(cols.Select(Function(c) c(0).strTexto))
        ElseIf s(3).Es("alter") AndAlso s(4).Es("column") Then
            ' ALTER COLUMN: PostgreSQL no cambia una columna que usan vistas; se borran y se vuelven a crear.
            Dim n = 0, bolCad = False
            Dim strTipo = TipoPg(s, 6, n, bolCad) & If(bolCad, " COLLATE ci", "")
            Dim strNulo = If(s.Skip(6 + n).Any(Function(t) t.Es("not")), ", ALTER COLUMN " & s(5).strTexto & " SET NOT NULL", "")
            Dim vistas = Dependientes(strTabla)
            Using tr = cnn.BeginTransaction()
                For Each v In vistas.AsEnumerable().Reverse()
                    Ejecutar("DROP VIEW IF EXISTS " & v(0) & " CASCADE")
                Next
                Ejecutar("ALTER TABLE " & strTabla & " ALTER COLUMN " & s(5).strTexto & " TYPE " & strTipo & strNulo)
                For Each v In vistas
                    Ejecutar("CREATE VIEW " & v(0) & " AS " & v(1))
                Next
                tr.Commit()
            End Using
        Else
            Ejecutar(Unir(s))
        End If
    End Sub

    ' Vistas que dependen (directa o indirectamente) de la relación, en orden de creación: nombre y definición.
    Private Function Dependientes(strRel As String) As List(Of String())
        Return Leer("WITH RECURSIVE d(oid) AS (SELECT r.ev_class FROM pg_depend x JOIN pg_rewrite r ON r.oid = x.objid " &
                    "WHERE x.classid = 'pg_rewrite'::regclass AND x.refobjid = to_regclass(" & Literal(strRel.ToLower()) & ") AND r.ev_class <> x.refobjid " &
                    "UNION SELECT r.ev_class FROM d JOIN pg_depend x ON x.refobjid = d.oid JOIN pg_rewrite r ON r.oid = x.objid " &
                    "WHERE x.classid = 'pg_rewrite'::regclass AND r.ev_class <> d.oid) " &
                    "SELECT c.relname::text, pg_get_viewdef(c.oid) FROM pg_class c WHERE c.oid IN (SELECT oid FROM d) ORDER BY c.oid")
    End Function

    Private Sub CrearVista(s As List(Of Tok))
        Dim i = s.FindIndex(Function(t) t.Es("as"))
        Dim cuerpo = Traducir(s.GetRange(i + 1, s.Count - i - 1))
        Ejecutar("CREATE VIEW " & s(2).strTexto & " AS " & Unir(cuerpo))
        Registrar({s(2).strTexto}.Concat(NombresVista(cuerpo)))
        ' Las vistas que dependían de una vista borrada vuelven en cuanto se puede.
        For Each p In Leer("SELECT n, def FROM tds.pendientes ORDER BY id")
            Try
                Ejecutar("CREATE VIEW " & p(0) & " AS " & p(1))
                Ejecutar("DELETE FROM tds.pendientes WHERE n = " & Literal(p(0)))
            Catch ex As PostgresException
            End Try
        Next
    End Sub

    ' DROP VIEW: SQL Server deja en pie las vistas que dependen de ella; aquí se guardan para volver a crearlas.
    Private Sub BorrarVista(strVista As String)
        If Leer("SELECT 1 FROM pg_views WHERE viewname = " & Literal(strVista.ToLower()) & " AND schemaname = 'public'").Count = 0 Then
            Throw New ErrorSql(3701, "Cannot drop the view '" & strVista & "', because it does not exist or you do not have permission.")
        End If
        For Each v In Dependientes(strVista)
            Ejecutar("INSERT INTO tds.pendientes (n, def) VALUES (" & Literal(v(0)) & ", " & Literal(v(1)) & ") ON CONFLICT (n) DO UPDATE SET def = EXCLUDED.def")
        Next
        Ejecutar("DROP VIEW " & strVista & " CASCADE")
    End Sub

    Private Sub CrearBase(strNombre As String)
        Using c = Conexion("postgres")
            Try
                Using cmd As New NpgsqlCommand("CREATE DATABASE """ & NombrePg(strNombre) & """", c) : cmd.ExecuteNonQuery() : End Using
            Catch ex As PostgresException When ex.SqlState = "42P04"
                Throw New ErrorSql(1801, "Database '" & strNombre & "' already exists. Choose a different database name.")
            End Try
        End Using
        Using c = Conexion(NombrePg(strNombre))
            Using cmd As New NpgsqlCommand(strInicio, c) : cmd.ExecuteNonQuery() : End Using
        End Using
    End Sub

    Private Sub BorrarBase(strNombre As String, bolSiExiste As Boolean)
        Using c = Conexion("postgres")
            ' WITH (FORCE) ends other sessions on the database, whereas SQL Server refuses to drop
            ' a database that is in use.
            Using cmd As New NpgsqlCommand("DROP DATABASE " & If(bolSiExiste, "IF EXISTS ", "") & """" & NombrePg(strNombre) & """ WITH (FORCE)", c)
                Try
                    cmd.ExecuteNonQuery()
                Catch ex As PostgresException When ex.SqlState = "3D000"
                    Throw New ErrorSql(3701, "Cannot drop the database '" & strNombre & "', because it does not exist or you do not have permission.")
                End Try
            End Using
        End Using
    End Sub

    ' INSERT sin lista de columnas: la columna IDENTITY se salta y el número de valores debe cuadrar, como en SQL Server.
    Private Sub ListaInsert(lst As List(Of Tok))
        Dim v = lst.FindIndex(Function(t) t.Es("values"))
        If v <> 3 Then Return
        Dim cols = Leer("SELECT attname::text, attidentity::text FROM pg_attribute WHERE attrelid = to_regclass(" & Literal(lst(2).Minus) &
                        ") AND attnum > 0 AND NOT attisdropped ORDER BY attnum")
        If cols.Count = 0 Then Return
        Dim libres = cols.Where(Function(c) c(1) = "").Select(Function(c) c(0)).ToList()
        Dim k = v + 1
        While k < lst.Count AndAlso lst(k).EsSimbolo("(")
            Dim f = Cierre(lst, k)
            If PartirComas(lst, k + 1, f).Count <> libres.Count Then
                Throw New ErrorSql(213, "Column name or number of supplied values does not match table definition.")
            End If
            k = f + 2
        End While
        If libres.Count < cols.Count Then lst.InsertRange(3, Tokenizar("(" & String.Join(", ", libres) & ")"))
    End Sub

    ' ---- Procedimientos: se guardan como texto T-SQL y se ejecutan sustituyendo los argumentos ----

    Private Sub GuardarProc(s As List(Of Tok), bolAlter As Boolean)
        Dim strNombre = s(2).strTexto
        Dim i = 3
        While i < s.Count AndAlso Not (s(i).Es("as") AndAlso Not s(i - 1).strTexto.StartsWith("@")) : i += 1 : End While
        Dim strParams = Unir(s.GetRange(3, i - 3))
        Dim strCuerpo = Unir(s.GetRange(i + 1, s.Count - i - 1))
        Dim existe = Leer("SELECT 1 FROM tds.procs WHERE n = " & Literal(strNombre.ToLower())).Count > 0
        If bolAlter AndAlso Not existe Then Throw New ErrorSql(208, "Invalid object name '" & strNombre & "'.")
        If Not bolAlter AndAlso existe Then Throw New ErrorSql(2714, "There is already an object named '" & strNombre & "' in the database.")
        Ejecutar("INSERT INTO tds.procs VALUES (" & Literal(strNombre.ToLower()) & ", " & Literal(strNombre) & ", " & Literal(strParams) & ", " &
                 Literal(strCuerpo) & ") ON CONFLICT (n) DO UPDATE SET params = EXCLUDED.params, cuerpo = EXCLUDED.cuerpo")
    End Sub

    ''' <summary>[EXEC] nombre arg, ... : corre el cuerpo guardado con los argumentos en lugar de los parámetros.</summary>
    Private Sub LlamarProc(s As List(Of Tok), res As List(Of Resultado))
        Dim i = If(s(0).Es("exec", "execute"), 1, 0)
        Dim strNombre = s(i).strTexto
        Dim args = If(i + 1 < s.Count, PartirComas(s, i + 1, s.Count), New List(Of List(Of Tok)))
        ' sp_password changes no password here, unlike SQL Server; it only reports a finished
        ' procedure.
        If strNombre.ToLower() = "sp_password" Then res.Add(New Resultado With {.bolFinProc = True}) : Return
        Dim p = Leer("SELECT params, cuerpo FROM tds.procs WHERE n = " & Literal(strNombre.ToLower()))
        ' Only procedures stored by GuardarProc are found, so SQL Server system procedures other
        ' than sp_password give 2812.
        If p.Count = 0 Then Throw New ErrorSql(2812, "Could not find stored procedure '" & strNombre & "'.")
        Dim valores As New Dictionary(Of String, String)
        Dim decl = Tokenizar(p(0)(0))
        If decl.Count > 1 AndAlso decl(0).EsSimbolo("(") Then decl = decl.GetRange(1, decl.Count - 2)
        Dim k = 0
        For Each d In If(decl.Count = 0, New List(Of List(Of Tok)), PartirComas(decl, 0, decl.Count))
            Dim strPrm = d(0).Minus
            Dim arg = If(k < args.Count, args(k), Nothing)
            Dim nombrado = args.FirstOrDefault(Function(a) a.Count > 2 AndAlso a(0).Minus = strPrm AndAlso a(1).EsSimbolo("="))
            If nombrado IsNot Nothing Then arg = nombrado.Skip(2).ToList()
            Dim igual = d.FindIndex(Function(t) t.EsSimbolo("="))
            If arg Is Nothing AndAlso igual > 0 Then arg = d.Skip(igual + 1).ToList()
            If arg Is Nothing OrElse arg.Count = 0 Then
                Throw New ErrorSql(201, "Procedure or function '" & strNombre & "' expects parameter '" & d(0).strTexto & "', which was not supplied.")
            End If
            valores(strPrm) = Unir(arg) : k += 1
        Next
        Dim cuerpo = Tokenizar(p(0)(1))
        If cuerpo.Count > 1 AndAlso cuerpo(0).Es("begin") AndAlso cuerpo.Last().Es("end") Then cuerpo = cuerpo.GetRange(1, cuerpo.Count - 2)
        ' Arguments are pasted into the body as text rather than passed as typed values, so an
        ' argument expression is evaluated wherever each parameter appears.
        Sustituir(cuerpo, valores)
        Try
            For Each st In Dividir(cuerpo)
                Sentencia(st, res)
            Next
        Finally
            ' DISCARD TEMP drops every temporary table of the session, including ones created
            ' before the call, whereas SQL Server drops only those the procedure created.
            Ejecutar("DISCARD TEMP")
        End Try
        res.Add(New Resultado With {.bolFinProc = True})
    End Sub

    ' ---- Errores de PostgreSQL como los de SQL Server ----

    Private Shared ReadOnly arrErrores As String()() = {
        New String() {"42703", "207", "column (?:\S+\.)?""?([^"" .]+)""?(?: of relation ""[^""]+"")? does not exist", "Invalid column name '{0}'."},
        New String() {"42P01", "208", "relation ""([^""]+)""", "Invalid object name '{0}'."},
        New String() {"42P07", "2714", """([^""]+)""", "There is already an object named '{0}' in the database."},
        New String() {"42701", "2705", "column ""([^""]+)"" of relation ""([^""]+)""", "Column names in each table must be unique. Column name '{0}' in table '{1}' is specified more than once."},
        New String() {"22012", "8134", "", "Divide by zero error encountered."},
        New String() {"22P02", "245", "type (\w+): ""(.*)""", "Conversion failed when converting the varchar value '{1}' to data type {0}."},
        New String() {"22007", "241", "", "Conversion failed when converting date and/or time from character string."},
        New String() {"22008", "242", "", "The conversion of a varchar data type to a datetime data type resulted in an out-of-range value."},
        New String() {"22001", "8152", "", "String or binary data would be truncated."},
        New String() {"22003", "8115", "", "Arithmetic overflow error converting expression to data type numeric."},
        New String() {"23505", "2627", """([^""]+)""", "Violation of PRIMARY KEY constraint '{0}'. Cannot insert duplicate key."},
        New String() {"23502", "515", "column ""([^""]+)""", "Cannot insert the value NULL into column '{0}'; column does not allow nulls. INSERT fails."},
        New String() {"42601", "102", "at or near ""([^""]*)""", "Incorrect syntax near '{0}'."},
        New String() {"57014", "3617", "", "Operation cancelled by user."},
        New String() {"42883", "195", "function (\w+)", "'{0}' is not a recognized built-in function name."}}

    Private Shared Function ErrorDe(ex As PostgresException, s As List(Of Tok)) As ErrorSql
        For Each e In arrErrores
            If e(0) <> ex.SqlState Then Continue For
            Dim m = Regex.Match(ex.MessageText, e(2))
            Dim grupos = m.Groups.Cast(Of Group)().Skip(1).Select(Function(g) Escrito(g.Value, s)).ToArray()
            Return New ErrorSql(CInt(e(1)), String.Format(e(3), grupos.Concat({"", ""}).ToArray()))
        Next
        ' A PostgreSQL error with no entry in arrErrores reaches the client as 50000 with
        ' PostgreSQL's own text, not the number SQL Server would give.
        Return New ErrorSql(50000, ex.MessageText)
    End Function

    ' El nombre como lo escribió la sentencia (PostgreSQL lo da en minúsculas).
    Private Shared Function Escrito(strNombre As String, s As List(Of Tok)) As String
        Dim t = s.FirstOrDefault(Function(x) x.Minus = strNombre)
        If t IsNot Nothing Then Return t.strTexto
        Return If(strNombre = "integer", "int", If(strNombre.StartsWith("tmp_"), "#" & strNombre.Substring(4), strNombre))
    End Function

End Class
