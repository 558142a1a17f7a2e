' Sustituto de SQL Server: traduce el T-SQL que envían los programas al SQL de PostgreSQL.
' Sólo las formas que usa este código (ver README): no es un motor general de T-SQL.

''' <summary>Una pieza léxica: P palabra (nombre, palabra clave, @variable), C cadena 'x', N número, S símbolo.</summary>
Public Class Tok
    Public strTexto As String
    Public chrTipo As Char
    Public Sub New(texto As String, tipo As Char)
        strTexto = texto : chrTipo = tipo
    End Sub
    Public Function Es(ParamArray palabras As String()) As Boolean
        Return chrTipo = "P"c AndAlso palabras.Any(Function(p) String.Equals(p, strTexto, StringComparison.OrdinalIgnoreCase))
    End Function
    Public Function EsSimbolo(s As String) As Boolean
        Return chrTipo = "S"c AndAlso strTexto = s
    End Function
    Public ReadOnly Property Minus As String
        Get
            Return strTexto.ToLowerInvariant()
        End Get
    End Property
End Class

Public Module Traductor

    ' Palabras que terminan la lista de columnas de un SELECT.
    Private ReadOnly arrFinLista As String() = {"from", "into", "where", "group", "order", "having", "union", "except", "intersect"}
    ' Palabras que empiezan una sentencia nueva dentro de un lote o de un procedimiento.
    Private ReadOnly arrInicio As String() = {"select", "insert", "update", "delete", "create", "alter", "drop", "truncate", "exec", "execute", "set", "use"}

    ''' <summary>Parte el texto en piezas; quita comentarios, corchetes, N'' y el esquema dbo; #t pasa a tmp_t.</summary>
    Public Function Tokenizar(strSql As String) As List(Of Tok)
        Dim lst As New List(Of Tok)
        Dim i = 0, n = strSql.Length
        While i < n
            Dim c = strSql(i)
            Dim sig As Char = If(i + 1 < n, strSql(i + 1), ChrW(0))
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso sig = "-"c Then
                While i < n AndAlso strSql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso sig = "*"c Then
                Dim f = strSql.IndexOf("*/", i + 2) : i = If(f < 0, n, f + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso sig = "'"c) Then
                If c <> "'"c Then i += 1
                Dim j = i + 1
                While j < n
                    If strSql(j) = "'"c Then
                        If j + 1 < n AndAlso strSql(j + 1) = "'"c Then j += 2 Else Exit While
                    Else
                        j += 1
                    End If
                End While
                lst.Add(New Tok(strSql.Substring(i, Math.Min(j, n - 1) - i + 1), "C"c)) : i = j + 1
            ElseIf c = "["c OrElse c = """"c Then
                Dim f = strSql.IndexOf(If(c = "["c, "]"c, """"c), i + 1) : If f < 0 Then f = n
                lst.Add(New Tok(strSql.Substring(i + 1, f - i - 1), "P"c)) : i = f + 1
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso Char.IsDigit(sig)) Then
                Dim j = i
                While j < n AndAlso (Char.IsDigit(strSql(j)) OrElse strSql(j) = "."c) : j += 1 : End While
                If j < n AndAlso (strSql(j) = "e"c OrElse strSql(j) = "E"c) AndAlso j + 1 < n AndAlso (Char.IsDigit(strSql(j + 1)) OrElse "+-".Contains(strSql(j + 1))) Then
                    j += 2
                    While j < n AndAlso Char.IsDigit(strSql(j)) : j += 1 : End While
                End If
                lst.Add(New Tok(strSql.Substring(i, j - i), "N"c)) : i = j
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c Then
                Dim j = i + 1
                While j < n AndAlso (Char.IsLetterOrDigit(strSql(j)) OrElse "_@#$".Contains(strSql(j))) : j += 1 : End While
                lst.Add(New Tok(strSql.Substring(i, j - i), "P"c)) : i = j
            Else
                Dim dos = strSql.Substring(i, Math.Min(2, n - i))
                If {">=", "<=", "<>", "!=", "!<", "!>"}.Contains(dos) Then
                    lst.Add(New Tok(dos, "S"c)) : i += 2
                Else
                    lst.Add(New Tok(c.ToString(), "S"c)) : i += 1
                End If
            End If
        End While
        ' dbo.x -> x ; #t -> tmp_t
        Dim r As New List(Of Tok)
        For k = 0 To lst.Count - 1
            If lst(k).Es("dbo") AndAlso k + 1 < lst.Count AndAlso lst(k + 1).EsSimbolo(".") Then
                k += 1 : Continue For
            End If
            If lst(k).chrTipo = "P"c AndAlso lst(k).strTexto.StartsWith("#") Then lst(k).strTexto = "tmp_" & lst(k).strTexto.TrimStart("#"c)
            r.Add(lst(k))
        Next
        Return r
    End Function

    ''' <summary>Vuelve a escribir las piezas como texto.</summary>
    Public Function Unir(lst As IEnumerable(Of Tok)) As String
        Dim sb As New StringBuilder
        Dim ant As Tok = Nothing
        For Each t In lst
            If ant IsNot Nothing AndAlso Not t.EsSimbolo(".") AndAlso Not ant.EsSimbolo(".") Then sb.Append(" "c)
            sb.Append(t.strTexto) : ant = t
        Next
        Return sb.ToString()
    End Function

    ''' <summary>Índice del paréntesis que cierra el que está en i.</summary>
    Public Function Cierre(lst As List(Of Tok), i As Integer) As Integer
        Dim d = 0
        For k = i To lst.Count - 1
            If lst(k).EsSimbolo("(") Then d += 1
            If lst(k).EsSimbolo(")") Then d -= 1 : If d = 0 Then Return k
        Next
        Return lst.Count - 1
    End Function

    ''' <summary>Parte lst(desde..hasta-1) en trozos por las comas de nivel 0.</summary>
    Public Function PartirComas(lst As List(Of Tok), desde As Integer, hasta As Integer) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim d = 0
        For k = desde To hasta - 1
            Dim t = lst(k)
            If t.EsSimbolo("(") Then d += 1
            If t.EsSimbolo(")") Then d -= 1
            If d = 0 AndAlso t.EsSimbolo(",") Then r.Add(New List(Of Tok)) Else r.Last().Add(t)
        Next
        Return r
    End Function

    ''' <summary>Parte un lote (o el cuerpo de un procedimiento) en sentencias: por ';' o por la palabra
    ''' que empieza otra sentencia. CREATE VIEW/PROCEDURE ocupan el lote entero, como en SQL Server.</summary>
    Public Function Dividir(lst As List(Of Tok)) As List(Of List(Of Tok))
        Dim r As New List(Of List(Of Tok))
        If lst.Count > 1 AndAlso lst(0).Es("create", "alter") AndAlso lst(1).Es("view", "procedure", "proc") Then
            r.Add(lst) : Return r
        End If
        Dim act As New List(Of Tok)
        Dim d = 0
        For Each t In lst
            If t.EsSimbolo("(") Then d += 1
            If t.EsSimbolo(")") Then d -= 1
            If d = 0 AndAlso t.EsSimbolo(";") Then
                If act.Count > 0 Then r.Add(act)
                act = New List(Of Tok) : Continue For
            End If
            If d = 0 AndAlso act.Count > 0 AndAlso t.Es(arrInicio) AndAlso Not Sigue(act, t) Then
                r.Add(act) : act = New List(Of Tok)
            End If
            act.Add(t)
        Next
        If act.Count > 0 Then r.Add(act)
        Return r
    End Function

    ' ¿La palabra t sigue siendo parte de la sentencia act?
    Private Function Sigue(act As List(Of Tok), t As Tok) As Boolean
        Dim ant = act.Last()
        If ant.Es("union", "all", "except", "intersect", "on", "as") Then Return True
        If t.Es("set") AndAlso act(0).Es("update") Then Return True
        If t.Es("select") AndAlso act(0).Es("insert") AndAlso Not act.Any(Function(x) x.Es("values", "select")) Then Return True
        If t.Es("drop", "alter") AndAlso act(0).Es("alter") AndAlso act.Count > 2 Then Return True
        Return False
    End Function

    ''' <summary>Tipo de PostgreSQL para el tipo de T-SQL que empieza en lst(i); n = piezas que ocupa.</summary>
    Public Function TipoPg(lst As List(Of Tok), i As Integer, ByRef n As Integer, ByRef bolCadena As Boolean) As String
        Dim strNom = lst(i).Minus
        Dim strArg = ""
        n = 1
        If i + 1 < lst.Count AndAlso lst(i + 1).EsSimbolo("(") Then
            Dim f = Cierre(lst, i + 1)
            strArg = Unir(lst.GetRange(i + 2, f - i - 2)).Replace(" ", "")
            n = f - i + 1
        End If
        bolCadena = {"char", "nchar", "character", "varchar", "nvarchar", "text", "ntext"}.Contains(strNom)
        Dim strPar = If(strArg = "", "", "(" & strArg & ")")
        Select Case strNom
            Case "char", "nchar", "character" : Return "char" & strPar
            Case "varchar", "nvarchar" : Return If(strArg.ToLower() = "max", "text", "varchar" & strPar)
            Case "text", "ntext" : Return "text"
            Case "int", "integer" : Return "integer"
            Case "tinyint", "smallint" : Return "smallint"
            Case "bit" : Return "boolean"
            Case "decimal", "numeric", "dec" : Return "numeric" & If(strPar = "", "(18,0)", strPar)
            Case "money" : Return "numeric(19,4)"
            Case "smallmoney" : Return "numeric(10,4)"
            Case "float" : Return "double precision"
            Case "datetime" : Return "timestamp(3)"
            Case "smalldatetime" : Return "timestamp(0)"
            Case "datetime2" : Return "timestamp" & strPar
            Case "uniqueidentifier" : Return "uuid"
            Case Else : Return strNom & strPar
        End Select
    End Function

    ''' <summary>Traduce una sentencia DML (SELECT, INSERT, UPDATE, DELETE ...) a PostgreSQL.</summary>
    Public Function Traducir(lstIn As List(Of Tok)) As List(Of Tok)
        Dim lst As New List(Of Tok)(lstIn)
        Dim i = 0
        While i < lst.Count
            Dim t = lst(i)
            Dim bolFuncion = i + 1 < lst.Count AndAlso lst(i + 1).EsSimbolo("(")
            If bolFuncion AndAlso t.Es("isnull") Then
                lst(i) = New Tok("COALESCE", "P"c)
            ElseIf bolFuncion AndAlso t.Es("convert") Then
                ' CONVERT(tipo, expr[, estilo]) -> CAST(expr AS tipo)
                Dim f = Cierre(lst, i + 1)
                Dim partes = PartirComas(lst, i + 2, f)
                Dim nuevo As New List(Of Tok) From {New Tok("CAST", "P"c), New Tok("(", "S"c)}
                nuevo.AddRange(partes(1)) : nuevo.Add(New Tok("AS", "P"c)) : nuevo.AddRange(partes(0)) : nuevo.Add(New Tok(")", "S"c))
                lst.RemoveRange(i, f - i + 1) : lst.InsertRange(i, nuevo)
                Continue While
            ElseIf bolFuncion AndAlso t.Es("cast") Then
                ' CAST(x AS tipo): tipo de PostgreSQL; a entero trunca como SQL Server
                Dim f = Cierre(lst, i + 1)
                Dim k = f - 1
                While k > i AndAlso Not lst(k).Es("as") : k -= 1 : End While
                Dim n = 0, bolCad = False
                Dim strTipo = TipoPg(lst, k + 1, n, bolCad)
                lst.RemoveRange(k + 1, f - k - 1) : lst.Insert(k + 1, New Tok(strTipo, "P"c))
                If {"integer", "smallint", "bigint"}.Contains(strTipo) Then
                    lst.Insert(k, New Tok(")", "S"c)) : lst.Insert(i + 2, New Tok("(", "S"c)) : lst.Insert(i + 2, New Tok("trunc", "P"c))
                End If
            ElseIf t.Es("select") Then
                TraducirSelect(lst, i)
            ElseIf t.Es("like") AndAlso i + 1 < lst.Count Then
                ' PostgreSQL no admite LIKE con la intercalación ci: ILIKE (sin distinguir mayúsculas, como
                ' SQL Server) con la intercalación de la base puesta al patrón, que manda sobre la columna
                Dim f = i + 1
                If f + 1 < lst.Count AndAlso lst(f + 1).EsSimbolo("(") Then f += 1
                If lst(f).EsSimbolo("(") Then f = Cierre(lst, f)
                lst(i) = New Tok("ILIKE", "P"c)
                lst.InsertRange(f + 1, {New Tok("COLLATE", "P"c), New Tok("""default""", "P"c)})
            End If
            i += 1
        End While
        If lst.Count > 1 AndAlso lst(0).Es("delete") AndAlso Not lst(1).Es("from") Then lst.Insert(1, New Tok("FROM", "P"c))
        If lst.Count > 1 AndAlso lst(0).Es("insert") AndAlso Not lst(1).Es("into") Then lst.Insert(1, New Tok("INTO", "P"c))
        ' SELECT ... INTO t FROM -> CREATE [TEMP] TABLE t AS SELECT ... FROM
        If lst.Count > 0 AndAlso lst(0).Es("select") Then
            Dim k = FinLista(lst, 1)
            If k < lst.Count AndAlso lst(k).Es("into") Then
                Dim strTabla = lst(k + 1).strTexto
                lst.RemoveRange(k, 2)
                lst.InsertRange(0, Tokenizar("CREATE " & If(strTabla.StartsWith("tmp_"), "TEMP ", "") & "TABLE " & strTabla & " AS"))
            End If
        End If
        Return lst
    End Function

    ''' <summary>Fin de la lista de columnas del SELECT cuya lista empieza en i.</summary>
    Public Function FinLista(lst As List(Of Tok), i As Integer) As Integer
        Dim d = 0
        For k = i To lst.Count - 1
            If lst(k).EsSimbolo("(") Then d += 1
            If lst(k).EsSimbolo(")") Then d -= 1 : If d < 0 Then Return k
            If d = 0 AndAlso lst(k).Es(arrFinLista) Then Return k
        Next
        Return lst.Count
    End Function

    ' TOP n / TOP (100) PERCENT y "alias = expr" en la lista de columnas del SELECT en i.
    Private Sub TraducirSelect(lst As List(Of Tok), i As Integer)
        Dim k = i + 1
        If k < lst.Count AndAlso lst(k).Es("distinct", "all") Then k += 1
        If k < lst.Count AndAlso lst(k).Es("top") Then
            Dim n = If(lst(k + 1).EsSimbolo("("), Cierre(lst, k + 1) - k + 1, 2)
            Dim strCuantos = lst(k + n - If(n = 2, 1, 2)).strTexto
            Dim bolPorc = k + n < lst.Count AndAlso lst(k + n).Es("percent")
            lst.RemoveRange(k, n + If(bolPorc, 1, 0))
            If Not bolPorc Then
                Dim f = FinLista(lst, k)
                While f < lst.Count AndAlso Not lst(f).EsSimbolo(")") : f = FinLista(lst, f + 1) : End While
                lst.InsertRange(f, {New Tok("LIMIT", "P"c), New Tok(strCuantos, "N"c)})
            End If
        End If
        Dim fin = FinLista(lst, k)
        Dim partes = PartirComas(lst, k, fin)
        Dim nuevo As New List(Of Tok)
        For Each p In partes
            If nuevo.Count > 0 Then nuevo.Add(New Tok(",", "S"c))
            If p.Count > 2 AndAlso p(0).chrTipo = "P"c AndAlso Not p(0).strTexto.StartsWith("@") AndAlso p(1).EsSimbolo("=") Then
                nuevo.AddRange(p.Skip(2)) : nuevo.Add(New Tok("AS", "P"c)) : nuevo.Add(p(0))
            Else
                nuevo.AddRange(p)
            End If
        Next
        lst.RemoveRange(k, fin - k) : lst.InsertRange(k, nuevo)
    End Sub

    ''' <summary>Nombres de salida escritos en la lista de columnas del primer SELECT: minúsculas -> como se escribieron.
    ''' Las funciones llamadas ahí quedan en funcs (su columna sin alias sale sin nombre, como en SQL Server).</summary>
    Public Function NombresLista(lst As List(Of Tok), funcs As HashSet(Of String)) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, String)
        Dim i = lst.FindIndex(Function(t) t.Es("select"))
        If i < 0 Then Return d
        Dim fin = FinLista(lst, i + 1)
        For Each p In PartirComas(lst, i + 1, fin)   ' primero el alias (o la columna) de cada elemento
            If p.Count > 0 AndAlso p.Last().chrTipo = "P"c Then d(p.Last().Minus) = p.Last().strTexto
        Next
        For k = i + 1 To fin - 1
            Dim t = lst(k)
            If t.chrTipo <> "P"c Then Continue For
            If k + 1 < fin AndAlso lst(k + 1).EsSimbolo("(") Then
                funcs.Add(t.Minus)
            ElseIf t.Es("case") Then
                funcs.Add("case")
            ElseIf Not d.ContainsKey(t.Minus) Then
                d(t.Minus) = t.strTexto
            End If
        Next
        Return d
    End Function

    ''' <summary>Nombres que define una vista: el alias de cada columna, o el nombre de la columna.</summary>
    Public Function NombresVista(lst As List(Of Tok)) As List(Of String)
        Dim r As New List(Of String)
        Dim i = lst.FindIndex(Function(t) t.Es("select"))
        If i < 0 Then Return r
        For Each p In PartirComas(lst, i + 1, FinLista(lst, i + 1))
            If p.Count > 0 AndAlso p.Last().chrTipo = "P"c Then r.Add(p.Last().strTexto)
        Next
        Return r
    End Function

    ''' <summary>Texto de un valor como literal sin tipo ('x', NULL o número), para sustituir @variables.</summary>
    Public Function Literal(v As Object) As String
        If v Is Nothing OrElse TypeOf v Is DBNull Then Return "NULL"
        If TypeOf v Is String Then Return "'" & CStr(v).Replace("'", "''") & "'"
        If TypeOf v Is DateTime Then Return "'" & CDate(v).ToString("yyyy-MM-dd HH:mm:ss.fff") & "'"
        If TypeOf v Is Boolean Then Return If(CBool(v), "'1'", "'0'")
        Return "'" & Convert.ToString(v, Globalization.CultureInfo.InvariantCulture) & "'"
    End Function

End Module
