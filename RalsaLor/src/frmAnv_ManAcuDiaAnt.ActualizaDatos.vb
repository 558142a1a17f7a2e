' Clears and rebuilds daily sales data for one date on SQL Server and works out per-item totals
' for that date. Asigna_CamposHorPluFec turns one item line's quantity and amount into net amount
' and tax, adds them to running totals, and looks up the group names from the item number.
' Calcular_plus counts the valid items in a catalog text file, and Borrar_plus deletes the target
' date's rows, plus whole work tables, before new data is loaded. The other methods all pass SQL
' text through the shared strDatos field, each to its own connection, so strDatos must be set just
' before each call.
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO

Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Created here but not opened here; the Actualiza_datos* methods run commands on these
    ''' connections, and ExecuteNonQuery requires an open connection.
    ''' </summary>
    Private cnnBDAnvVod As New SqlConnection
    Private cnnBDCat As New SqlConnection

    Private dasAnv As DataSet

    Private strLineaCp As String
    ''' <summary>
    ''' Values ending in A hold prior running totals set by the caller. Values ending in g receive
    ''' the new totals, which are the prior totals plus the current line's values.
    ''' </summary>
    Private decCanHorPluFecA, decImpHorPluFecA, decCanHorPluFec, decImpHorPluFec As Decimal
    Private decCanHorPluFecg, decImpHorPluFecg As Decimal
    Private decIvaHorPluFecA, decIvaHorPluFecg As Decimal
    ''' <summary>
    ''' Group-name tables indexed by the numeric prefixes of a five-digit item number: one digit for
    ''' strNomSup, two for strNomCat and three for strNomSub.
    ''' </summary>
    Private strNomSup() As String
    Private strNomCat() As String
    Private strNomSub() As String
    Private decPorIva As Decimal
    Private decDscTem As Decimal
    Private intDia As Integer


    ''' <summary>
    ''' Precondition: strNumPlu has at least three digits, and each name array has an entry at the
    ''' index built from its prefix. For example, "12345" reads strNomSup(1), strNomCat(12) and
    ''' strNomSub(123).
    ''' </summary>
    Private Sub Asigna_CamposHorPluFec()

        strSup = Mid$(strNumPlu, 1, 1)
        strCat = Mid$(strNumPlu, 1, 2)
        strSub = Mid$(strNumPlu, 1, 3)
        strNomSupg = strNomSup(Val(strSup))
        strNomCatg = strNomCat(Val(strCat))
        strNomSubg = strNomSub(Val(strSub))
        decCanHorPluFec = Math.Round(decCanHorPluFec, 4)
        decImpHorPluFec = Math.Round(decImpHorPluFec, 4)
        ' The discount is the gross amount times decPorDsc, rounded to 4 places. With 100 and 0.10
        ' the discount is 10.
        decDscTem = (decImpHorPluFec * decPorDsc)
        decDscTem = Math.Round(decDscTem, 4)
        ' When modIvaInc is "1", the amount already includes tax, so the net is taken out of it.
        ' For example, 116 with no discount and a 16 percent rate gives a net of 100 and tax of
        ' 16.
        If modIvaInc = "1" Then
            decImpHorPluFecg = (decImpHorPluFec - decDscTem) / (1 + modIva / 100)
            decImpHorPluFecg = Math.Round(decImpHorPluFecg, 4)
            decIvaHorPluFecg = ((decImpHorPluFec - decDscTem) - decImpHorPluFecg)
        Else
            decImpHorPluFecg = decImpHorPluFec - decDscTem
            decImpHorPluFecg = Math.Round(decImpHorPluFecg, 4)
            ' In the tax-excluded case, Asigna_DecPorIva supplies decPorIva. Position 12 of
            ' modVecRep set to "1" replaces that rate with the global modIva.
            Asigna_DecPorIva()
            If Mid(modVecRep, 12, 1) = "1" Then
                decPorIva = modIva
            End If
            ' Position 11 of modVecRep chooses the tax base. Any value except "1" taxes the
            ' discounted net, and "1" taxes the gross amount. For example, with gross 100,
            ' discount 10 and a 16 percent rate, the tax is 14.4 or 16.
            If Mid(modVecRep, 11, 1) <> "1" Then
                decIvaHorPluFecg = decImpHorPluFecg * decPorIva / 100
            Else
                decIvaHorPluFecg = decImpHorPluFec * decPorIva / 100
            End If
        End If
        ' Rounding to 4 places happens before the totals are added, so each line adds an already
        ' rounded value.
        decImpHorPluFecg = Math.Round(decImpHorPluFecg, 4)
        decIvaHorPluFecg = Math.Round(decIvaHorPluFecg, 4)
        decImpHorPluFecg = decImpHorPluFecA + decImpHorPluFecg
        decIvaHorPluFecg = decIvaHorPluFecA + decIvaHorPluFecg

        ' For any value at position 80 of strLinea, the quantity total is the prior quantity plus
        ' the current quantity.
        Select Case Mid$(strLinea, 80, 1)
            Case "G", "R"
                decCanHorPluFecg = decCanHorPluFecA + decCanHorPluFec
            Case Else
                decCanHorPluFecg = decCanHorPluFecA + decCanHorPluFec
        End Select
    End Sub

    ''' <summary>
    ''' Runs the query in strAnv, fills table tblAnv, and sets bolExisteRegistro to show whether any
    ''' rows came back. The same text is also run once through Actualiza_datos before the fill.
    ''' </summary>
    Private Sub Leer_Venta()
        Try
            dapAnv.SelectCommand = New SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_datos()
            dasAnv = New DataSet()
            dapAnv.Fill(dasAnv, "tblAnv")
            ' bolExisteRegistro is written only when the fill succeeds. After an exception it
            ' keeps its earlier value.
            If dasAnv.Tables("tblAnv").Rows.Count > 0 Then
                bolExisteRegistro = True
            Else
                bolExisteRegistro = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dasAnv.Dispose()
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDAnv with no result set. Failures are shown in a message box and are
    ''' not rethrown, so callers continue after a failed statement.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same as Actualiza_datos but uses cnnBDCat. Here exceptions are caught with no message, so a
    ''' failure leaves no trace.
    ''' </summary>
    Private Sub Actualiza_datosCat()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDCat)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDAnvPv and reports any exception in a message box.
    ''' </summary>
    Private Sub Actualiza_datosPv()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnvPv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDAnvVod and reports any exception in a message box.
    ''' </summary>
    Private Sub Actualiza_datosVod()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnvVod)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDAnvPv2 and reports any exception in a message box.
    ''' </summary>
    Private Sub Actualiza_datosPv2()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnvPv2)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strDatos on cnnBDAnvPlu and reports any exception in a message box.
    ''' </summary>
    Private Sub Actualiza_datosPlu()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnvPlu)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Builds an SQL literal. A blank or all-space value becomes the unquoted word NULL. Otherwise
    ''' single quotes are doubled and the trimmed text is wrapped in quotes, so "ab'c " becomes
    ''' 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If

    End Function
    Private Sub Calcular_plus()

        Cursor.Current = Cursors.WaitCursor

        ' ChDir sits outside the Try, so a missing strPathTrf throws to the caller instead of
        ' showing the catalog message.
        ChDir(strPathTrf)

        Try
            ' Uses file number 4. The Finally block closes it, so the same number can be reused on
            ' the next call.
            FileOpen(4, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            intI = 0
            intPlu = 0
            Do Until EOF(4)
                strLineaCp = LineInput(4)
                intI = intI + 1
                ' The first line is a header and is never counted.
                If intI > 1 Then '**** Saltar registro de encabezado
                    strNumPlu = (Mid$(strLineaCp, 1, 5)).Trim
                    strNomPlu = (Mid$(strLineaCp, 7, 12)).Trim

                    ' An item counts only if its number is exactly five characters, its first
                    ' digit is not 9, and its second and third digits are not 0. Columns 106 to
                    ' 107 must not read "-2", and the name must not start with "&" or "*". So
                    ' "12345" counts and "10345" does not.
                    If Len(strNumPlu) = 5 AndAlso Not Mid$(strNumPlu, 1, 1) = "9" AndAlso Not Mid$(strNumPlu, 2, 1) = "0" AndAlso Not Mid$(strNumPlu, 3, 1) = "0" AndAlso Not Mid$(strLineaCp, 106, 2) = "-2" AndAlso Not Mid$(strLineaCp, 7, 1) = "&" AndAlso Not Mid$(strNomPlu, 1, 1) = "*" Then
                        intPlu = intPlu + 1
                    End If
                End If
            Loop
        Catch ex As Exception
            MessageBox.Show("No existe catálogo " & strPluToCsv, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(4)

        End Try
        ' intPlu is forced to at least 1, which also covers an empty or missing catalog. Code that
        ' divides by intPlu therefore never sees zero.
        If intPlu = 0 Then
            intPlu = 1
        End If

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Deletes every row for the date in strFechag from the dated tables, then empties the undated
    ''' work tables completely. Each statement has its own Try, and Actualiza_datos reports errors
    ''' without rethrowing, so one failed delete does not stop the rest.
    ''' </summary>
    Private Sub Borrar_plus()

        ' Stores the day of the year of datFecha, from 1 to 366, in the field intDia for later
        ' steps.
        intDia = datFecha.DayOfYear

        Try
            ' strFechag goes in as a quoted literal through PreparaStr. A blank date becomes "=
            ' NULL", which matches no rows in SQL Server by default.
            strAnv = "DELETE AnvVtaSalon WHERE AnvVsa_Fec = " & PreparaStr(strFechag)
            dapAnv.DeleteCommand = New SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            dapAnv.Dispose()
        End Try

        Try
            ' No WHERE clause, so all rows are removed whatever the date.
            strAnv = "DELETE FROM AnvCtas"
            dapAnv.DeleteCommand = New SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapAnv.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaTot WHERE AnvVtaTot_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvVtaLoc WHERE AnvVtaLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvTipTot WHERE AnvTipTot_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvTipLoc WHERE AnvTipLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaAnu WHERE AnvVtaAnu_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaPluLoc WHERE AnvVtaPluLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            ' Although it is built with dapMro, this statement runs through Actualiza_datos on
            ' cnnBDAnv, the same as the others.
            strMro = "DELETE FROM AnvVtaMro WHERE AnvVtaMro_Fecha = " & PreparaStr(strFechag)
            dapMro.DeleteCommand = New SqlCommand(strMro, cnnBDAnv)
            strDatos = strMro
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapMro.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvMroPluFec WHERE AnvMroPluFec_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try


        Try
            strPlu = "DELETE FROM AnvVtaHor WHERE AnvVtaHor_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaHorLoc WHERE AnvVtaHorLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvHorPluFec WHERE AnvHorPluFec_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            ' AnvMro, AnvPluMro, AnvPluLoc, AnvPluC and AnvHorC are emptied entirely, not just for
            ' one date.
            strMro = "DELETE FROM AnvMro"
            dapMro.DeleteCommand = New SqlCommand(strMro, cnnBDAnv)
            strDatos = strMro
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapMro.Dispose()
        End Try

        Try
            strMro = "DELETE FROM AnvPluMro"
            dapPlu.DeleteCommand = New SqlCommand(strMro, cnnBDAnv)
            strDatos = strMro
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapMro.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvPluLoc"
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvPluC "
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvHorC "
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            ' AnvVod and AnvVcr are removed for the date only, and both also run on cnnBDAnv, not
            ' on cnnBDAnvVod.
            strPlu = "DELETE FROM AnvVod WHERE AnvVod_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVcr WHERE AnvVcr_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapPlu.Dispose()
        End Try

        ' Borrar_PlusLocUC runs last, after all of the deletes above have been attempted.
        Borrar_PlusLocUC()

    End Sub

End Class
