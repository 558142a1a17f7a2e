Imports System.Data.SqlClient

' Rutinas que las piezas de frmAnv_ManAcuDiaAnt llaman y que no están en ningún archivo, escritas
' desde sus llamadas y las tablas que llenan. Calcular_PlusVendidos es la de frmAnv_ManBorDiaAnt.
Partial Public Class frmAnv_ManAcuDiaAnt

#Region " Forma "

    ''' <summary>
    ''' Before each Open the connection string is set again, and the Finally block closes and
    ''' disposes the connection on every path, including failure before Open.
    ''' </summary>
    Private Sub Limite_Fechas()
        ' Fecha menor, mayor y días acumulados en AnvVtaTot; sin ventas, la fecha de hoy
        Dim datFecha1, datFecha2 As Date
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' MIN over an empty AnvVtaTot returns DBNull, which cannot be converted to Date,
                ' so the inner Catch supplies Today. MAX below does the same.
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try
            strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            ' If this query or the connection fails, the outer Catch skips the label updates and
            ' the labels keep their previous text.
            lblDias.Text = cmdAnv.ExecuteScalar.ToString
            lblFec1.Text = datFecha1.ToShortDateString
            lblFec2.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Sub Activar_botones()
        AcumularToolStripButton.Enabled = True
        InstalarToolStripButton.Enabled = True
    End Sub

#End Region

