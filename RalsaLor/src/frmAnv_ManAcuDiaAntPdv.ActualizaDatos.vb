' Holds the accumulation and persistence helpers of a form that adds up sales figures. Three
' Asigna_ routines take the current record's amount, discount and tax settings plus the previously
' read "A" totals in shared form fields. Each writes new running totals into the matching "g"
' fields, so the "A" fields must be loaded before they run. The Actualiza_datos variants run
' whatever SQL text is in strDatos against one of several connections, and Leer_Venta runs strAnv
' to set bolExisteRegistro. Calcular_plus counts qualifying PLU lines in an exported file. Errors
' are routed through mMet: 0 shows a message box, 1 logs through Grabar_ErrLog, and 2 ignores the
' error.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient


Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the running totals for the current record from the "A" totals. It chooses between a
    ''' normal sale and a cancellation by bolCanc.
    ''' </summary>
    Private Sub Asigna_CamposMro()
        ' In the sale path the amount is split into net and tax, and that split is added to the
        ' accumulated amounts.
        If bolCanc = False Then
            decImpMro = Math.Round(decImpMro, 4)
            ' decPorDsc is used as a fraction, not a percentage. For example, 100 × 0.10 gives a
            ' discount of 10.
            decDscTem = decImpMro * decPorDsc
            decDscTem = Math.Round(decDscTem, 4)
            ' When tax is already included in the price, the net is backed out of the discounted
            ' amount. For example, 116 at 16% gives 116 / 1.16 = 100 net, and the tax is the
            ' remainder, 16.
            If modIvaInc = "1" Then
                decImpMrog = (decImpMro - decDscTem) / (1 + (CDbl(modIva) / 100))
                decImpMrog = Math.Round(decImpMrog, 4)
                decIvaMrog = (decImpMro - decDscTem) - decImpMrog
            Else
                decImpMrog = decImpMro - decDscTem
                decImpMrog = Math.Round(decImpMrog, 4)
                ' Asigna_DecPorIva runs first so that position 12 of modVecRep can then force the
                ' rate to modIva.
                Asigna_DecPorIva()
                If Mid(modVecRep, 12, 1) = "1" Then decPorIva = CDec(modIva)
                ' Position 11 of modVecRep picks the tax base. When it is not "1", tax is taken on
                ' the discounted net; when it is "1", tax is taken on the gross before discount.
                ' With 100, 10% discount and 16%, that gives 14.4 or 16.
                If Not (Mid(modVecRep, 11, 1) = "1") Then
                    decIvaMrog = (decImpMrog * decPorIva) / 100
                Else
                    decIvaMrog = (decImpMro * decPorIva) / 100
                End If
            End If
            ' Both values are rounded to 4 decimals before being added, so the stored totals stay
            ' at that precision.
            decImpMrog = Math.Round(decImpMrog, 4)
            decIvaMrog = Math.Round(decIvaMrog, 4)
            ' Both branches add the current quantity to the accumulated quantity, whatever
            ' character is at position 80 of strLinea.
            Select Case Mid(strLinea, 80, 1)
                Case "G", "R"
                    decCanMrog = decCanMroA + decCanMro
                Case Else
                    decCanMrog = decCanMroA + decCanMro
            End Select
            decImpMrog = decImpMroA + decImpMrog
            decIvaMrog = decIvaMroA + decIvaMrog
            decProMrog = decProMroA
            decImpMroCancg = decImpMroCancA
            decCanMroCancg = decCanMroCancA
            intRegMroCancg = intRegMroCancA
            decTarImpMrog = decTarImpMroA
            decTarNumMrog = decTarNumMroA
            decProNumMrog = decProNumMroA
            ' bolBanReg0 marks a record that counts a ticket. It adds one to the ticket count and
            ' adds the notes and customer counts.
            If bolBanReg0 Then
                intCtaMrog = intCtaMroA + 1
                intNotMrog = intNotMroA + intNotas
                intPerMrog = intPerMroA + intCli
            Else
                ' Card totals and count only grow when intK is 2. The decProMro total and its
                ' count grow only when decProMro is nonzero.
                If intK = 2 Then
                    decTarImpMrog = decTarImpMroA + decTarImpMro
                    decTarNumMrog = decTarNumMroA + 1
                    If Not decProMro = 0 Then
                        decProMrog = decProMroA + decProMro
                        decProNumMrog = decProNumMroA + 1
                    End If
                End If
            End If
        Else
            ' A cancellation leaves the sale amounts at their accumulated values.
            decImpMrog = decImpMroA
            decIvaMrog = decIvaMroA
            decCanMrog = decCanMroA
            decProMrog = decProMroA
            decTarImpMrog = decTarImpMroA
            decTarNumMrog = decTarNumMroA
            decProNumMrog = decProNumMroA
            ' A ticket-count record still advances the ticket, note and customer counts but copies
            ' the cancellation totals unchanged.
            If bolBanReg0 Then
                intCtaMrog = intCtaMroA + 1
                intNotMrog = intNotMroA + intNotas
                intPerMrog = intPerMroA + intCli
                decImpMroCancg = decImpMroCancA
                decCanMroCancg = decCanMroCancA
                intRegMroCancg = intRegMroCancA
            Else
                intCtaMrog = intCtaMroA
                intNotMrog = intNotMroA
                intPerMrog = intPerMroA
                decImpMroCancg = decImpMroCancA + decImpMroCanc
                decCanMroCancg = decCanMroCancA + decCanMroCanc
                intRegMroCancg = intRegMroCancA + 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does the same net/tax accumulation as Asigna_CamposMro for the per-PLU, per-date totals, and
    ''' also resolves the PLU's group names.
    ''' </summary>
    Private Sub Asigna_CamposMroPluFec()
        ' The first 1, 2 and 3 characters of the PLU give indexes into the name arrays. For
        ' example, PLU "12345" looks up entries 1, 12 and 123.
        strSup = Mid(strNumPlu, 1, 1)
        strCat = Mid(strNumPlu, 1, 2)
        strSub = Mid(strNumPlu, 1, 3)
        strNomSupg = strNomSup(Val(strSup))
        strNomCatg = strNomCat(Val(strCat))
        strNomSubg = strNomSub(Val(strSub))
        decCanMroPluFec = Math.Round(decCanMroPluFec, 4)
        decImpMroPluFec = Math.Round(decImpMroPluFec, 4)
        decImpMroPluFec = Math.Round(decImpMroPluFec, 4)
        decDscTem = decImpMroPluFec * decPorDsc
        decDscTem = Math.Round(decDscTem, 4)
        ' This uses the same tax-included and tax-added rules, including the modVecRep positions
        ' 11 and 12, as the sale path above.
        If modIvaInc = "1" Then
            decImpMroPluFecg = (decImpMroPluFec - decDscTem) / (1 + (CDbl(modIva) / 100))
            decImpMroPluFecg = Math.Round(decImpMroPluFecg, 4)
            decIvaMroPluFecg = (decImpMroPluFec - decDscTem) - decImpMroPluFecg
        Else
            decImpMroPluFecg = decImpMroPluFec - decDscTem
            decImpMroPluFecg = Math.Round(decImpMroPluFecg, 4)
            decIvaMroPluFecg = (decImpMroPluFecg * CDbl(modIva)) / 100
            Asigna_DecPorIva()
            If Mid(modVecRep, 12, 1) = "1" Then decPorIva = CDec(modIva)
            If Not (Mid(modVecRep, 11, 1) = "1") Then
                decIvaMroPluFecg = (decImpMroPluFecg * decPorIva) / 100
            Else
                decIvaMroPluFecg = (decImpMroPluFec * decPorIva) / 100
            End If
        End If

        decImpMroPluFecg = Math.Round(decImpMroPluFecg, 4)
        decIvaMroPluFecg = Math.Round(decIvaMroPluFecg, 4)
        ' The rounded current values are added onto the "A" totals read for this PLU and date.
        decImpMroPluFecg = decImpMroPluFecA + decImpMroPluFecg
        decIvaMroPluFecg = decIvaMroPluFecA + decIvaMroPluFecg
        Select Case Mid(strLinea, 80, 1)
            Case "G", "R"
                decCanMroPluFecg = decCanMroPluFecA + decCanMroPluFec
            Case Else
                decCanMroPluFecg = decCanMroPluFecA + decCanMroPluFec
        End Select

    End Sub

    ''' <summary>
    ''' Does the same calculation as the per-date PLU routine, using the per-hour PLU fields and
    ''' their "A" totals.
    ''' </summary>
    Private Sub Asigna_CamposHorPluFec()
        strSup = Mid(strNumPlu, 1, 1)
        strCat = Mid(strNumPlu, 1, 2)
        strSub = Mid(strNumPlu, 1, 3)
        strNomSupg = strNomSup(Val(strSup))
        strNomCatg = strNomCat(Val(strCat))
        strNomSubg = strNomSub(Val(strSub))
        decCanHorPluFec = Math.Round(decCanHorPluFec, 4)
        decImpHorPluFec = Math.Round(decImpHorPluFec, 4)
        decDscTem = decImpHorPluFec * decPorDsc
        decDscTem = Math.Round(decDscTem, 4)
        If modIvaInc = "1" Then
            decImpHorPluFecg = (decImpHorPluFec - decDscTem) / (1 + (CDbl(modIva) / 100))
            decImpHorPluFecg = Math.Round(decImpHorPluFecg, 4)
            decIvaHorPluFecg = (decImpHorPluFec - decDscTem) - decImpHorPluFecg
        Else
            decImpHorPluFecg = decImpHorPluFec - decDscTem
            decImpHorPluFecg = Math.Round(decImpHorPluFecg, 4)
            Asigna_DecPorIva()
            If Mid(modVecRep, 12, 1) = "1" Then decPorIva = CDec(modIva)
            If Not (Mid(modVecRep, 11, 1) = "1") Then
                decIvaHorPluFecg = (decImpHorPluFecg * decPorIva) / 100
            Else
                decIvaHorPluFecg = (decImpHorPluFec * decPorIva) / 100
            End If
        End If
        decImpHorPluFecg = Math.Round(decImpHorPluFecg, 4)
        decIvaHorPluFecg = Math.Round(decIvaHorPluFecg, 4)
        decImpHorPluFecg = decImpHorPluFecA + decImpHorPluFecg
        decIvaHorPluFecg = decIvaHorPluFecA + decIvaHorPluFecg
        Select Case Mid(strLinea, 80, 1)
            Case "G", "R"
                decCanHorPluFecg = decCanHorPluFecA + decCanHorPluFec
            Case Else
                decCanHorPluFecg = decCanHorPluFecA + decCanHorPluFec
        End Select

    End Sub

    ''' <summary>
    ''' Runs strAnv and sets bolExisteRegistro from whether it returned any rows.
    ''' </summary>
    Private Sub Leer_Venta()
        Try
            dapAnv.SelectCommand = New SqlCommand(strAnv, cnnBDAnv)
            ' The same text is first executed as a non-query through Actualiza_datos on cnnBDAnv,
            ' then executed again to fill the DataSet.
            strDatos = strAnv
            Actualiza_datos()
            dasAnv = New DataSet
            dapAnv.Fill(dasAnv, "tblAnv")

            If dasAnv.Tables("tblAnv").Rows.Count > 0 Then
                bolExisteRegistro = True
            Else
                bolExisteRegistro = False
            End If
        Catch excError As Exception
            ' Mode 0 shows the error, mode 1 writes it to the log, and mode 2 ignores it. In every
            ' mode bolExisteRegistro keeps its earlier value when the fill fails.
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Grabar_ErrLog()
                Case 2
            End Select
        Finally
            ' Both the adapter and the DataSet are disposed on every path, so each call builds a
            ' fresh DataSet.
            dasAnv.Dispose()
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes strDatos on cnnBDAnv. Unlike the other variants, mode 0 shows nothing, so errors
    ''' there are silent unless mMet is 1.
    ''' </summary>
    Private Sub Actualiza_datos()
        Dim intRes As Int32
        Try
            ' ExecuteNonQuery needs an already open connection. A closed one raises an error that
            ' goes through the mMet handling.
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnv)
            intRes = cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            Select Case mMet
                Case 0
                Case 1
                    strMsgLog = excError.Message.ToString
                    Grabar_ErrLog()
                Case 2
            End Select
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Executes strDatos on cnnBDAnvPv, with the same error handling and disposal as the other
    ''' variants.
    ''' </summary>
    Private Sub Actualiza_datosPv()
        Dim intRes As Int32
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnvPv)
            intRes = cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Grabar_ErrLog()
                Case 2
            End Select
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This variant targets cnnBDAnvVod.
    ''' </summary>
    Private Sub Actualiza_datosVod()
        Dim intRes As Int32
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnvVod)
            intRes = cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Grabar_ErrLog()
                Case 2
            End Select
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This variant targets cnnBDAnvPv2.
    ''' </summary>
    Private Sub Actualiza_datosPv2()
        Dim intRes As Int32
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnvPv2)
            intRes = cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Grabar_ErrLog()
                Case 2
            End Select
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This variant targets cnnBDAnvPlu.
    ''' </summary>
    Private Sub Actualiza_datosPlu()
        Dim intRes As Int32
        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnvPlu)
            intRes = cmdDatos.ExecuteNonQuery()
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Grabar_ErrLog()
                Case 2
            End Select
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or whitespace gives the unquoted word NULL.
    ''' Otherwise embedded quotes are doubled and the trimmed text is wrapped in quotes, so " d'or "
    ''' becomes 'd''or'.
    ''' </summary>
    Private Overloads Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Counts the qualifying PLU lines in the file strPluToCsv under strPathTrf and leaves the
    ''' count in intPlu.
    ''' </summary>
    Private Sub Calcular_plus()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ChDir(strPathTrf)
        Try
            ' File number 4 is used, and the Finally block always closes it, even if reading fails
            ' partway.
            FileOpen(4, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            intI = 0
            intPlu = 0
            Do While Not (EOF(4))
                strLineaCp = LineInput(4)
                intI = intI + 1
                ' The first line is skipped as a header.
                If Not (intI = 1) Then
                    strNumPlu = Mid(strLineaCp, 1, 5).Trim
                    strNomPlu = Mid(strLineaCp, 7, 12).Trim
                    ' Each empty Then branch excludes a line, so only the innermost branch counts
                    ' one. A line is excluded when its PLU is not 5 characters or starts with "9",
                    ' when its second or third digit is "0", when columns 106-107 hold "-2", or
                    ' when its name starts with "&" or "*". For example, "12345" counts but
                    ' "10345" does not.
                    If Not Len(strNumPlu) = 5 Then
                    Else
                        If Mid(strNumPlu, 1, 1) = "9" Then
                        Else
                            If Mid(strNumPlu, 2, 1) = "0" Then
                            Else
                                If Mid(strNumPlu, 3, 1) = "0" Then
                                Else
                                    If Mid(strLineaCp, 106, 2) = "-2" Then
                                    Else
                                        If Mid(strLineaCp, 7, 1) = "&" Then
                                        Else
                                            If Mid(strNomPlu, 1, 1) = "*" Then
                                            Else
                                                intPlu = intPlu + 1
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Loop
        Catch excError As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(excError.Message.ToString)
                Case 1
                    strMsgLog = excError.Message.ToString
                    Grabar_ErrLog()
                Case 2
            End Select
        Finally
            FileClose(4)
        End Try
        ' The count is raised to at least 1, so an empty or unreadable file still leaves intPlu at
        ' 1.
        If intPlu = 0 Then intPlu = 1
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

End Class
