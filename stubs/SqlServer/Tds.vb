' Sustituto de SQL Server: el protocolo TDS 7.4 que habla System.Data.SqlClient (el de Mono es el de corefx).
' PRELOGIN sin cifrado (ENCRYPT_NOT_SUP), LOGIN7 con usuario sa, lotes SQL, RPC sp_executesql y ATTENTION.
' Responde LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE/DONEINPROC/DONEPROC, RETURNSTATUS y ERROR.

Public Class SesionTds
    Private ReadOnly cli As TcpClient
    Private ReadOnly stm As NetworkStream
    Private intPaquete As Integer = 4096
    Private ejec As Ejecutor
    Private ms As New MemoryStream
    Private bw As New BinaryWriter(ms, Encoding.Unicode)
    ' SQL_Latin1_General_CP1_CI_AS
    Private Shared ReadOnly bytCotejo As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Private Shared ReadOnly datBase As New DateTime(1900, 1, 1)

    Public Sub New(c As TcpClient)
        cli = c : stm = c.GetStream()
    End Sub

    Public Sub Atender()
        Try
            Do
                Dim bytTipo As Byte
                Dim d = LeerMensaje(bytTipo)
                If d Is Nothing Then Exit Do
                Select Case bytTipo
                    Case &H12 : PreLogin()
                    Case &H10
                        If Not Login(d) Then Enviar() : Exit Do
                    Case &H1 : Lote(Encoding.Unicode.GetString(d, Cabeceras(d), d.Length - Cabeceras(d)), Nothing, False)
                    Case &H3
                        Try
                            Rpc(d)
                        Catch ex As ErrorSql
                            Errores(ex) : Done(&HFE, 2, 0)
                        End Try
                    Case &H6 : Done(&HFD, &H20, 0)
                    Case Else : Done(&HFD, 0, 0)
                End Select
                Enviar()
            Loop
        Catch ex As IOException
        Catch ex As Exception
            Console.WriteLine(ex.ToString())
        Finally
            If ejec IsNot Nothing Then ejec.Cerrar()
            cli.Close()
        End Try
    End Sub

    ' ---- Paquetes ----

    Private Function LeerExacto(n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Dim p = 0
        While p < n
            Dim k = stm.Read(b, p, n - p)
            If k <= 0 Then Return Nothing
            p += k
        End While
        Return b
    End Function

    Private Function LeerMensaje(ByRef bytTipo As Byte) As Byte()
        Dim msg As New MemoryStream
        Do
            Dim h = LeerExacto(8)
            If h Is Nothing Then Return Nothing
            bytTipo = h(0)
            Dim d = LeerExacto(h(2) * 256 + h(3) - 8)
            If d Is Nothing Then Return Nothing
            msg.Write(d, 0, d.Length)
            If (h(1) And 1) <> 0 Then Return msg.ToArray()
        Loop
    End Function

    ' Manda la respuesta preparada en paquetes de tipo 4 (resultado tabular).
    Private Sub Enviar()
        Dim datos = ms.ToArray()
        If datos.Length = 0 Then Return
        ms.SetLength(0)
        Dim p = 0, bytId As Byte = 1
        Do
            Dim n = Math.Min(intPaquete - 8, datos.Length - p)
            Dim bolUltimo = p + n >= datos.Length
            Dim paq(n + 7) As Byte
            paq(0) = 4 : paq(1) = If(bolUltimo, 1, 0) : paq(2) = CByte((n + 8) >> 8) : paq(3) = CByte((n + 8) And 255) : paq(6) = bytId
            Array.Copy(datos, p, paq, 8, n)
            stm.Write(paq, 0, paq.Length)
            p += n : bytId = CByte((bytId + 1) Mod 256)
            If bolUltimo Then Exit Do
        Loop
    End Sub

    ' Largo de ALL_HEADERS al principio de un lote o de una RPC (TDS 7.2 y después).
    Private Shared Function Cabeceras(d As Byte()) As Integer
        If d.Length < 4 Then Return 0
        Dim n = BitConverter.ToInt32(d, 0)
        Return If(n >= 4 AndAlso n <= d.Length, n, 0)
    End Function

    ' ---- Fichas de respuesta ----

    Private Sub BVarChar(s As String)
        bw.Write(CByte(s.Length)) : bw.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Sub Ficha(bytFicha As Byte, escribir As Action)
        bw.Write(bytFicha)
        Dim p = ms.Position
        bw.Write(CUShort(0))
        escribir()
        Dim fin = ms.Position
        ms.Position = p : bw.Write(CUShort(fin - p - 2)) : ms.Position = fin
    End Sub

    Private Sub Done(bytFicha As Byte, intEstado As Integer, lngCuenta As Long, Optional intComando As Integer = &HC1)
        bw.Write(bytFicha) : bw.Write(CUShort(intEstado)) : bw.Write(CUShort(intComando)) : bw.Write(lngCuenta)
    End Sub

    Private Sub EnvChange(bytTipo As Byte, strNuevo As String, strViejo As String)
        Ficha(&HE3, Sub()
                        bw.Write(bytTipo) : BVarChar(strNuevo) : BVarChar(strViejo)
                    End Sub)
    End Sub

    Private Sub Errores(e As ErrorSql)
        Ficha(&HAA, Sub()
                        ' The state byte is always 1 in this stub, while SQL Server sends a state
                        ' that varies with the error.
                        bw.Write(e.intNumero) : bw.Write(CByte(1)) : bw.Write(e.bytClase)
                        bw.Write(CUShort(e.Message.Length)) : bw.Write(Encoding.Unicode.GetBytes(e.Message))
                        BVarChar("SQLSERVER") : BVarChar("") : bw.Write(1)
                    End Sub)
    End Sub

    ' ---- PRELOGIN y LOGIN7 ----

    Private Sub PreLogin()
        ' VERSION (6), ENCRYPTION (1) = 2 no soportado, INSTOPT (1), MARS (1); cabecera de 4 * 5 + 1 bytes
        bw.Write(New Byte() {0, 0, 21, 0, 6, 1, 0, 27, 0, 1, 2, 0, 28, 0, 1, 4, 0, 29, 0, 1, &HFF,
                             16, 0, 7, &HD0, 0, 0, 2, 0, 0})
    End Sub

    Private Shared Function Cadena(d As Byte(), i As Integer) As String
        Return Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, i), BitConverter.ToUInt16(d, i + 2) * 2)
    End Function

    Private Function Login(d As Byte()) As Boolean
        Dim strUsuario = Cadena(d, 40), strBase = Cadena(d, 68)
        Dim clave = d.Skip(BitConverter.ToUInt16(d, 44)).Take(BitConverter.ToUInt16(d, 46) * 2).
                      Select(Function(b) CByte((((b Xor &HA5) And &HF) << 4) Or ((b Xor &HA5) >> 4))).ToArray()
        If strBase = "" Then strBase = "master"
        ' Only the login sa is accepted, and when no --password was given any password passes; SQL
        ' Server instead checks each login name and password against its own logins.
        If Not strUsuario.Equals("sa", StringComparison.OrdinalIgnoreCase) OrElse
           (Principal.strClave <> "" AndAlso Encoding.Unicode.GetString(clave) <> Principal.strClave) Then
            FallaLogin(Nothing, strUsuario) : Return False
        End If
        ejec = Ejecutor.Abrir(strBase)
        If ejec Is Nothing Then
            ' SQL Server manda antes el error 4060, que este cliente toma por pasajero y reintenta a los 10 s;
            ' con el mismo texto bajo el 18456 el fallo es inmediato.
            FallaLogin(New ErrorSql(18456, "Cannot open database """ & strBase & """ requested by the login. The login failed.", 14), strUsuario)
            Return False
        End If
        Dim intPedido = BitConverter.ToInt32(d, 8)
        EnvChange(1, strBase, "master")
        Ficha(&HE3, Sub()
                        bw.Write(CByte(7)) : bw.Write(CByte(5)) : bw.Write(bytCotejo) : bw.Write(CByte(0))
                    End Sub)
        If intPedido >= 512 AndAlso intPedido <= 32767 Then EnvChange(4, intPedido.ToString(), "4096")
        Ficha(&HAD, Sub()
                        ' LOGINACK always reports TDS 7.4 and a fixed program name and version,
                        ' whatever the client asked for; SQL Server reports its own version and
                        ' the TDS version agreed with the client.
                        bw.Write(CByte(1)) : bw.Write(New Byte() {&H74, 0, 0, 4}) : BVarChar("Microsoft SQL Server") : bw.Write(New Byte() {16, 0, 7, &HD0})
                    End Sub)
        Done(&HFD, 0, 0)
        Enviar()
        If intPedido >= 512 AndAlso intPedido <= 32767 Then intPaquete = intPedido
        Return True
    End Function

    Private Sub FallaLogin(e As ErrorSql, strUsuario As String)
        If e IsNot Nothing Then Errores(e)
        Errores(New ErrorSql(18456, "Login failed for user '" & strUsuario & "'.", 14))
        Done(&HFD, 2, 0)
    End Sub

    ' ---- Lotes y RPC ----

    Private Sub Lote(strSql As String, prm As Dictionary(Of String, String), bolRpc As Boolean)
        Dim res As New List(Of Resultado)
        Dim err As ErrorSql = Nothing
        ' Si mientras corre llega ATTENTION o el cliente cierra, se cancela la sentencia en PostgreSQL.
        Dim vigia As New Timer(Sub(o) If cli.Client.Poll(0, SelectMode.SelectRead) Then ejec.Cancelar(), Nothing, 200, 200)
        Try
            ejec.EjecutarLote(strSql, prm, res)
        Catch ex As ErrorSql
            err = ex
        Catch ex As Exception
            err = New ErrorSql(50000, ex.Message)
        End Try
        Using h As New ManualResetEvent(False)
            vigia.Dispose(h) : h.WaitOne()
        End Using
        If err IsNot Nothing Then
            Console.WriteLine(ejec.strBase & " error " & err.intNumero & ": " & err.Message & vbLf & "   " & strSql)
        End If
        For Each r In res
            If r.bolFinProc Then
                ' RETURNSTATUS is always 0 here, whereas SQL Server sends the value the procedure
                ' returned.
                bw.Write(CByte(&H79)) : bw.Write(0) : Done(&HFE, 1, 0)
                Continue For
            End If
            If r.lstNombres IsNot Nothing Then Filas(r)
            Done(If(bolRpc, &HFF, &HFD), 1 Or If(r.lngCuenta >= 0, &H10, 0), Math.Max(r.lngCuenta, 0), r.intComando)
        Next
        If err IsNot Nothing Then Errores(err)
        Dim intFin = If(err Is Nothing, 0, 2)
        If bolRpc Then
            ' RETURNSTATUS is again fixed at 0 for every RPC, unlike SQL Server, which reports the
            ' called procedure's return value.
            bw.Write(CByte(&H79)) : bw.Write(0) : Done(&HFE, intFin, 0)
        Else
            Done(&HFD, intFin, 0)
        End If
    End Sub

    Private Sub Rpc(d As Byte())
        Dim p = Cabeceras(d)
        Dim n = BitConverter.ToUInt16(d, p) : p += 2
        Dim strProc As String
        If n = &HFFFF Then
            ' Of the numbered procedure IDs only 10 (sp_executesql) is recognized; any other ID,
            ' such as SQL Server's sp_prepare or sp_execute, gives an empty name and so an EXEC
            ' with no procedure name.
            strProc = If(BitConverter.ToUInt16(d, p) = 10, "sp_executesql", "") : p += 2
        Else
            strProc = Encoding.Unicode.GetString(d, p, n * 2) : p += n * 2
        End If
        p += 2
        Dim nombres As New List(Of String), valores As New List(Of Object)
        While p < d.Length AndAlso d(p) <> &H80 AndAlso d(p) <> &HFF
            n = d(p) : p += 1
            nombres.Add(Encoding.Unicode.GetString(d, p, n * 2).ToLowerInvariant()) : p += n * 2 + 1
            valores.Add(Valor(d, p))
        End While
        If strProc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim prm As New Dictionary(Of String, String)
            For k = 2 To nombres.Count - 1
                prm(nombres(k)) = Literal(valores(k))
            Next
            Lote(CStr(valores(0)), prm, True)
        Else
            Lote("EXEC " & strProc & " " & String.Join(", ", valores.Select(AddressOf Literal)), Nothing, True)
        End If
    End Sub

    ' Lee TYPE_INFO y el valor de un parámetro de RPC; Nothing es NULL.
    Private Shared Function Valor(d As Byte(), ByRef p As Integer) As Object
        Dim bytTipo = d(p) : p += 1
        Dim fijo = Array.IndexOf(New Byte() {&H30, &H34, &H38, &H7F}, bytTipo)
        Dim b As Byte()
        Select Case bytTipo
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24, &H30, &H34, &H38, &H7F
                If fijo >= 0 Then
                    b = d.Skip(p).Take(New Integer() {1, 2, 4, 8}(fijo)).ToArray()
                Else
                    p += 1 : b = d.Skip(p + 1).Take(d(p)).ToArray() : p += 1
                End If
                p += b.Length
                If b.Length = 0 Then Return Nothing
                Select Case bytTipo
                    Case &H68 : Return b(0) <> 0
                    Case &H6D : Return If(b.Length = 4, CDbl(BitConverter.ToSingle(b, 0)), BitConverter.ToDouble(b, 0))
                    Case &H6E : Return If(b.Length = 4, BitConverter.ToInt32(b, 0), BitConverter.ToInt32(b, 0) * 4294967296D + BitConverter.ToUInt32(b, 4)) / 10000D
                    Case &H6F
                        If b.Length = 4 Then Return datBase.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2))
                        Return datBase.AddDays(BitConverter.ToInt32(b, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) / 0.3))
                    Case &H24 : Return New Guid(b).ToString()
                    Case Else : Return CLng(New BigInteger(b.Concat(New Byte() {If(b.Last() >= 128, CByte(255), CByte(0))}).ToArray()))
                End Select
            Case &H6A, &H6C
                Dim bytEscala = d(p + 2) : p += 3
                b = d.Skip(p + 1).Take(d(p)).ToArray() : p += 1 + b.Length
                If b.Length = 0 Then Return Nothing
                Dim v = New BigInteger(b.Skip(1).Concat(New Byte() {0}).ToArray())
                Dim s = BigInteger.Abs(v).ToString().PadLeft(bytEscala + 1, "0"c)
                Return If(b(0) = 0, "-", "") & s.Substring(0, s.Length - bytEscala) & If(bytEscala > 0, "." & s.Substring(s.Length - bytEscala), "")
            Case &HE7, &HEF, &HA7, &HAF, &HA5, &HAD, &H63, &H23
                Dim bolLargo = bytTipo = &H63 OrElse bytTipo = &H23
                Dim intMax = If(bolLargo, -1, CInt(BitConverter.ToUInt16(d, p)))
                p += If(bolLargo, 4, 2) + If(bytTipo = &HA5 OrElse bytTipo = &HAD, 0, 5)
                Dim datos As New MemoryStream
                If intMax = &HFFFF Then
                    If BitConverter.ToUInt64(d, p) = UInt64.MaxValue Then p += 8 : Return Nothing
                    p += 8
                    Do
                        Dim k = BitConverter.ToInt32(d, p) : p += 4
                        If k = 0 Then Exit Do
                        datos.Write(d, p, k) : p += k
                    Loop
                Else
                    Dim k = If(bolLargo, BitConverter.ToInt32(d, p), BitConverter.ToUInt16(d, p)) : p += If(bolLargo, 4, 2)
                    If k = &HFFFF OrElse k = -1 Then Return Nothing
                    datos.Write(d, p, k) : p += k
                End If
                Select Case bytTipo
                    ' Single-byte text parameters are decoded as code page 1252 whatever collation
                    ' the client sent in TYPE_INFO, since its five bytes are skipped above; SQL
                    ' Server decodes them by that collation.
                    Case &HA7, &HAF, &H23 : Return Encoding.GetEncoding(1252).GetString(datos.ToArray())
                    Case &HA5, &HAD : Return "0x" & Convert.ToHexString(datos.ToArray())
                    Case Else : Return Encoding.Unicode.GetString(datos.ToArray())
                End Select
            Case &H28, &H29, &H2A, &H2B
                Dim bytEscala As Byte = If(bytTipo = &H28, 0, d(p)) : If bytTipo <> &H28 Then p += 1
                b = d.Skip(p + 1).Take(d(p)).ToArray() : p += 1 + b.Length
                If b.Length = 0 Then Return Nothing
                Dim intHora = If(bytTipo = &H28, 0, b.Length - If(bytTipo = &H2B, 5, If(bytTipo = &H29, 0, 3)))
                Dim lngHora = New BigInteger(b.Take(intHora).Concat(New Byte() {0}).ToArray())
                Dim fecha = If(bytTipo = &H29, DateTime.MinValue, DateTime.MinValue.AddDays(b(intHora) Or (CInt(b(intHora + 1)) << 8) Or (CInt(b(intHora + 2)) << 16)))
                Return fecha.AddTicks(CLng(lngHora * BigInteger.Pow(10, 7 - bytEscala)))
            Case Else
                ' Types not listed above, such as xml, sql_variant or table-valued parameters, are
                ' rejected with error 50000, whereas SQL Server accepts them.
                Throw New ErrorSql(50000, "Tipo de parámetro no soportado: 0x" & bytTipo.ToString("X2"))
        End Select
    End Function

    ' ---- Filas: COLMETADATA y ROW con los tipos que daría SQL Server ----

    ' Tipo TDS de una columna por su tipo de PostgreSQL: I int, L bigint, S smallint, D decimal, C nchar(n),
    ' V nvarchar(n), M nvarchar(max), T datetime, F date, B bit, R float.
    Private Class Col
        Public chrTipo As Char
        Public intLargo, intPrecision, intEscala As Integer
    End Class

    Private Shared Function ColDe(strTipo As String, r As Resultado, i As Integer) As Col
        Dim m = Regex.Match(strTipo, "^([a-z ]+?)(?:\((\d+)(?:, ?(\d+))?\))?( with(out)? time zone)?$")
        Dim strBase = If(m.Success, m.Groups(1).Value, strTipo)
        Dim n = If(m.Success AndAlso m.Groups(2).Success, CInt(m.Groups(2).Value), -1)
        ' Any PostgreSQL type not matched below keeps this nvarchar(max) default, so a uuid column
        ' reaches the client as text; SQL Server would describe such a column as uniqueidentifier.
        Dim c As New Col With {.chrTipo = "M"c, .intLargo = n}
        Select Case strBase
            Case "integer" : c.chrTipo = "I"c
            Case "smallint" : c.chrTipo = "S"c
            Case "bigint"
                ' COUNT y SUM de int: int, como en SQL Server
                c.chrTipo = If(r.lstFilas.All(Function(f) f(i) Is Nothing OrElse Math.Abs(CLng(f(i))) <= Integer.MaxValue), "I"c, "L"c)
            Case "numeric"
                c.chrTipo = "D"c
                If n > 0 Then
                    c.intPrecision = n : c.intEscala = If(m.Groups(3).Success, CInt(m.Groups(3).Value), 0)
                Else
                    ' sin precisión (expresiones): la escala mayor de los valores, sin pasar de 28 dígitos
                    Dim vals = r.lstFilas.Where(Function(f) f(i) IsNot Nothing).Select(Function(f) f(i).TrimStart("-"c).Split("."c)).ToList()
                    Dim intEnteros = vals.Select(Function(v) v(0).TrimStart("0"c).Length).DefaultIfEmpty(0).Max()
                    c.intPrecision = 38
                    c.intEscala = Math.Max(0, Math.Min(If(vals.Count = 0, 2, vals.Max(Function(v) If(v.Length > 1, v(1).Length, 0))), 28 - intEnteros))
                End If
            Case "character" : c.chrTipo = If(n > 0 AndAlso n <= 4000, "C"c, "M"c)
            Case "character varying" : c.chrTipo = If(n > 0 AndAlso n <= 4000, "V"c, "M"c)
            Case "timestamp" : c.chrTipo = "T"c
            Case "date" : c.chrTipo = "F"c
            Case "boolean" : c.chrTipo = "B"c
            Case "double precision", "real" : c.chrTipo = "R"c
        End Select
        Return c
    End Function

    Private Sub Filas(r As Resultado)
        Dim cols = r.lstTipos.Select(Function(t, i) ColDe(t, r, i)).ToList()
        bw.Write(CByte(&H81)) : bw.Write(CUShort(cols.Count))
        For i = 0 To cols.Count - 1
            Dim c = cols(i)
            bw.Write(0) : bw.Write(CUShort(1))
            Select Case c.chrTipo
                Case "I"c, "S"c, "L"c : bw.Write(New Byte() {&H26, If(c.chrTipo = "I"c, 4, If(c.chrTipo = "S"c, 2, 8))})
                Case "D"c : bw.Write(New Byte() {&H6A, 17, CByte(c.intPrecision), CByte(c.intEscala)})
                Case "C"c, "V"c : bw.Write(CByte(If(c.chrTipo = "C"c, &HEF, &HE7))) : bw.Write(CUShort(c.intLargo * 2)) : bw.Write(bytCotejo)
                Case "M"c : bw.Write(CByte(&HE7)) : bw.Write(CUShort(&HFFFF)) : bw.Write(bytCotejo)
                Case "T"c : bw.Write(New Byte() {&H6F, 8})
                Case "F"c : bw.Write(CByte(&H28))
                Case "B"c : bw.Write(New Byte() {&H68, 1})
                Case "R"c : bw.Write(New Byte() {&H6D, 8})
            End Select
            BVarChar(r.lstNombres(i))
        Next
        For Each f In r.lstFilas
            bw.Write(CByte(&HD1))
            For i = 0 To cols.Count - 1
                Dato(cols(i), f(i))
            Next
        Next
    End Sub

    Private Sub Dato(c As Col, v As String)
        If v Is Nothing Then
            If c.chrTipo = "C"c OrElse c.chrTipo = "V"c Then bw.Write(CUShort(&HFFFF)) Else If c.chrTipo = "M"c Then bw.Write(UInt64.MaxValue) Else bw.Write(CByte(0))
            Return
        End If
        Dim inv = CultureInfo.InvariantCulture
        Select Case c.chrTipo
            Case "I"c : bw.Write(CByte(4)) : bw.Write(CInt(Long.Parse(v)))
            Case "S"c : bw.Write(CByte(2)) : bw.Write(Short.Parse(v))
            Case "L"c : bw.Write(CByte(8)) : bw.Write(Long.Parse(v))
            Case "D"c
                Dim partes = v.TrimStart("-"c).Split("."c)
                Dim strFrac = If(partes.Length > 1, partes(1), "") & New String("0"c, c.intEscala)
                Dim valor = BigInteger.Parse(partes(0) & strFrac.Substring(0, c.intEscala))
                If strFrac.Length > c.intEscala AndAlso strFrac(c.intEscala) >= "5"c Then valor += 1
                Dim b(15) As Byte
                Dim bv = valor.ToByteArray()
                Array.Copy(bv, b, Math.Min(16, bv.Length))
                bw.Write(CByte(17)) : bw.Write(CByte(If(v.StartsWith("-"), 0, 1))) : bw.Write(b)
            Case "C"c, "V"c : bw.Write(CUShort(v.Length * 2)) : bw.Write(Encoding.Unicode.GetBytes(v))
            Case "M"c
                Dim b = Encoding.Unicode.GetBytes(v)
                bw.Write(CULng(b.Length))
                If b.Length > 0 Then bw.Write(b.Length) : bw.Write(b)
                bw.Write(0)
            Case "T"c
                Dim f = DateTime.Parse(v, inv)
                Dim intDias = CInt(Math.Floor((f - datBase).TotalDays))
                Dim lngTic = CLng(Math.Round((f - datBase.AddDays(intDias)).TotalMilliseconds * 0.3))
                If lngTic >= 25920000 Then intDias += 1 : lngTic = 0
                bw.Write(CByte(8)) : bw.Write(intDias) : bw.Write(CUInt(lngTic))
            Case "F"c
                Dim intDias = (DateTime.Parse(v, inv) - DateTime.MinValue).Days
                bw.Write(CByte(3)) : bw.Write(CByte(intDias And 255)) : bw.Write(CByte((intDias >> 8) And 255)) : bw.Write(CByte(intDias >> 16))
            Case "B"c : bw.Write(CByte(1)) : bw.Write(CByte(If(v = "t", 1, 0)))
            Case "R"c : bw.Write(CByte(8)) : bw.Write(Double.Parse(v, inv))
        End Select
    End Sub

End Class
