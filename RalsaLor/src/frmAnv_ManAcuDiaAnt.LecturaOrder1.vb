Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic.FileIO
Imports ZipForge
Imports Microsoft.Win32
Imports DllInstServSierra.clsInstServSierra

Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses the order file at strPathTrf\strOrder1 and accumulates sales by location, hour, PLU,
    ''' payment type and tip class. The per-line arrays and totals are only added to here, never
    ''' reset, so whatever values they hold on entry carry into the results. Any exception outside
    ''' the per-line handlers ends the pass with a message box, but the Finally still closes the
    ''' connections and the file.
    ''' </summary>
    Private Sub Calcular_venta()
        Cursor.Current = Cursors.WaitCursor
        Obtener_nombres_supercategorias()
        Grabar_Plu9() 'Para que tenga el mismo numero de registros del pluMro
        Dim ex As Exception
        Try
            ' File number 1 is fixed, so the same number must be closed in the Finally and must
            ' not be open elsewhere while this runs.
            FileOpen(1, strPathTrf & "\" & strOrder1, OpenMode.Input)
            intLinea = 0

            ' All four connections use the same connection string; they are opened before the
            ' DELETE and the loop so that every row written during the pass can use them, and they
            ' are closed after the loop.
            cnnBDAnvSum2.ConnectionString = modstrcnnBDANV
            cnnBDAnvSum2.Open()

            cnnBDAnvVod.ConnectionString = modstrcnnBDANV
            cnnBDAnvVod.Open()

            cnnBDCat.ConnectionString = modstrcnnBDANV
            cnnBDCat.Open()

            cnnBDAnvPos.ConnectionString = modstrcnnBDANV
            cnnBDAnvPos.Open()
            Ejecutar("DELETE FROM AnvOr1") 'los plus de las cuentas del día, como AnvCtas (Borrar_plus)

            ' PerformStep runs once for every line read, header included, so the progress bar
            ' advances by line count regardless of the line's type.
            Do While Not EOF(1)
                strLinea = LineInput(1)
                PBar1.PerformStep()
                intLinea = intLinea + 1
                If intLinea > 1 Then

                    ' Both account ("0") and item ("1") lines derive the location first. Column
                    ' 111 gives it by default; when flag 6 of modVecRep is "1", Leer_Pos is
                    ' instead driven by the terminal in columns 17-18 and its strLocal result is
                    ' used. Lines with any other type keep the intLoc of the previous line.
                    If Mid$(strLinea, 9, 1) = "0" Or Mid$(strLinea, 9, 1) = "1" Then
                        strLocRp = Mid$(strLinea, 111, 1)
                        If Mid$(modVecRep, 6, 1) = "1" Then
                            strTPos = Mid$(strLinea, 17, 2)
                            Leer_Pos()
                            strLocRp = strLocal
                        End If
                        ' This is a string comparison, so a blank, a lower-case letter or any
                        ' character outside "1".."U" falls back to "1".
                        If strLocRp < "1" Or strLocRp > "U" Then
                            strLocRp = "1"
                        End If
                        strLoc = strLocRp
                        strLocal = strLocRp
                        If strLoc = " " Then
                            strLoc = "1"
                        End If
                        ' Letters A-F become indexes 10-15 and digits keep their value, so "C"
                        ' gives intLoc 12 and "7" gives 7. intLoc indexes every per-location array
                        ' below.
                        Select Case strLoc
                            Case "A"
                                intLoc = 10
                            Case "B"
                                intLoc = 11
                            Case "C"
                                intLoc = 12
                            Case "D"
                                intLoc = 13
                            Case "E"
                                intLoc = 14
                            Case "F"
                                intLoc = 15
                            Case Else
                                intLoc = Val(strLoc)
                        End Select
                    End If

                    ' Account lines: the optional product-sale record is written first, then the
                    ' account's counters, and then the AnvCtas row.
                    If Mid$(strLinea, 9, 1) = "0" Then

                        ' Runs only when a PLU filter is set in mPluProVta. It collects the
                        ' account's pointer (column 16 plus columns 1-4), account number, folio,
                        ' time, location and amounts, which Grabar_CtaProVtaRp then reads.
                        If mPluProVta <> "" Then
                            strPtrRp = Mid$(strLinea, 16, 1) & Mid$(strLinea, 1, 4)
                            strCtaRp = Mid$(strLinea, 21, 6)
                            ' The folio is stored as four base-40 characters in columns 95-98.
                            ' Mid$ returns "" only when the line is shorter than 95 characters,
                            ' and in that case no conversion is attempted and the folio stays
                            ' empty.
                            strB40 = Mid$(strLinea, 95, 4)
                            If strB40 <> "" Then
                                Call Convertir_Base40_a_Base10()
                            Else
                                strB10 = ""
                            End If
                            strFolioRp = strB10
                            strFechagRp = strFechag
                            ' Columns 5-8 hold HHMM, so "1435" becomes "14:35".
                            strHoraRp = Mid$(strLinea, 5, 2) & ":" & Mid$(strLinea, 7, 2)
                            Try
                                strLocRp = Mid$(strLinea, 111, 1)
                            Catch ex
                                strLocRp = "1"
                            End Try
                            If strLocRp = " " Then
                                strLocRp = "1"
                            End If

                            If Mid$(modVecRep, 6, 1) = "1" Then
                                strTPos = Mid$(strLinea, 17, 2)
                                Leer_Pos()
                                strLocRp = strLocal
                            End If

                            If strLocRp < "1" Or strLocRp > "U" Then
                                strLocRp = "1"
                            End If
                            strLoc = strLocRp
                            strLocal = strLocRp
                            ' Option Strict Off lets the substring be converted implicitly to a
                            ' number. A non-numeric field raises an exception, which is caught, so
                            ' the subtotal and IVA default to 0 and the person count to 1.
                            Try
                                decSubRp = Mid$(strLinea, 46, 8)
                            Catch ex
                                decSubRp = 0
                            End Try
                            Try
                                decIvaRp = Mid$(strLinea, 54, 8)
                            Catch ex
                                decIvaRp = 0
                            End Try
                            ' The account sale is subtotal plus IVA, for example 250.00 + 40.00 =
                            ' 290.00.
                            decVtaRp = decSubRp + decIvaRp
                            Try
                                intPerRp = Mid$(strLinea, 28, 2)
                            Catch ex
                                intPerRp = 1
                            End Try
                            Grabar_CtaProVtaRp()
                        End If

                        Try

                            ' An account marked "1" in column 40 with a zero subtotal adds
                            ' nothing. One whose terminal (columns 17-18) is zero or non-numeric
                            ' is skipped as well.
                            If Mid$(strLinea, 40, 1) = "1" And Val(Mid$(strLinea, 46, 8)) = "0" Then
                                Continue Do
                            End If
                            If Val(Mid$(strLinea, 17, 2)) = 0 Then
                                Continue Do
                            End If
                            Try
                                intCli = Val(Mid$(strLinea, 28, 2))
                            Catch ex
                                intCli = 0
                            End Try
                            ' A zero person count (columns 28-29) is counted as one person unless
                            ' flag 2 of modVecRep is "1", in which case it stays 0.
                            If intCli = 0 Then
                                If Mid$(modVecRep, 2, 1) = "1" Then
                                    intCli = 0
                                Else
                                    intCli = 1
                                End If
                            End If
                            decImpTem = Val(Mid$(strLinea, 46, 8))
                            ' Persons, account count and the note count from column 27 are added
                            ' only for positive subtotals. IVA, change and subtotal are
                            ' accumulated below for every account that got this far.
                            If decImpTem > 0 Then
                                intPer(intLoc) = intPer(intLoc) + intCli
                                intPerTot = intPerTot + intCli

                                intCue(intLoc) = intCue(intLoc) + 1
                                intCueTot = intCueTot + 1
                                strCue = intCueTot.ToString

                                intNot(intLoc) = intNot(intLoc) + CInt(Val(Mid$(strLinea, 27, 1)))
                                intNotTot = intNotTot + CInt(Val(Mid$(strLinea, 27, 1)))
                            Else
                                decImpTem = 0
                            End If
                            ' Columns 70-77 on an account line are accumulated as change
                            ' (decCamImp/decCamb). After the loop, that change is added into the
                            ' cash totals.
                            decIva(intLoc) = decIva(intLoc) + Val(Mid$(strLinea, 54, 8))
                            decIvaTot = decIvaTot + Val(Mid$(strLinea, 54, 8))
                            decCamImp(intLoc) = decCamImp(intLoc) + Val(Mid$(strLinea, 70, 8))
                            decCamb = decCamb + Val(Mid$(strLinea, 70, 8))

                            decTotImp(intLoc) = decTotImp(intLoc) + Val(Mid$(strLinea, 46, 8))
                            decTot0 = decTot0 + Val(Mid$(strLinea, 46, 8))
                            decCanMro = 0
                            decImpMro = 0
                            intNotas = Val(Mid$(strLinea, 27, 1))
                            strNumMro = Mid$(strLinea, 91, 4)
                            strNomCor = Mid$(strLinea, 30, 6)
                            strNomLar = ""
                            strClasif = Mid$(strLinea, 43, 1)
                            ' bolBanReg0 is True only around the Mro and hour calls made for an
                            ' account line, and is reset after each pair.
                            bolBanReg0 = True
                            ' In Visual Basic, comparing a string to Nothing is the same as
                            ' comparing it to "", so this catches a line too short to reach column
                            ' 91 and uses "0000".
                            If strNumMro = Nothing Then
                                strNumMro = "0000"
                            End If
                            ' The key is the four-character code followed by the date, for example
                            ' "0012" & "20240115" gives "001220240115".
                            strMroFecha = strNumMro & strAaaammdd
                            Call Alta_Mro()
                            Call Grabar_VentaMro()
                            bolBanReg0 = False

                            bolBanReg0 = True
                            strHora = Mid$(strLinea, 5, 2)
                            strHoraFec = strHora & strAaaammdd
                            strHorFecLoc = strHora & strAaaammdd & strLoc
                            decImpHor = 0
                            decUniHor = 0
                            ' For account lines the hourly row carries no amount or units, only
                            ' the IVA that Asigna_DecPorIva's rate gives on the change field:
                            ' 100.00 at 16 gives 16.00.
                            Asigna_DecPorIva()
                            decIvaHor = Val(Mid$(strLinea, 70, 8)) * decPorIva / 100
                            Call Grabar_VentaHora()
                            Call Grabar_VentaHoraLoc()
                            bolBanReg0 = False
                            ' La cuenta en AnvCtas, con el iva en la venta si el precio lo incluye
                            ' (Grabar_AnvClaTot lo separa entonces)
                            Ejecutar("INSERT INTO AnvCtas (AnvCta_Ptr, AnvCta_Fec, AnvCta_Cta, AnvCta_Per, AnvCta_Vta, AnvCta_Iva, AnvCta_Mro, AnvCta_Not) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                     Mid$(strLinea, 16, 1) & Mid$(strLinea, 1, 4), datFecha, Mid$(strLinea, 21, 6), CInt(Val(Mid$(strLinea, 28, 2))),
                                     CDec(Val(Mid$(strLinea, 46, 8)) + If(modIvaInc = "1", Val(Mid$(strLinea, 54, 8)), 0)), CDec(Val(Mid$(strLinea, 54, 8))), strNumMro, intNotas)
                            ' Account lines always end here, even when something inside fails.
                            ' None of them reaches the PLU-filter or item code below.
                            Continue Do
                        Catch ex
                            Continue Do
                        End Try
                    End If

                    ' mPluProVta is padded to five characters further down on each matching line,
                    ' so it is trimmed again here to recover the bare filter before comparing.
                    mPluProVta = mPluProVta.Trim
                    If mPluProVta <> "" Then
                        ' Non-void lines only; columns 117-121 hold the pointer that links the
                        ' item to its account.
                        If Mid$(strLinea, 30, 1) <> "V" Then
                            strPtrRp = Mid$(strLinea, 117, 5)
                            Try
                                strNumPluRp = Mid$(strLinea, 31, 5)
                            Catch ex
                                strNumPluRp = ""
                            End Try

                            ' Both values are cut to the filter's length and padded back to five
                            ' characters, so this is a prefix match. With filter "12" and PLU
                            ' "12345", both become "12   " and match.
                            strNumPluRp = Mid$(strNumPluRp, 1, Len(mPluProVta)) & StrDup(5 - Len(mPluProVta), " ")
                            mPluProVta = Mid$(mPluProVta, 1, Len(mPluProVta)) & StrDup(5 - Len(mPluProVta), " ")
                            If mPluProVta = strNumPluRp Then
                                Try
                                    strCveProVta = Mid$(strLinea, 46, 5).Trim
                                Catch ex
                                    strCveProVta = ""
                                End Try
                                ' The key from columns 46-50 is left-padded with zeros to five
                                ' characters, so "42" becomes "00042".
                                strCveProVta = StrDup(5 - Len(strCveProVta), "0") & strCveProVta
                                Call Grabar_PluProVtaRp()
                            End If
                        End If
                    End If

                    Try


                        ' Item and payment lines. Each Exit Try below leaves the rest of the line
                        ' unprocessed and moves on to the next line.
                        If Mid$(strLinea, 9, 1) = "1" Then
                            ' When flag 13 of modVecRep is "1", PLUs starting with "888" are
                            ' ignored.
                            If Mid$(modVecRep, 13, 1) = "1" Then
                                If Mid$(strLinea, 31, 3) = "888" Then
                                    Exit Try
                                End If
                            End If
                            ' decImpX (columns 70-77) is the amount that the filters below test. A
                            ' non-numeric field counts as 0, which those filters treat as not
                            ' positive.
                            Try
                                decImpX = Mid$(strLinea, 70, 8)
                            Catch ex
                                decImpX = 0
                            End Try
                            ' A line is dropped if column 122 is "f" or column 80 is "a". A zero
                            ' or negative amount is also dropped when column 80 is "?", when
                            ' column 32 or 33 is "0", or when column 45 is "m".
                            If Mid$(strLinea, 122, 1) = "f" Then
                                Exit Try
                            End If
                            If Mid$(strLinea, 80, 1) = "a" Then
                                Exit Try
                            End If
                            If Mid$(strLinea, 80, 1) = "?" Then
                                If decImpX <= 0 Then
                                    Exit Try
                                End If
                            End If
                            If Mid$(strLinea, 32, 1) = "0" Or Mid$(strLinea, 33, 1) = "0" Then
                                If decImpX <= 0 Then
                                    Exit Try
                                End If
                            End If
                            ' When columns 80, 45 and 68 are "m", "m" and "_", the line jumps to
                            ' m1 and is kept even with a non-positive amount. Any other "m"
                            ' combination still needs a positive amount.
                            If Mid$(strLinea, 80, 1) = "m" Then
                                If Mid$(strLinea, 45, 1) = "m" Then
                                    If Mid$(strLinea, 68, 1) = "_" Then
                                        GoTo m1
                                    Else
                                        If decImpX <= 0 Then
                                            Exit Try
                                        End If
                                    End If
                                Else
                                    If decImpX <= 0 Then
                                        Exit Try
                                    End If
                                End If
                            Else
                                If Mid$(strLinea, 45, 1) = "m" Then
                                    If decImpX <= 0 Then
                                        Exit Try
                                    End If
                                End If
                            End If
m1:
                            If Mid$(strLinea, 31, 1) = "9" Then
                                bolCanc = False
                                If Mid$(strLinea, 30, 1) = "V" Then
                                    Exit Try
                                End If
                                ' intK indexes decPagImp and intPagNum directly, so a non-numeric
                                ' column 32 gives 0 and uses element 0.
                                intK = Val(Mid$(strLinea, 32, 1))
                                decPagImp(intK) = decPagImp(intK) + Val(Mid$(strLinea, 70, 8))
                                intPagNum(intK) = intPagNum(intK) + 1
                                decCanMro = 0
                                decImpMro = 0
                                decProMro = 0
                                strNumMro = Mid$(strLinea, 91, 4)
                                If strNumMro = Nothing Then
                                    strNumMro = "0000"
                                End If
                                strMroFecha = strNumMro & strAaaammdd
                                ' Each payment is added both to its location (intLoc) and to the
                                ' day totals, and its count goes up by one.
                                Select Case intK
                                    Case 1
                                        decEfeImp(intLoc) = decEfeImp(intLoc) + Val(Mid$(strLinea, 70, 8))
                                        decEfec = decEfec + Val(Mid$(strLinea, 70, 8))
                                        intEfeNum(intLoc) = intEfeNum(intLoc) + 1
                                        intEfecNum = intEfecNum + 1
                                    Case 2
                                        decTarjImp(intLoc) = decTarjImp(intLoc) + Val(Mid$(strLinea, 70, 8))
                                        decTarj = decTarj + Val(Mid$(strLinea, 70, 8))
                                        decTarjTot = decTarjTot + Val(Mid$(strLinea, 70, 8))
                                        decTarImpMro = Val(Mid$(strLinea, 70, 8))
                                        intTarNum(intLoc) = intTarNum(intLoc) + 1
                                        intTarjNum = intTarjNum + 1
                                    Case 4
                                        decAjuImp(intLoc) = decAjuImp(intLoc) + Val(Mid$(strLinea, 70, 8))
                                        decAjuImpTot = decAjuImpTot + Val(Mid$(strLinea, 70, 8))
                                        intAjuReg(intLoc) = intAjuReg(intLoc) + 1
                                        intAjuRegTot = intAjuRegTot + 1
                                    Case Else
                                        decOtrImp(intLoc) = decOtrImp(intLoc) + Val(Mid$(strLinea, 70, 8))
                                        intOtrNum(intLoc) = intOtrNum(intLoc) + 1
                                        decOtro = decOtro + Val(Mid$(strLinea, 70, 8))
                                        intOtroNum = intOtroNum + 1
                                End Select

                                decProMro = 0
                                ' The field in columns 62-69 is read as a tip only when column 67
                                ' holds the decimal point. A tip larger than a positive payment is
                                ' discarded, so 120.00 on a 100.00 payment becomes 0, while 15.00
                                ' on 100.00 is kept. A payment of zero or less sets intK to 2
                                ' instead.
                                If Mid$(strLinea, 67, 1) = "." Then
                                    decProMro = Val(Mid$(strLinea, 62, 8))
                                    decTarImpMro = Val(Mid$(strLinea, 70, 8))
                                    If decTarImpMro > 0 Then
                                        If decProMro > decTarImpMro Then
                                            decProMro = 0
                                        End If
                                    Else
                                        intK = 2
                                    End If
                                    If decProMro <> 0 Then
                                        decProImp(intLoc) = decProImp(intLoc) + Val(Mid$(strLinea, 62, 8))
                                        decProImpTot = decProImpTot + Val(Mid$(strLinea, 62, 8))
                                        intProNum(intLoc) = intProNum(intLoc) + 1
                                        intPropNum = intPropNum + 1
                                    End If
                                End If

                                ' For type 2, which also covers the zero-payment case above, the
                                ' Mro rows are written with decCanMro and decImpMro already
                                ' zeroed. intK is then set back to 1.
                                If intK = 2 Then
                                    Call Alta_Mro()
                                    Call Grabar_VentaMro()
                                    intK = 1
                                End If
                                ' Payment lines end here and never reach the item code.
                                Exit Try
                            End If
                            ' Item lines: PLU number from columns 31-35, short name from columns
                            ' 37-44. The location is derived again with the same rules as above.
                            strNumPlu = Mid$(strLinea, 31, 5)
                            strNcoPlu = Mid$(strLinea, 37, 8)
                            strLoc = Mid$(strLinea, 111, 1)
                            strLocRp = strLoc
                            If Mid$(modVecRep, 6, 1) = "1" Then
                                strTPos = Mid$(strLinea, 17, 2)
                                Leer_Pos()
                                strLocRp = strLocal
                            End If
                            If strLocRp < "1" Or strLocRp > "U" Then
                                strLocRp = "1"
                            End If
                            strLoc = strLocRp
                            strLocal = strLocRp
                            ' Void lines ("V" in column 30) are handled only when column 68 is not
                            ' "_".
                            If Mid$(strLinea, 30, 1) = "V" Then
                                If Mid$(strLinea, 68, 1) <> "_" Then
                                    strMotCan = Mid$(strLinea, 108, 1)
                                    If Mid$(strLinea, 79, 1) = "1" Then
                                        bolCanc = True
                                        decCanImpTot = decCanImpTot + Val(Mid$(strLinea, 70, 8))
                                        intCanRegTot = intCanRegTot + 1
                                        decCanImp(intLoc) = decCanImp(intLoc) + Val(Mid$(strLinea, 70, 8))
                                        intCanReg(intLoc) = intCanReg(intLoc) + 1
                                        ' Column 66 holding a decimal point means the quantity is
                                        ' the field in columns 61-68. Otherwise it is the single
                                        ' digit in column 29.
                                        If Mid$(strLinea, 66, 1) = "." Then
                                            decCanUniTot = decCanUniTot + CInt(Val(Mid$(strLinea, 61, 8)))
                                            decCanUni(intLoc) = decCanUni(intLoc) + CInt(Val(Mid$(strLinea, 61, 8)))
                                            decCanPluCanc = Val(Mid$(strLinea, 61, 8))
                                            decCanMroCanc = Val(Mid$(strLinea, 61, 8))
                                        Else
                                            decCanUniTot = decCanUniTot + CInt(Val(Mid$(strLinea, 29, 1)))
                                            decCanUni(intLoc) = decCanUni(intLoc) + CInt(Val(Mid$(strLinea, 29, 1)))
                                            decCanPluCanc = Val(Mid$(strLinea, 29, 1))
                                            decCanMroCanc = Val(Mid$(strLinea, 29, 1))
                                        End If
                                        decImpPluCanc = Val(Mid$(strLinea, 70, 8))
                                        decImpMroCanc = Val(Mid$(strLinea, 70, 8))
                                        ' The cancelled quantity and amount go through the same
                                        ' PLU and Mro routines as a sale, here fed by the
                                        ' decCan*Canc and decImp*Canc fields instead of the sale
                                        ' ones.
                                        Call Asignar_nombreCompleto()
                                        Call Alta_plu()
                                        Call Alta_pluLoc()
                                        strPluFecha = strNumPlu & strAaaammdd
                                        strPluFechaLoc = strNumPlu & strAaaammdd & strLoc
                                        Call Grabar_VentaPlu()
                                        Call Grabar_VentaPluLoc()
                                        strNumMro = Mid$(strLinea, 91, 4)
                                        If strNumMro = Nothing Then
                                            strNumMro = "0000"
                                        End If
                                        strNomCor = ""
                                        strNomLar = ""
                                        strClasif = "0"
                                        strMroFecha = strNumMro & strAaaammdd
                                        Call Alta_Mro()
                                        Call Grabar_VentaMro()
                                    End If
                                        ' Every void is recorded: a cancellation in AnvVod, one
                                        ' without the "1" in column 79 (a correction) in AnvVcr.
                                        strPlu = Mid$(strLinea, 31, 5)
                                        ' The location is derived again here, because the
                                        ' cancellation branch may have been skipped.
                                        strTPos = Mid$(strLinea, 17, 2)
                                        strNot = Mid$(strLinea, 27, 1)
                                        strQty = Mid$(strLinea, 29, 1)
                                        strLocal = Mid$(strLinea, 111, 1)
                                        strLocRp = strLocal
                                        If Mid$(modVecRep, 6, 1) = "1" Then
                                            strTPos = Mid$(strLinea, 17, 2)
                                            Leer_Pos()
                                            strLocRp = strLocal
                                        End If
                                        If strLocRp < "1" Or strLocRp > "U" Then
                                            strLocRp = "1"
                                        End If
                                        strLoc = strLocRp
                                        strLocal = strLocRp
                                        strGer = Mid$(strLinea, 123, 4)
                                        strMotCan = Mid$(strLinea, 108, 1)
                                        strNoc = Mid$(strLinea, 37, 8)
                                        strHor = Mid$(strLinea, 5, 4)
                                        strCta = Mid$(strLinea, 21, 6)
                                        strMea = Mid$(strLinea, 91, 4)
                                        strMeo = Mid$(strLinea, 95, 4)
                                        ' The quantity is taken from columns 61-68, falling back
                                        ' to the digit in column 29 when that field is zero.
                                        Try
                                            decCan = Val(Mid$(strLinea, 61, 8))
                                        Catch ex
                                            decCan = 0
                                        End Try
                                        If decCan = 0 Then
                                            Try
                                                decCan = Val(Mid$(strLinea, 29, 1))
                                            Catch ex
                                                decCan = 0
                                            End Try
                                        End If
                                        Try
                                            decImpV = Mid$(strLinea, 70, 8)
                                        Catch ex
                                            decImpV = 0
                                        End Try
                                        ' A negative amount makes the quantity negative too, so
                                        ' -45.00 with quantity 3 is recorded as -3.
                                        If decImpV < 0 Then
                                            If decCan > 0 Then
                                                decCan = decCan * -1
                                            End If
                                        End If
                                        ' Column 79 chooses the table: "1" goes to Grabar_Voids,
                                        ' and anything else goes to Grabar_VoidsCorr.
                                        If Mid$(strLinea, 79, 1) = "1" Then
                                            Call Grabar_Voids()
                                        Else
                                            Call Grabar_VoidsCorr()
                                        End If

                                End If
                            Else
                                ' Normal sale: the amount in columns 70-77 is added to the item
                                ' total (decTot1), the location total and decImpTot before the
                                ' quantity is worked out.
                                bolCanc = False
                                decImpTot = decImpTot + Val(Mid$(strLinea, 70, 8))
                                decTot1 = decTot1 + Val(Mid$(strLinea, 70, 8))
                                decImp(intLoc) = decImp(intLoc) + Val(Mid$(strLinea, 70, 8))


                                ' With a decimal point in column 66, the quantity is the field in
                                ' columns 61-68 (or the column 29 digit if that is zero), and it
                                ' takes the sign of the amount: -30.00 with 2 units gives -2.
                                If Mid$(strLinea, 66, 1) = "." Then
                                    Try
                                        decCanPlu = Val(Mid$(strLinea, 61, 8))
                                    Catch ex
                                        decCanPlu = 0
                                    End Try
                                    If decCanPlu = 0 Then
                                        decCanPlu = Val(Mid$(strLinea, 29, 1))
                                    End If
                                    Try
                                        decImpPlu = Val(Mid$(strLinea, 70, 8))
                                    Catch ex
                                        decImpPlu = 0
                                    End Try
                                    If decImpPlu < 0 Then
                                        If decCanPlu > 0 Then
                                            decCanPlu = decCanPlu * -1
                                        End If
                                    End If
                                    Select Case Mid$(strLinea, 80, 1)
                                        Case "G", "R"
                                            decUniTot = decUniTot + (decCanPlu)
                                        Case Else
                                            decUniTot = decUniTot + (decCanPlu)
                                    End Select
                                    decCanMro = decCanPlu
                                    decUniTip = decCanPlu
                                    decCanMroPluFec = decCanPlu
                                    decUniHor = decCanPlu
                                    decCanHorPluFec = decCanPlu
                                Else
                                    Try
                                        decCanPlu = Val(Mid$(strLinea, 29, 1))
                                    Catch ex
                                        decCanPlu = 0
                                    End Try
                                    ' Without the decimal point, the column 29 digit is always
                                    ' positive, so the unit total subtracts it when the filtered
                                    ' amount is negative.
                                    If decImpX < 0 Then
                                        decUniTot = decUniTot - (decCanPlu)
                                    Else
                                        decUniTot = decUniTot + (decCanPlu)
                                    End If

                                    ' strUni is taken before decUni(intLoc) is updated below, so
                                    ' it holds the location's units from before this line.
                                    strUni = decUni(intLoc)
                                    decCanMro = decCanPlu
                                    decUniTip = decCanPlu
                                    decCanMroPluFec = decCanPlu
                                    decUniHor = decCanPlu
                                    decCanHorPluFec = decCanPlu
                                End If
                                Select Case Mid$(strLinea, 80, 1)
                                    Case "G", "R"
                                        decUni(intLoc) = decUni(intLoc) + (decCanPlu)
                                    Case Else
                                        decUni(intLoc) = decUni(intLoc) + (decCanPlu)
                                End Select

                                ' The same amount is copied into each field that the following
                                ' Grabar_* calls read, because each routine works from its own
                                ' field.
                                decImpPlu = Val(Mid$(strLinea, 70, 8))
                                decImpMro = Val(Mid$(strLinea, 70, 8))
                                decImpMroPluFec = Val(Mid$(strLinea, 70, 8))
                                ' decPorIva is the rate that Asigna_DecPorIva leaves in place, so
                                ' 200.00 at 16 gives an IVA of 32.00.
                                Asigna_DecPorIva()
                                decIvaMroPluFec = (Val(Mid$(strLinea, 70, 8))) * decPorIva / 100
                                Call Asignar_nombreCompleto()
                                Call Alta_plu()
                                Call Alta_pluLoc()
                                Call Alta_pluMro()
                                strPluFecha = strNumPlu & strAaaammdd
                                strPluFechaLoc = strNumPlu & strAaaammdd & strLoc
                                Call Grabar_VentaPlu()
                                Call Grabar_VentaPluLoc()
                                ' El plu en la cuenta de su puntero (AnvOr1), para Grabar_AnvClaTot
                                Ejecutar("INSERT INTO AnvOr1 VALUES (@p0, @p1, @p2, @p3, @p4, @p5)", Mid$(strLinea, 117, 5), strNumPlu, strLoc, decCanPlu, decImpPlu, decIvaMroPluFec)
                                ' Flag 10 of modVecPrm chooses whether the Mro code comes from
                                ' columns 95-98 or columns 91-94.
                                If Mid$(modVecPrm, 10, 1) = "1" Then
                                    strNumMro = Mid$(strLinea, 95, 4)
                                Else
                                    strNumMro = Mid$(strLinea, 91, 4)
                                End If

                                If strNumMro = Nothing Then
                                    strNumMro = "0000"
                                End If
                                strNomCor = ""
                                strNomLar = ""
                                strClasif = "0"
                                strMroFecha = strNumMro & strAaaammdd
                                Call Alta_Mro()
                                Call Grabar_VentaMro()
                                ' strClave is shared: it is set here for Grabar_VentaMroPluFec and
                                ' set again below for Grabar_VentaHorPluFec, so each call has to
                                ' follow its own assignment.
                                strClave = strNumMro & strNumPlu & strAaaammdd
                                Call Grabar_VentaMroPluFec()
                                ' The first digit of the PLU picks a character of modVecPrm, and
                                ' Define_intTip turns that character into the intTip index used by
                                ' the decVtaTip/decIvaTip/decPluTip arrays.
                                intSup = Val(Mid$(strLinea, 31, 1))
                                strTip = Mid$(modVecPrm, intSup, 1)
                                Call Define_intTip()
                                decVtaTip(intTip) = decVtaTip(intTip) + Val(Mid$(strLinea, 70, 8))
                                Asigna_DecPorIva()
                                ' Flag 12 of modVecRep replaces the item's rate with the fixed
                                ' modIva for the IVA by tip class. It is applied again before the
                                ' per-location figure, because Asigna_DecPorIva resets the rate.
                                If Mid$(modVecRep, 12, 1) = "1" Then
                                    decPorIva = modIva
                                End If
                                decIvaTip(intTip) = decIvaTip(intTip) + (Val(Mid$(strLinea, 70, 8))) * decPorIva / 100

                                Select Case Mid$(strLinea, 80, 1)
                                    Case "G", "R"
                                        decPluTip(intTip) = decPluTip(intTip) + decUniTip
                                    Case Else
                                        decPluTip(intTip) = decPluTip(intTip) + decUniTip
                                End Select

                                ' These counters are set to zero on every item line instead of
                                ' being accumulated.
                                intPluDifTip(intTip) = 0
                                intPluTotTip(intTip) = 0

                                ' The same tip-class sums are also kept per location, in the
                                ' two-dimensional arrays indexed by intLoc and intTip.
                                decVtaLocTip(intLoc, intTip) = decVtaLocTip(intLoc, intTip) + Val(Mid$(strLinea, 70, 8))
                                Asigna_DecPorIva()
                                If Mid$(modVecRep, 12, 1) = "1" Then
                                    decPorIva = modIva
                                End If
                                decIvaLocTip(intLoc, intTip) = decIvaLocTip(intLoc, intTip) + (Val(Mid$(strLinea, 70, 8))) * decPorIva / 100

                                Select Case Mid$(strLinea, 80, 1)
                                    Case "G", "R"
                                        decPluLocTip(intLoc, intTip) = decPluLocTip(intLoc, intTip) + decUniTip
                                    Case Else
                                        decPluLocTip(intLoc, intTip) = decPluLocTip(intLoc, intTip) + decUniTip
                                End Select

                                intPluDifLocTip(intLoc, intTip) = 0
                                intPluTotLocTip(intLoc, intTip) = 0

                                decImpMroPluFec = Val(Mid$(strLinea, 70, 8))
                                ' The hour comes from columns 5-6, and the keys are hour & date
                                ' and hour & date & location, for example "14" & "20240115" & "3".
                                strHora = Mid$(strLinea, 5, 2)
                                strHoraFec = strHora & strAaaammdd
                                strHorFecLoc = strHora & strAaaammdd & strLoc
                                decImpHor = Val(Mid$(strLinea, 70, 8))
                                Call Grabar_VentaHora()
                                Call Grabar_VentaHoraLoc()
                                decImpHorPluFec = Val(Mid$(strLinea, 70, 8))
                                ' The hour-by-PLU key is hour, PLU and date, for example "14" &
                                ' "12345" & "20240115".
                                strClave = strHora & strNumPlu & strAaaammdd
                                Call Grabar_VentaHorPluFec()

                            End If

                        End If

                    Catch ex
                    End Try

                End If
            Loop
            ' The connections are closed and disposed as soon as the loop ends. The Finally closes
            ' them again, so they are also closed when an exception occurs before this point.
            cnnBDAnvPos.Close()
            cnnBDAnvPos.Dispose()

            cnnBDAnvSum2.Close()
            cnnBDAnvSum2.Dispose()

            cnnBDAnvVod.Close()
            cnnBDAnvVod.Dispose()

            cnnBDCat.Close()
            cnnBDCat.Dispose()

            ' decAbie is the item total minus the account subtotal total: items of 350.00 against
            ' accounts of 300.00 give 50.00.
            decAbie = decTot1 - decTot0

            ' The change accumulated from account lines is added into cash, first as a day total
            ' and then per location.
            decEfec = decEfec + decCamb
            ' Locations 1 to 15 match the index range that the A-F mapping can produce.
            ' Reasignar_strLoc is called for each location after intLoc is set to it.
            For intJ = 1 To 15
                intLoc = intJ
                Reasignar_strLoc()
                decEfeImp(intJ) = decEfeImp(intJ) + decCamImp(intJ)
            Next intJ

            ' Actualizar_VtaMro runs only after the whole file has been read and every connection
            ' opened for the loop has been closed.
            Actualizar_VtaMro() 'Cambio del 20070606
        Catch ex
            ' Errors are reported with a message box and not passed on, so the caller continues
            ' with whatever totals were accumulated up to the failure.
            System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' FileClose(1) here releases the input file on both success and failure.
            cnnBDAnvPos.Close()
            cnnBDAnvSum2.Close()
            cnnBDAnvVod.Close()
            cnnBDCat.Close()
            FileClose(1)
        End Try
        ' The cursor is restored after the Try, so it is also reset after an error has been
        ' reported.
        Cursor.Current = Cursors.Default
    End Sub

End Class
