Imports System.Data.SqlClient
Imports System.Environment
Imports Microsoft.VisualBasic.FileIO
Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the hourly sales row for one location, inserting it or updating it. Leer_VentaHoraLoc
    ''' must run first: it loads the stored totals into the fields ending in "A" and sets
    ''' bolExisteRegistro. Asigna_CamposHora then adds the current hour's amounts to those totals.
    ''' If the two calls ran in the other order, the values written would not include what is
    ''' already stored.
    ''' </summary>
    Private Sub Grabar_VentaHoraLoc()

        Leer_VentaHoraLoc()
        Asigna_CamposHora()

        ' Leer_VentaHoraLoc leaves bolExisteRegistro False both when the row is missing and when
        ' the read fails, so a failed read also leads to an insert.
        If bolExisteRegistro = False Then
            ' si no existe genera alta
            Try
                With Me
                    ' The statement gives no column list, so the values are matched to table
                    ' columns by position: key, hour, date, amount, tax, units, accounts, notes,
                    ' persons, and location last. Their order must follow the table definition.
                    .strAnv = "INSERT INTO AnvVtaHorLoc VALUES (" & PreparaStr(strHorFecLoc) & "," & PreparaStr(strHora) & "," & PreparaStr(strFechag) & "," & PreparaStr(CStr(decImpHorg)) & "," & PreparaStr(CStr(decIvaHorg)) & "," & PreparaStr(CStr(decUniHorg)) & "," & _
                                         PreparaStr(CStr(intCtaHorg)) & "," & PreparaStr(CStr(intNotHorg)) & "," & PreparaStr(CStr(intPerHorg)) & "," & PreparaStr(strLoc) & ")"
                    dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                    ' strDatos receives the same statement text just before Actualiza_datos is
                    ' called.
                    strDatos = strAnv
                    Actualiza_datos()
                End With
            Catch eTR As Exception
                MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The adapter is disposed in Finally, so this happens whether the save succeeded
                ' or failed.
                dapAnv.Dispose()
            End Try
        Else
            Try
                With Me
                    ' Only the six totals are overwritten, and the row is found by strHorFecLoc
                    ' alone. Hour, date and location keep their stored values.
                    .strAnv = "UPDATE AnvVtaHorLoc SET AnvVtaHorLoc_Importe = " & PreparaStr(CStr(decImpHorg)) & " ,AnvVtaHorLoc_Iva = " & PreparaStr(CStr(decIvaHorg)) & " ,AnvVtaHorLoc_Unidades = " & PreparaStr(CStr(decUniHorg)) & " ,AnvVtaHorLoc_Cuentas = " & PreparaStr(CStr(intCtaHorg)) & " ,AnvVtaHorLoc_Notas = " & PreparaStr(CStr(intNotHorg)) & " ,AnvVtaHorLoc_Personas = " & PreparaStr(CStr(intPerHorg)) & " WHERE AnvVtaHorLoc_HorFecLoc = " & PreparaStr(strHorFecLoc)
                    dapAnv.UpdateCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                    strDatos = strAnv
                    Actualiza_datos()
                End With
            Catch eTR As Exception
                MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapAnv.Dispose()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Works out the net amount and tax for the current hour, then adds them, with the units and
    ''' counters, to the stored totals. Example with tax included: decImpHor 116, decPorDsc 0.10 and
    ''' modIva 16 give a discount of 11.6. The net is then 104.4 / 1.16 = 90 and the tax is 104.4 -
    ''' 90 = 14.4.
    ''' </summary>
    Private Sub Asigna_CamposHora()

        decImpHor = Math.Round(decImpHor, 4)
        decDscTem = decImpHor * decPorDsc       ' En dec porcentajes (1.00)
        decDscTem = Math.Round(decDscTem, 4)
        ' When modIvaInc is "1", the discounted amount already includes tax, so the net is taken
        ' out of it. The tax is the difference between the two, which makes net plus tax equal the
        ' discounted amount.
        If modIvaInc = "1" Then
            decImpHorg = (decImpHor - decDscTem) / (1 + modIva / 100)
            decImpHorg = Math.Round(decImpHorg, 4)
            decIvaHorg = (decImpHor - decDscTem) - decImpHorg
        Else
            decImpHorg = decImpHor - decDscTem
            decImpHorg = Math.Round(decImpHorg, 4)

            ' The rate used below comes from Asigna_DecPorIva. If character 12 of modVecRep is
            ' "1", modIva overrides that rate.
            Asigna_DecPorIva()
            If Mid(modVecRep, 12, 1) = "1" Then
                decPorIva = modIva
            End If
            ' Character 11 of modVecRep chooses the base for the tax. If it is "1", tax is charged
            ' on the amount before the discount; otherwise it is charged on the discounted net.
            ' Example: amount 100, discount 10, rate 16 gives 16 on the full amount or 14.4 on the
            ' net.
            If Mid(modVecRep, 11, 1) <> "1" Then
                decIvaHorg = decImpHorg * decPorIva / 100
            Else
                decIvaHorg = decImpHor * decPorIva / 100
            End If
        End If
        ' Both values are rounded to 4 decimals before they are added to the stored totals, so the
        ' rounding applies only to this hour's increment.
        decImpHorg = Math.Round(decImpHorg, 4)
        decIvaHorg = Math.Round(decIvaHorg, 4)

        ' Adds the increment to the totals read by Leer_VentaHoraLoc. Those totals are zero when
        ' no row exists yet, so a new row starts from this hour's values.
        decImpHorg = decImpHorA + decImpHorg
        decIvaHorg = decIvaHorA + decIvaHorg
        Select Case Mid(strLinea, 80, 1)         ' Finales
            Case "G", "R"
                decUniHorg = decUniHorA + decUniHor
            Case Else
                decUniHorg = decUniHorA + decUniHor
        End Select

        ' When bolBanReg0 is True, the counts grow by one account, by intNotas notes and by intCli
        ' persons. Otherwise the stored counts are carried forward unchanged and only the amounts
        ' and units grow.
        If bolBanReg0 = True Then
            intCtaHorg = intCtaHorA + 1
            intNotHorg = intNotHorA + intNotas
            intPerHorg = intPerHorA + intCli
        Else
            intCtaHorg = intCtaHorA
            intNotHorg = intNotHorA
            intPerHorg = intPerHorA
        End If

    End Sub
    ''' <summary>
    ''' Loads the stored hourly totals from AnvVtaHor for the key strHoraFec. Every total is reset
    ''' to zero first, so a missing row or a failed query leaves a zero base and bolExisteRegistro
    ''' False.
    ''' </summary>
    Private Sub Leer_VentaHora()

        decImpHorA = 0
        decIvaHorA = 0
        decUniHorA = 0
        intCtaHorA = 0
        intNotHorA = 0
        intPerHorA = 0
        bolExisteRegistro = False

        Try
            strMro = "SELECT * FROM AnvVtaHor WHERE AnvVtaHor_HoraFecha = " & PreparaStr(strHoraFec)
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnv)
            ' SELECT * is read by position. Ordinals 3 to 5 must be decimal and 6 to 8 must be
            ' integer, so a change in the table's column order breaks these reads.
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                ' Only the first matching row is used.
                If darDatos.Read() Then
                    decImpHorA = darDatos.GetDecimal(3)
                    decIvaHorA = darDatos.GetDecimal(4)
                    decUniHorA = darDatos.GetDecimal(5)
                    intCtaHorA = darDatos.GetInt32(6)
                    intNotHorA = darDatos.GetInt32(7)
                    intPerHorA = darDatos.GetInt32(8)
                    bolExisteRegistro = True
                End If
            End If
        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The command is disposed and the reader is closed even when the query throws, which
            ' frees the shared connection for the next reader.
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Same as Leer_VentaHora, but it reads AnvVtaHorLoc by strHorFecLoc. Grabar_VentaHoraLoc
    ''' depends on the totals and the flag it leaves behind.
    ''' </summary>
    Private Sub Leer_VentaHoraLoc()

        decImpHorA = 0
        decIvaHorA = 0
        decUniHorA = 0
        intCtaHorA = 0
        intNotHorA = 0
        intPerHorA = 0
        bolExisteRegistro = False

        Try
            strMro = "SELECT * FROM AnvVtaHorLoc WHERE AnvVtaHorLoc_HorFecLoc = " & PreparaStr(strHorFecLoc)
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read() Then
                    decImpHorA = darDatos.GetDecimal(3)
                    decIvaHorA = darDatos.GetDecimal(4)
                    decUniHorA = darDatos.GetDecimal(5)
                    intCtaHorA = darDatos.GetInt32(6)
                    intNotHorA = darDatos.GetInt32(7)
                    intPerHorA = darDatos.GetInt32(8)
                    bolExisteRegistro = True
                End If
            End If
        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Checks whether AnvVtaPlu has a row for strPluFecha; none of its columns are read. When a row
    ''' exists, it fills in blank item names: both blank gives "-" for each, a blank long name takes
    ''' the short name, and a blank short name alone becomes "-". When no row exists, the names stay
    ''' as they were.
    ''' </summary>
    Private Sub Lee_plus()

        bolExisteRegistro = False
        Try
            strPlu = "SELECT * FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strPluFecha)
            cmdDatos = New SqlClient.SqlCommand(strPlu, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read() Then
                    bolExisteRegistro = True
                    If strNomPlu = "" Then
                        If strNcoPlu = "" Then
                            strNomPlu = "-"
                            strNcoPlu = "-"
                        Else
                            strNomPlu = strNcoPlu
                        End If
                    Else
                        If strNcoPlu = "" Then
                            strNcoPlu = "-"
                        End If
                    End If
                End If
            End If

        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Loads the long name, short name and classification for strNumMro from columns 1 to 3 of
    ''' AnvMro. Each column has its own Try, so a null or non-string value falls back to "" for the
    ''' names and "0" for the classification without dropping the rest.
    ''' </summary>
    Private Sub Leer_Mro()

        bolExisteRegistro = False

        Try
            ' In Visual Basic, comparing a string with Nothing also matches "". An empty number is
            ' therefore replaced by "0000" as well.
            If strNumMro = Nothing Then
                strNumMro = "0000"
            End If
            strMro = "SELECT * FROM AnvMro WHERE AnvMro_Num = " & PreparaStr(strNumMro)
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read() Then
                    bolExisteRegistro = True
                    Try
                        strNomLar = darDatos.GetString(1)
                    Catch eTR As Exception
                        strNomLar = ""
                    End Try
                    Try
                        strNomCor = darDatos.GetString(2)
                    Catch eTR As Exception
                        strNomCor = ""
                    End Try
                    Try
                        strClasif = darDatos.GetString(3)
                    Catch eTR As Exception
                        strClasif = "0"
                    End Try
                End If
            End If

        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Runs the same lookup as Leer_Mro, with two differences. The classification goes to
    ''' strClasifR, and a blank long name takes the short name. The existence flag is set only after
    ''' the three columns are read.
    ''' </summary>
    Private Sub Leer_NomMro()

        bolExisteRegistro = False

        Try
            If strNumMro = Nothing Then
                strNumMro = "0000"
            End If
            strMro = "SELECT * FROM AnvMro WHERE AnvMro_Num = " & PreparaStr(strNumMro)
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read() Then
                    Try
                        strNomLar = darDatos.GetString(1)
                    Catch eTR As Exception
                        strNomLar = ""
                    End Try
                    Try
                        strNomCor = darDatos.GetString(2)
                    Catch eTR As Exception
                        strNomCor = ""
                    End Try
                    Try
                        strClasifR = darDatos.GetString(3)
                    Catch eTR As Exception
                        strClasifR = "0"
                    End Try

                    If strNomLar = "" Then
                        strNomLar = strNomCor
                    End If
                    bolExisteRegistro = True
                End If
            End If

        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Scans the fixed-width text file strPluToCsv for the first line whose characters 1 to 5 equal
    ''' strNumPlu exactly. Its characters 20 to 43, trimmed, become strNomPlu. A matching line with
    ''' a blank name is passed over and the search continues. If nothing matches, strNomPlu is left
    ''' unchanged.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        Try
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(5)
                strLineaAsc = LineInput(5)
                strPluX = Mid(strLineaAsc, 1, 5)
                If strPluX = strNumPlu Then
                    If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        ' The file is closed before the early exit. The Finally block runs on that
                        ' path too.
                        FileClose(5)
                        Exit Sub
                    End If
                End If
                intLinea += 1
            End While
        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds AnvCatPlu from the item file on its own connection, cnnBDCat, which Alta_Cat also
    ''' uses and which stays open only for the length of this method. The code length decides the
    ''' level: 1 character is a super-group, 2 a category and 3 a subcategory. Names for each level
    ''' are also kept in arrays keyed by the code.
    ''' </summary>
    Private Sub Carga_TitulosCategorias()

        cnnBDCat.ConnectionString = modstrcnnBDANV
        cnnBDCat.Open()
        Try
            ' A failed truncate is ignored, and loading goes on into whatever the table still
            ' holds.
            strDatos = "TRUNCATE TABLE AnvCatPlu"
            dapDatos.DeleteCommand = New SqlClient.SqlCommand(strDatos, cnnBDCat)
            Actualiza_datosCat()
        Catch eTR As Exception
        End Try

        Try
            ' Fixed layout of each line: the code is in characters 1 to 5, the short name in 7 to
            ' 18 and the long name in 20 to 43.
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            Do While Not EOF(5)
                strLineaAsc = LineInput(5)
                Try
                    strPluX = Mid(strLineaAsc, 1, 5).Trim
                Catch eTR As Exception
                    strPluX = ""
                End Try
                Try
                    strNomLar = Mid(strLineaAsc, 20, 24).Trim
                Catch eTR As Exception
                    strNomLar = ""
                End Try
                Try
                    strNomCor = Mid(strLineaAsc, 7, 12).Trim
                Catch eTR As Exception
                    strNomCor = ""
                End Try
                ' Codes of any other length, including empty ones and five-character item codes,
                ' are neither stored nor inserted.
                Select Case Len(strPluX)
                    Case 1
                        strNomSup(strPluX) = Mid(strLineaAsc, 20, 24).Trim
                        strNcoSup(strPluX) = Mid(strLineaAsc, 7, 12).Trim
                        If strPluX <> "" Then
                            ' Alta_Cat reads strPluX, strNomLar and strNomCor, so those three must
                            ' be set from the current line before this call.
                            Call Alta_Cat()
                        End If
                    Case 2
                        strNomCat(strPluX) = Mid(strLineaAsc, 20, 24).Trim
                        strNcoCat(strPluX) = Mid(strLineaAsc, 7, 12).Trim
                        If strPluX <> "" Then
                            Call Alta_Cat()
                        End If
                    Case 3
                        strNomSub(strPluX) = Mid(strLineaAsc, 20, 24).Trim
                        strNcoSub(strPluX) = Mid(strLineaAsc, 7, 12).Trim
                        If strPluX <> "" Then Call Alta_Cat()
                End Select
                intLinea += 1

            Loop
        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
        ' The connection is closed after the file loop. File errors are caught inside the loop's
        ' Try, so they do not skip this step.
        cnnBDCat.Close()
        cnnBDCat.Dispose()

    End Sub
    ''' <summary>
    ''' Inserts one row of code, long name and short name through cnnBDCat, which must already be
    ''' open. Any error is swallowed, so a failing row is skipped silently.
    ''' </summary>
    Private Sub Alta_Cat()
        Try
            With Me
                .strCat = "INSERT INTO AnvCatPlu VALUES (" & PreparaStr(strPluX) & "," & PreparaStr(strNomLar) & "," & PreparaStr(strNomCor) & ")"
                dapAnv.InsertCommand = New SqlClient.SqlCommand(strCat, cnnBDCat)
                strDatos = strCat
                Actualiza_datosCat()
            End With
        Catch eTR As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Reads the binary file POS-B one record at a time into strRegistro. A record is a match when
    ''' characters 0 to 1 are "19", characters 18 to 21 are "0002", and characters 2 to 5 equal
    ''' strNumMro. The long name is taken from 22 to 45 and the short name from 46 to 57. Reading
    ''' stops at the first match. Errors are swallowed, and strNomLar stays "" when nothing is
    ''' found.
    ''' </summary>
    Private Sub Leer_NombreMesero()
        strNomLar = ""
        Try
            FileOpen(7, strPathTrf & "\POS-B", OpenMode.Binary)
            While Not EOF(7)
                FileGet(7, strRegistro)
                If strRegistro.Substring(0, 2) = "19" Then      ' Tipo
                    strRcd = strRegistro.Substring(18, 4).ToString
                    If strRcd = "0002" Then                     ' Me
                        strNum = strRegistro.Substring(2, 4).ToString
                        If strNum = strNumMro Then
                            strNomLar = strRegistro.Substring(22, 24).ToString
                            strNomCorR = strRegistro.Substring(46, 12).ToString
                            Exit While
                        End If
                    End If
                End If
            End While
        Catch eTR As Exception
        Finally
            FileClose(7)
        End Try
    End Sub
    ''' <summary>
    ''' Counts the items for each of the three types in intMenTip, skipping the file's first line.
    ''' An item is counted only if its code has exactly 5 characters, its first digit is not 9, and
    ''' its second and third digits are not 0. Columns 106 to 107 must not be "-1" or "-2", and
    ''' column 7 must not be "&amp;".
    ''' </summary>
    Private Sub Calcular_MenuTipo()

        For intI = 1 To 3
            intMenTip(intI) = 0
        Next
        intLinea = 0
        Try
            FileOpen(6, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(6)
                strLineamenTip = LineInput(6)
                If intLinea > 0 Then
                    strPluX = Mid(strLineamenTip, 1, 5).Trim
                    If Len(strPluX) = 5 Then
                        If Mid(strPluX, 1, 1) <> "9" Then
                            If Mid(strPluX, 2, 1) <> "0" Then
                                If Mid(strPluX, 3, 1) <> "0" Then
                                    If Mid(strLineamenTip, 106, 2) <> "-1" Then
                                        If Mid(strLineamenTip, 106, 2) <> "-2" Then
                                            If Mid(strLineamenTip, 7, 1) <> "&" Then
                                                ' The first digit selects a character of modVecPrm.
                                                ' Define_intTip then turns that character into
                                                ' intTip, which is used as the counter index.
                                                ' Example: code "21345" reads character 2 of
                                                ' modVecPrm.
                                                intSup = Val(Mid(strPluX, 1, 1))
                                                ' Val returns 0 for a non-digit, and such lines are
                                                ' not counted.
                                                If intSup <> 0 Then
                                                    strTip = (Mid(modVecPrm, intSup, 1))
                                                    Call Define_intTip()
                                                    intMenTip(intTip) += 1
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                intLinea = intLinea + 1
            End While
        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(6)
        End Try

    End Sub
    ''' <summary>
    ''' A blank or all-space value returns the text NULL. Any other value has its apostrophes
    ''' removed and is trimmed, so " d'oro " becomes "doro".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            Return Replace(strValor, "'", "").Trim
        End If
    End Function
    ''' <summary>
    ''' Runs strDatos as a non-query on cnnBDAnvPlu, which must already be open. Errors are shown to
    ''' the user and not raised, so callers carry on.
    ''' </summary>
    Private Sub Actualiza_datos2()

        Try
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDAnvPlu)
            cmdDatos.ExecuteNonQuery()
        Catch eTR As Exception
            MessageBox.Show(eTR.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Each count is made the same way: the query is placed in strAnv, Calcular_PlusVendidos is
    ''' called, and the result is read from intPluDif. The counts are the overall total, then one
    ''' for each of locations 1 to 15, then one for each of types 1 to 3.
    ''' </summary>
    Private Sub Calcular_PlusVendidosTotal()

        strAnv = "SELECT COUNT(AnvPlu_Plu) FROM AnvPlu"
        Calcular_PlusVendidos()
        intPluDifTot = intPluDif

        ' strLoc and intLoc are both set before Reasignar_strLoc runs. The filter uses whatever
        ' strLoc holds after that call.
        For intJ = 1 To 15
            strLoc = intJ.ToString
            intLoc = intJ
            Call Reasignar_strLoc()
            strAnv = "SELECT COUNT(AnvPluLoc_Plu) FROM AnvPluLoc " &
                     "WHERE AnvPluLoc_Loc = " & PreparaStr(strLoc)
            Calcular_PlusVendidos()
            intPluLoc(intJ) = intPluDif
        Next

        ' intTip is a field, so this loop changes its value for any code that reads it later.
        ' strTip is produced from it by Define_strTip.
        For intTip = 1 To 3
            Call Define_strTip()
            strAnv = "SELECT COUNT(AnvPlu_Plu) FROM AnvPlu " &
                     "WHERE AnvPlu_Tip = " & PreparaStr(strTip)
            Calcular_PlusVendidos()
            intPluTip(intTip) = intPluDif
        Next

    End Sub
    ''' <summary>
    ''' Counts the distinct items sold by one waiter and stores the result in intPluDifMro. A
    ''' Nothing or empty number is first replaced by "0000".
    ''' </summary>
    Private Sub Calcular_PlusVendidosMro()

        If strNumMro = Nothing Then
            strNumMro = "0000"
        End If
        strAnv = "SELECT COUNT(AnvPluMro_Plu) FROM AnvPluMro WHERE AnvPluMro_Mro = " & PreparaStr(strNumMro)
        Calcular_PlusVendidos()
        intPluDifMro = intPluDif

    End Sub
End Class