#Region " Inicio del día "

    ''' <summary>
    ''' This must run before Grabar_AnvClaTot and the other accumulating routines, because it
    ''' creates the arrays they index into.
    ''' </summary>
    Private Sub Inicia_camposCalcular()
        ' Acumuladores del día en cero: localidades 1 a 15 (A a F), tipos 1 a 3 (A, B, otros),
        ' formas de pago 0 a 9, meses 1 a 12, tipos de cliente 1 a 5, y nombres por clave de
        ' supercategoría (1 dígito), categoría (2) y subcategoría (3)
        ReDim decImp(15), decAjuImp(15), decDscLoc(15), decUni(15), decCanImp(15), decCanUni(15), decIva(15)
        ReDim decAbi(15), decProImp(15), decEfeImp(15), decTarjImp(15), decOtrImp(15), decCamImp(15), decTotImp(15)
        ReDim intPluLoc(15), intCanReg(15), intAjuReg(15), intCue(15), intNot(15), intPer(15)
        ReDim intEfeNum(15), intTarNum(15), intProNum(15), intOtrNum(15)
        ReDim decVtaLocTip(15, 3), decIvaLocTip(15, 3), decPluLocTip(15, 3), intPluDifLocTip(15, 3), intPluTotLocTip(15, 3)
        ReDim decVtaTip(3), decDscTip(3), decIvaTip(3), decPluTip(3), intPluTip(3), intMenTip(3), intPluDifTip(3), intPluTotTip(3)
        ReDim decPagImp(9), intPagNum(9)
        ReDim decVecVta(12), decVSub(12), decVIva(12), decVTot(12), decVTar(12), decVCai(12), decVCar(12), decVecEfe(12)
        ReDim decVDia(12), decVCta(12), decVNot(12), decVCli(12), decVPlu(12), decVAli(12), decVBeb(12), decVOtr(12), decVPro(12), decVTan(12)
        ' Bound 5 gives slots 0 to 5, so Grabar_AnvClaTot can use types 1 to 5 directly as
        ' indexes.
        ReDim decVtaCla(5), decIvaCla(5), decPluCla(5)
        ReDim strSupT(8), strNomSup(9), strNcoSup(9), strNomCat(99), strNcoCat(99), strNomSub(999), strNcoSub(999)

        decImpTot = 0 : decAjuImpTot = 0 : decIvaTot = 0 : decUniTot = 0 : decProImpTot = 0
        decCanImpTot = 0 : decCanUniTot = 0 : decTot0 = 0 : decTot1 = 0 : decAbie = 0
        decEfec = 0 : decTarj = 0 : decTarjTot = 0 : decOtro = 0 : decCamb = 0 : decPorDsc = 0
        intPerTot = 0 : intCueTot = 0 : intNotTot = 0 : intAjuRegTot = 0 : intCanRegTot = 0 : intPluDifTot = 0
        intEfecNum = 0 : intTarjNum = 0 : intPropNum = 0 : intOtroNum = 0
        bolCanc = False
    End Sub

    Private Sub Cargar_Salones()
        ' Salones con su rango de cuentas (AnvSalon)
        datSalon = New DataTable
        Try
            ' Fill opens cnnBDAnv itself if it is closed and leaves it as it found it. On any
            ' failure datSalon stays empty, so Grabar_VentaPorSalon writes no salon rows.
            dapDatos.SelectCommand = New SqlCommand("SELECT * FROM vwSalon", cnnBDAnv)
            dapDatos.Fill(datSalon)
        Catch ex As Exception
        Finally
            dapDatos.Dispose()
        End Try
    End Sub

    Private Sub Grabar_Plu9()
        ' Pagos del día (plus 9...) de ORDER1 en AnvOr9, para las cortesías de cada cuenta
        Dim strLinea9 As String
        Try
            ' Emptying AnvOr9 first leaves only the current file's payments in it.
            ' Calcular_Cortesias reads AnvOr9, so this must run before it.
            Ejecutar("DELETE FROM AnvOr9")
            ' File number 8 is also used by Grabar_VentaPorSalon, so the two cannot run at the
            ' same time.
            FileOpen(8, strPathTrf & "\" & strOrder1, OpenMode.Input)
            Do While Not EOF(8)
                strLinea9 = LineInput(8)
                ' Mid$ is 1-based. The line must have "1" at position 9 and "9" at position 31,
                ' where the plu starts, and must not have "V" at position 30.
                If Mid$(strLinea9, 9, 1) = "1" And Mid$(strLinea9, 31, 1) = "9" And Mid$(strLinea9, 30, 1) <> "V" Then
                    ' Each slice maps to a column in the order listed. For example,
                    ' Mid$(strLinea9, 31, 5) takes characters 31 to 35 into AnvOr9_Plu. Val turns
                    ' a non-numeric amount into 0.
                    Ejecutar("INSERT INTO AnvOr9 (AnvOr9_Cta, AnvOr9_Hor, AnvOr9_Plu, AnvOr9_Noc, AnvOr9_Imp, AnvOr9_Mea, AnvOr9_Meo, AnvOr9_Ptr, AnvOr9_Loc) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                             Mid$(strLinea9, 21, 6), Mid$(strLinea9, 5, 4), Mid$(strLinea9, 31, 5), Mid$(strLinea9, 37, 8), CDec(Val(Mid$(strLinea9, 70, 8))),
                             Mid$(strLinea9, 91, 4), Mid$(strLinea9, 95, 4), Mid$(strLinea9, 117, 5), Mid$(strLinea9, 111, 1))
                End If
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(8)
        End Try
    End Sub

    Private Sub Leer_Pos()
        ' Localidad de la terminal strTPos (AnvPos)
        Dim cmdPos As New SqlCommand("SELECT aLoc FROM vwPos WHERE aCve = @p0", cnnBDAnvPos)
        strLocal = ""
        Try
            cmdPos.Parameters.AddWithValue("@p0", strTPos)
            ' ExecuteScalar returns Nothing when no row matches. Calling ToString on it throws,
            ' the exception is swallowed, and strLocal stays empty. cnnBDAnvPos must already be
            ' open.
            strLocal = cmdPos.ExecuteScalar.ToString.Trim
        Catch ex As Exception
        Finally
            cmdPos.Dispose()
        End Try
    End Sub

#End Region

#Region " Renglones "

    Private Sub Asigna_DecPorIva()
        ' Tasa de iva del renglón: la de los parámetros
        decPorIva = modIva
    End Sub

    Private Sub Define_intTip()
        ' Tipo de la supercategoría en modVecPrm, como lo lee frmAnv_FecPag: 0 A, 1 B, 2 otros; cualquier
        ' otro valor cuenta como A
        Select Case strTip
            Case "1"
                intTip = 2
            Case "2"
                intTip = 3
            Case Else
                intTip = 1
        End Select
    End Sub

    Private Sub Define_strTip()
        ' This maps back to letters, and types 3 and up all become "O". For example, strTip "2"
        ' gives intTip 3, which gives "O".
        Select Case intTip
            Case 1
                strTip = "A"
            Case 2
                strTip = "B"
            Case Else
                strTip = "O"
        End Select
    End Sub

    Private Sub Calcular_Cortesias()
        ' Total pagado (decCta) y pagado en cortesías, plus 94... (decCor), de la cuenta strPtr
        decCor = 0
        decCta = 0
        Try
            ' Valor turns the NULL from a SUM with no rows into 0. decCor only counts plus
            ' starting with "94", a subset of the plus starting with "9" that Grabar_Plu9 loads.
            decCta = Valor(Ejecutar("SELECT SUM(AnvOr9_Imp) FROM AnvOr9 WHERE AnvOr9_Ptr = @p0", strPtr))
            decCor = Valor(Ejecutar("SELECT SUM(AnvOr9_Imp) FROM AnvOr9 WHERE AnvOr9_Ptr = @p0 AND AnvOr9_Plu LIKE '94%'", strPtr))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Alta_plu()
        ' Plu vendido en el día (AnvPlu) con el tipo de su supercategoría
        intSup = CInt(Val(Mid(strNumPlu, 1, 1)))
        strTip = ""
        If intSup > 0 Then strTip = Mid(modVecPrm, intSup, 1)
        Call Define_intTip()
        ' strTip is overwritten with a letter here, so AnvPlu stores "A", "B" or "O". With plu
        ' "31020" and "2" as the third character of modVecPrm, that gives intTip 3 and "O".
        Call Define_strTip()
        Try
            ' A plu already in AnvPlu is never updated, so it keeps the name and type it was first
            ' stored with.
            If Ejecutar("SELECT COUNT(AnvPlu_Plu) FROM AnvPlu WHERE AnvPlu_Plu = @p0", strNumPlu) = 0 Then
                Ejecutar("INSERT INTO AnvPlu VALUES (@p0, @p1, @p2)", strNumPlu, strNomPlu, strTip)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Alta_pluLoc()
        Try
            ' Each plu and locality pair is stored once, however many sales lines repeat it.
            If Ejecutar("SELECT COUNT(AnvPluLoc_Plu) FROM AnvPluLoc WHERE AnvPluLoc_Plu = @p0 AND AnvPluLoc_Loc = @p1", strNumPlu, strLoc) = 0 Then
                Ejecutar("INSERT INTO AnvPluLoc VALUES (@p0, @p1)", strNumPlu, strLoc)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Alta_pluMro()
        ' El mesero se toma del renglón como lo hace Calcular_venta después de esta llamada
        Dim strMroPlu As String = Mid$(strLinea, 91, 4)
        ' The tenth character of modVecPrm selects characters 95 to 98 instead of 91 to 94.
        If Mid$(modVecPrm, 10, 1) = "1" Then strMroPlu = Mid$(strLinea, 95, 4)
        ' In VB an empty string equals Nothing. A line too short to reach the slice makes Mid$
        ' return "", which is stored as "0000".
        If strMroPlu = Nothing Then strMroPlu = "0000"
        Try
            If Ejecutar("SELECT COUNT(AnvPluMro_Plu) FROM AnvPluMro WHERE AnvPluMro_Plu = @p0 AND AnvPluMro_Mro = @p1", strNumPlu, strMroPlu) = 0 Then
                Ejecutar("INSERT INTO AnvPluMro VALUES (@p0, @p1)", strNumPlu, strMroPlu)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Alta_Mro()
        ' Mesero del día en AnvMro, con su nombre del catálogo POS-B
        Leer_Mro()
        ' Leer_Mro sets bolExisteRegistro, so a mesero already in AnvMro is not inserted again.
        If bolExisteRegistro Then Exit Sub
        strNomCorR = ""
        strRegistro = Space(64)     ' un registro de POS-B
        Leer_NombreMesero()
        ' The name from strNomCorR is used only when strNomCor came back empty.
        If strNomCor = "" Then strNomCor = strNomCorR.Trim
        strNomLar = strNomLar.Trim
        Try
            Ejecutar("INSERT INTO AnvMro VALUES (@p0, @p1, @p2, @p3)", strNumMro, strNomLar, strNomCor, strClasif)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Actualizar_VtaMro()
        ' Quita los meseros del día sin venta
        Borra_VtaMro()
    End Sub

#End Region

#Region " Acumulados leídos "

    Private Sub Leer_VentaPlu()
        ' When no row exists, Leer_Renglon returns Nothing and Valor turns every field into 0, so
        ' the accumulators start from zero.
        Asigna_AcumPlu(Leer_Renglon("AnvVtaPlu", "AnvVtaPlu_PluFecha", strPluFecha), "AnvVtaPlu_")
    End Sub

    Private Sub Leer_VentaPluLoc()
        Asigna_AcumPlu(Leer_Renglon("AnvVtaPluLoc", "AnvVtaPluLoc_PluFechaLoc", strPluFechaLoc), "AnvVtaPluLoc_")
    End Sub

    ''' <summary>
    ''' The prefix selects the table's columns. For example, "AnvVtaPlu_" &amp; "VtaImporte" reads
    ''' AnvVtaPlu_VtaImporte.
    ''' </summary>
    Private Sub Asigna_AcumPlu(ByVal drPlu As DataRow, ByVal strPre As String)
        decImpPluA = Valor(drPlu, strPre & "VtaImporte")
        decIvaPluA = Valor(drPlu, strPre & "Iva")
        decCanPluA = Valor(drPlu, strPre & "VtaUnidades")
        decImpPluCancA = Valor(drPlu, strPre & "CancImporte")
        decCanPluCancA = Valor(drPlu, strPre & "CancUnidades")
        intRegPluCancA = Valor(drPlu, strPre & "CancRegs")
    End Sub

    Private Sub Leer_VentaMro()
        Dim drMro As DataRow = Leer_Renglon("AnvVtaMro", "AnvVtaMro_NumFecha", strMroFecha)
        decImpMroA = Valor(drMro, "AnvVtaMro_Importe")
        decIvaMroA = Valor(drMro, "AnvVtaMro_Iva")
        decCanMroA = Valor(drMro, "AnvVtaMro_Unidades")
        decImpMroCancA = Valor(drMro, "AnvVtaMro_CancImporte")
        decCanMroCancA = Valor(drMro, "AnvVtaMro_CancUnidades")
        intRegMroCancA = Valor(drMro, "AnvVtaMro_CancRegistros")
        decProMroA = Valor(drMro, "AnvVtaMro_Propina")
        decProNumMroA = Valor(drMro, "AnvVtaMro_ProNum")
        decTarImpMroA = Valor(drMro, "AnvVtaMro_TarImp")
        decTarNumMroA = Valor(drMro, "AnvVtaMro_TarNum")
        intCtaMroA = Valor(drMro, "AnvVtaMro_Cuentas")
        intNotMroA = Valor(drMro, "AnvVtaMro_Notas")
        intPerMroA = Valor(drMro, "AnvVtaMro_Personas")
    End Sub

    Private Sub Leer_MroPluFec()
        Dim drMro As DataRow = Leer_Renglon("AnvMroPluFec", "AnvMroPluFec_Clave", strClave)
        decCanMroPluFecA = Valor(drMro, "AnvMroPluFec_Can")
        decImpMroPluFecA = Valor(drMro, "AnvMroPluFec_Imp")
        decIvaMroPluFecA = Valor(drMro, "AnvMroPluFec_Iva")
    End Sub

    Private Sub Leer_HorPluFec()
        Dim drHor As DataRow = Leer_Renglon("AnvHorPluFec", "AnvHorPluFec_Clave", strClave)
        decImpHorPluFecA = Valor(drHor, "AnvHorPluFec_Imp")
        decIvaHorPluFecA = Valor(drHor, "AnvHorPluFec_Iva")
        decCanHorPluFecA = Valor(drHor, "AnvHorPluFec_Can")
    End Sub

    ''' <summary>
    ''' Primer renglón de strTabla cuya columna strCampo vale strClave, o Nothing si no hay;
    ''' bolExisteRegistro dice si lo hubo.
    ''' </summary>
    Private Function Leer_Renglon(ByVal strTabla As String, ByVal strCampo As String, ByVal strClave As String) As DataRow
        Dim datRen As New DataTable
        bolExisteRegistro = False
        Try
            ' Table and column names cannot be SQL parameters, so they are concatenated, while the
            ' key value goes in as @p0.
            dapDatos.SelectCommand = New SqlCommand("SELECT * FROM " & strTabla & " WHERE " & strCampo & " = @p0", cnnBDAnv)
            dapDatos.SelectCommand.Parameters.AddWithValue("@p0", strClave)
            dapDatos.Fill(datRen)
        Catch ex As Exception
            ' After an error datRen has no rows, so the function still returns Nothing and
            ' bolExisteRegistro stays False.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDatos.Dispose()
        End Try
        If datRen.Rows.Count = 0 Then Return Nothing
        bolExisteRegistro = True
        Return datRen.Rows(0)
    End Function

    Private Function Valor(ByVal drRen As DataRow, ByVal strCol As String) As Decimal
        ' Both a missing row and a NULL column give 0. Any other value is converted to Decimal
        ' implicitly.
        If drRen Is Nothing OrElse IsDBNull(drRen(strCol)) Then Return 0
        Return drRen(strCol)
    End Function

    Private Function Valor(ByVal objValor As Object) As Decimal
        ' ExecuteScalar gives Nothing when no row comes back and DBNull for an aggregate over no
        ' rows. Both count as 0.
        If objValor Is Nothing OrElse IsDBNull(objValor) Then Return 0
        Return objValor
    End Function

    ''' <summary>Ejecuta strSql en cnnBDAnv con objValor como @p0, @p1...; devuelve su escalar.</summary>
    Private Function Ejecutar(ByVal strSql As String, ByVal ParamArray objValor() As Object) As Object
        Dim cmdEje As New SqlCommand(strSql, cnnBDAnv)
        Try
            ' Parameter names come from position, so the first extra argument is @p0 and the
            ' second is @p1. The SQL must number its placeholders the same way.
            For intP As Integer = 0 To objValor.Length - 1
                ' A Nothing argument is sent as DBNull.Value.
                cmdEje.Parameters.AddWithValue("@p" & intP, If(objValor(intP), DBNull.Value))
            Next
            ' There is no Catch, so errors reach the caller after Finally disposes the command.
            ' For INSERT, UPDATE and DELETE the returned value is ignored by the callers. cnnBDAnv
            ' must be open.
            Return cmdEje.ExecuteScalar()
        Finally
            cmdEje.Dispose()
        End Try
    End Function

#End Region

#Region " Hora y salón "

    Private Sub Grabar_VentaHora()
        ' Como Grabar_VentaHoraLoc, en AnvVtaHor (todas las localidades)
        Leer_VentaHora()
        Asigna_CamposHora()
        Try
            ' Leer_VentaHora sets bolExisteRegistro for strHoraFec, which decides between
            ' inserting a new hour row and overwriting the existing one.
            If bolExisteRegistro = False Then
                Ejecutar("INSERT INTO AnvVtaHor VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                         strHoraFec, strHora, datFecha, decImpHorg, decIvaHorg, decUniHorg, intCtaHorg, intNotHorg, intPerHorg)
            Else
                ' The key is passed first as @p0 for the WHERE clause, and @p1 to @p6 carry the
                ' new values in SET order.
                Ejecutar("UPDATE AnvVtaHor SET AnvVtaHor_Importe = @p1, AnvVtaHor_Iva = @p2, AnvVtaHor_Unidades = @p3, AnvVtaHor_Cuentas = @p4, AnvVtaHor_Notas = @p5, AnvVtaHor_Personas = @p6 WHERE AnvVtaHor_HoraFecha = @p0",
                         strHoraFec, decImpHorg, decIvaHorg, decUniHorg, intCtaHorg, intNotHorg, intPerHorg)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Grabar_VentaPorSalon()
        ' Venta, iva, cuentas y personas del día por salón: cuentas (renglones tipo 0) de ORDER1
        ' cuyo número cae en el rango del salón
        For intSalon = 0 To datSalon.Rows.Count - 1
            strSalon = datSalon.Rows(intSalon)("aCve").ToString.Trim
            strCta1 = datSalon.Rows(intSalon)("aCt1").ToString.Trim
            strCta2 = datSalon.Rows(intSalon)("aCt2").ToString.Trim
            ' Totals restart for every salon, so one salon's sales never carry into the next.
            decVtaSal = 0 : decIvaSal = 0 : intCtaSal = 0 : intPerSal = 0
            Try
                FileOpen(8, strPathTrf & "\" & strOrder1, OpenMode.Input)
                Do While Not EOF(8)
                    strLineaSal = LineInput(8)
                    ' The account range test compares text character by character. For example,
                    ' "000150" falls between "000100" and "000199".
                    If Mid$(strLineaSal, 9, 1) = "0" And Val(Mid$(strLineaSal, 17, 2)) <> 0 And Mid$(strLineaSal, 21, 6) >= strCta1 And Mid$(strLineaSal, 21, 6) <= strCta2 Then
                        decVtaSal += Val(Mid$(strLineaSal, 46, 8))
                        decIvaSal += Val(Mid$(strLineaSal, 54, 8))
                        intCtaSal += 1
                        intPerSal += Val(Mid$(strLineaSal, 28, 2))
                    End If
                Loop
                ' A salon with no sales gets no row. The key joins the salon code and strFechag.
                If decVtaSal <> 0 Then
                    Ejecutar("INSERT INTO AnvVtaSalon VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                             strSalon & strFechag, datFecha, strSalon, decVtaSal, decIvaSal, intCtaSal, intPerSal)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(8)
            End Try
        Next
    End Sub

#End Region

    Private Sub Calcular_PlusVendidos()
        ' The query is whatever strAnv holds at call time, so the caller must set strAnv first.
        ' cnnBDAnv must be open.
        cmdAnv = New SqlCommand(strAnv, cnnBDAnv)
        Dim result As Object
        Try
            Try
                result = cmdAnv.ExecuteScalar
                If IsDBNull(result) Then
                    intPluDif = 0
                    ' Exit Sub inside the Try still runs the Finally block, so the command is
                    ' disposed.
                    Exit Sub
                End If
                intPluDif = result
            Catch ex As Exception
                ' Any failure in the query leaves intPluDif at 0.
                intPluDif = 0
            End Try
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

End Class
