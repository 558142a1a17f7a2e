' Totals the non-voided sale lines in davCdx2 into three type buckets and writes one AnvTipTot row
' per bucket that has sales. A line's type comes from its code's first digit, which picks one
' character of modVecPrm. Grabar_AnvTipTot sums and adjusts the amounts, then calls
' Calcular_PlusPorTipo and Calcular_PlusDifPorTipo to fill intPluTip and intPluDifTip before it
' builds the inserts. Every method shares form-level fields (intI, strTip, intTip, strMod, the
' ListaPlus lists). Each counting routine clears and refills ListaPlus1-3, so the lists only hold
' the result of the last call.
Imports System.Data.SqlClient
Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "


#End Region

    ''' <summary>
    ''' Runs in three phases: sum each line into its bucket, adjust each bucket's sale amount, then
    ''' insert one row per bucket. The sums use +=, so the arrays start from whatever
    ''' Inicializar_VtaTipo leaves in them.
    ''' </summary>
    Private Sub Grabar_AnvTipTot()

        PBar1.PerformStep()

        Inicializar_VtaTipo()

        For intI = 0 To davCdx2.Count - 1
            ' Each column read has its own Try, so a missing column or a value that won't convert
            ' falls back to "" or 0. A bad row then adds zeros instead of stopping the loop.
            Try
                strPluX = davCdx2.Item(intI).Item("aPlu").Trim
            Catch ex As Exception
                strPluX = ""
            End Try

            Try
                strVod = davCdx2.Item(intI).Item("aVod").Trim
            Catch ex As Exception
                strVod = ""
            End Try
            ' Lines marked "V" in aVod add nothing to any bucket.
            If strVod = "V" Then Continue For

            Try
                decCanPlu = CType(davCdx2.Item(intI).Item("aCan"), Decimal)
            Catch ex As Exception
                decCanPlu = 0
            End Try

            Try
                decImpPlu = CType(davCdx2.Item(intI).Item("aSub"), Decimal)
            Catch ex As Exception
                decImpPlu = 0
            End Try

            Try
                decIvaPlu = CType(davCdx2.Item(intI).Item("aIva"), Decimal)
            Catch ex As Exception
                decIvaPlu = 0
            End Try

            Try
                decSubCalc = CType(davCdx2.Item(intI).Item("aSubCalc"), Decimal)
            Catch ex As Exception
                decSubCalc = 0
            End Try

            Try
                decIvaCalc = CType(davCdx2.Item(intI).Item("aIvaCalc"), Decimal)
            Catch ex As Exception
                decIvaCalc = 0
            End Try

            Try
                decIepsCalc = CType(davCdx2.Item(intI).Item("aIepsCalc"), Decimal)
            Catch ex As Exception
                decIepsCalc = 0
            End Try

            Try
                decDscCalc = CType(davCdx2.Item(intI).Item("aDscCalc"), Decimal)
            Catch ex As Exception
                decDscCalc = 0
            End Try

            ' Val reads only the first character: code "31005" gives 3, so strTip becomes the
            ' third character of modVecPrm. An empty or non-digit first character gives 0, and the
            ' line is skipped.
            intSup = Val(Mid(strPluX, 1, 1))
            If intSup = 0 Then Continue For
            strTip = (Mid(modVecPrm, intSup, 1))

            ' Define_intTip is called after strTip is set; the intTip used as the array index
            ' below comes from that call.
            Define_intTip()

            decVtaTip(intTip) += decImpPlu
            decIvaTip(intTip) += decIvaPlu
            decPluTip(intTip) += decCanPlu
            decSubCalcTip(intTip) += decSubCalc
            decIvaCalcTip(intTip) += decIvaCalc
            decIepsCalcTip(intTip) += decIepsCalc
            decDscCalcTip(intTip) += decDscCalc
        Next

        ' A bucket with no precomputed subtotal takes its share of decAjuImpTot in proportion to
        ' decImpTot. Example: 200 - 200/1000*50 = 190. If decImpTot is 0, the Decimal division
        ' throws and the bucket is set to 0.
        For intTip = 1 To 3

            If decSubCalcTip(intTip) = 0 Then

                Try
                    decVtaTip(intTip) -= decVtaTip(intTip) / decImpTot * decAjuImpTot
                Catch ex As Exception
                    decVtaTip(intTip) = 0
                End Try

                ' With modIvaInc "1" the amount includes tax and is split. For modIva 16: 190/1.16
                ' = 163.7931 net and 163.7931*0.16 = 26.2069 tax.
                If modIvaInc = "1" Then
                    decVtaTip(intTip) = decVtaTip(intTip) / (1 + modIva / 100)
                    decIvaTip(intTip) = decVtaTip(intTip) * (modIva / 100)
                End If
            Else
                ' When aSubCalc values were summed, that subtotal replaces the adjusted line
                ' amount, and no tax split is done.
                decVtaTip(intTip) = decSubCalcTip(intTip)
            End If

        Next

        ' These run after the adjustment loop and before the write loop. They overwrite intI,
        ' strTip and intTip, and the write loop sets intTip again itself.
        Calcular_PlusPorTipo()
        Calcular_PlusDifPorTipo()

        For intTip = 1 To 3

            ' A bucket with zero sale amount gets no row.
            If decVtaTip(intTip) = 0 Then Continue For

            Define_strTip()
            ' The row key is the type letter followed by strAaaammdd, so each type has one key per
            ' value of strAaaammdd.
            strTipFecha = strTip & strAaaammdd

            decImpTipo = Math.Round(decVtaTip(intTip), 4)
            decIvaTipo = Math.Round(decIvaTip(intTip), 4)
            decPluTipo = decPluTip(intTip)
            intMenTipo = intPluTip(intTip)
            intDifTipo = intPluDifTip(intTip)

            Try
                decSubCalc = decSubCalcTip(intTip)
            Catch ex As Exception
                decSubCalc = 0
            End Try

            Try
                decIvaCalc = decIvaCalcTip(intTip)
            Catch ex As Exception
                decIvaCalc = 0
            End Try

            Try
                decIepsCalc = decIepsCalcTip(intTip)
            Catch ex As Exception
                decIepsCalc = 0
            End Try

            Try
                decDscCalc = decDscCalcTip(intTip)
            Catch ex As Exception
                decDscCalc = 0
            End Try

            ' The tax value written is decIvaCalc + decIepsCalc. It replaces the rounded
            ' decIvaTipo from above.
            decIvaTipo = decIvaCalc + decIepsCalc

            Try

                ' The INSERT has no column list, so these twelve values must match the table's
                ' column order. Every value, numbers included, goes through PreparaStr after CType
                ' to String.
                strAnv = "INSERT INTO AnvTipTot" & " VALUES (" _
                & PreparaStr(strTipFecha) & "," _
                & PreparaStr(strTip) & "," _
                & PreparaStr(strFechag) & "," _
                & PreparaStr(CType(decImpTipo, String)) & "," _
                & PreparaStr(CType(decIvaTipo, String)) & "," _
                & PreparaStr(CType(decPluTipo, String)) & "," _
                & PreparaStr(CType(intDifTipo, String)) & "," _
                & PreparaStr(CType(intMenTipo, String)) & "," _
                & PreparaStr(CType(decSubCalc, String)) & "," _
                & PreparaStr(CType(decIvaCalc, String)) & "," _
                & PreparaStr(CType(decIepsCalc, String)) & "," _
                & PreparaStr(CType(decDscCalc, String)) & ")"

                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)

                ' The statement text is passed to Actualiza_datos through strDatos.
                strDatos = strAnv : Actualiza_datos()

            Catch ex As Exception

                ' mMet sets how a failure is reported: 0 shows a message box and 1 writes to the
                ' error log via Grabar_ErrLog. Any other value drops the error, and the loop goes
                ' on to the next bucket.
                Select Case mMet
                    Case 0 : MessageBox.Show(ex.Message.ToString)
                    Case 1 : strMsgLog = ex.Message.ToString : Grabar_ErrLog()
                End Select

            Finally

                ' The Finally block disposes dapAnv after each bucket, whether or not the insert
                ' failed.
                dapAnv.Dispose()

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Adds one to intMenTip per qualifying catalog entry in davCat, with no duplicate check. It
    ''' uses the same filters as Calcular_PlusPorTipo, and also excludes entries with "1" at
    ''' position 22 of aVec.
    ''' </summary>
    Private Sub Calcular_MenuTip()
        For intI = 0 To davCat.Count - 1
            Try
                strPluX = davCat.Item(intI).Item("aCve").Trim
            Catch ex As Exception
                strPluX = ""
            End Try

            Try
                strMod = davCat.Item(intI).Item("aMod")
            Catch ex As Exception
                strMod = "0"
            End Try

            Try
                strVec = davCat.Item(intI).Item("aVec")
            Catch ex As Exception
                ' A default of 100 zeros makes position 22 read "0", so a missing aVec never
                ' excludes the entry.
                strVec = StrDup(100, "0")
            End Try

            ' Only five-character codes count. Codes starting with "9", "88" or "89" are excluded,
            ' so "88123" is skipped and "81234" is kept.
            If Len(strPluX) <> 5 Then Continue For

            If Mid(strPluX, 1, 1) = "9" Then Continue For
            If Mid(strPluX, 1, 2) = "88" Then Continue For
            If Mid(strPluX, 1, 2) = "89" Then Continue For

            ' Entries whose aMod is "1" are not counted.
            If strMod = "1" Then Continue For
            If Mid(strVec, 22, 1) = "1" Then Continue For

            intSup = Val(Mid(strPluX, 1, 1))
            If intSup = 0 Then Continue For

            strTip = (Mid(modVecPrm, intSup, 1))
            Define_intTip()

            intMenTip(intTip) += 1

        Next
    End Sub

    ''' <summary>
    ''' Counts the distinct qualifying catalog codes in each of the three types. intPlu holds their
    ''' total.
    ''' </summary>
    Private Sub Calcular_PlusPorTipo()
        ListaPlus1.Clear()
        ListaPlus2.Clear()
        ListaPlus3.Clear()

        For intI = 0 To davCat.Count - 1

            Try
                strNumPlu = davCat.Item(intI).Item("aCve").Trim
            Catch ex As Exception
                strNumPlu = ""
            End Try

            Try
                strMod = davCat.Item(intI).Item("aMod")
            Catch ex As Exception
                strMod = "0"
            End Try

            If Len(strNumPlu) <> 5 Then Continue For
            If Mid(strNumPlu, 1, 1) = "9" Then Continue For
            If Mid(strNumPlu, 1, 2) = "88" Then Continue For
            If Mid(strNumPlu, 1, 2) = "89" Then Continue For

            If strMod = "1" Then Continue For

            intSup = Val(Mid(strNumPlu, 1, 1))
            If intSup = 0 Then Continue For

            strTip = (Mid(modVecPrm, intSup, 1))
            Define_intTip()

            ' Any intTip other than 1 or 2 is counted in bucket 3. A code already in its list is
            ' not added again.
            Select Case intTip
                Case 1 : If ListaPlus1.Contains(strNumPlu) Then Continue For
                    ListaPlus1.Add(strNumPlu)
                Case 2 : If ListaPlus2.Contains(strNumPlu) Then Continue For
                    ListaPlus2.Add(strNumPlu)
                Case Else : If ListaPlus3.Contains(strNumPlu) Then Continue For
                    ListaPlus3.Add(strNumPlu)
            End Select

        Next

        intPlu = ListaPlus1.Count + ListaPlus2.Count + ListaPlus3.Count
        intPluTip(1) = ListaPlus1.Count
        intPluTip(2) = ListaPlus2.Count
        intPluTip(3) = ListaPlus3.Count

    End Sub

    ''' <summary>
    ''' Counts distinct catalog codes in nine classes. The class is read directly from aTip instead
    ''' of going through modVecPrm.
    ''' </summary>
    Private Sub Calcular_PlusPorCla()
        ListaPlus1.Clear()
        ListaPlus2.Clear()
        ListaPlus3.Clear()
        ListaPlus4.Clear()
        ListaPlus5.Clear()
        ListaPlus6.Clear()
        ListaPlus7.Clear()
        ListaPlus8.Clear()
        ListaPlus9.Clear()

        For intI = 0 To davCat.Count - 1

            Try
                strNumPlu = davCat.Item(intI).Item("aCve").Trim
            Catch ex As Exception
                strNumPlu = ""
            End Try

            Try
                strMod = davCat.Item(intI).Item("aMod")
            Catch ex As Exception
                strMod = "0"
            End Try

            Try
                ' If aTip is missing or won't convert, the class defaults to 1. Values outside 1-9
                ' also land in list 1 through Case Else.
                intTip = davCat.Item(intI).Item("aTip")
            Catch ex As Exception
                intTip = 1
            End Try

            If Len(strNumPlu) <> 5 Then Continue For
            If Mid(strNumPlu, 1, 1) = "9" Then Continue For
            If Mid(strNumPlu, 1, 2) = "88" Then Continue For
            If Mid(strNumPlu, 1, 2) = "89" Then Continue For

            If strMod = "1" Then Continue For

            Select Case intTip
                Case 1 : If ListaPlus1.Contains(strNumPlu) Then Continue For
                    ListaPlus1.Add(strNumPlu)
                Case 2 : If ListaPlus2.Contains(strNumPlu) Then Continue For
                    ListaPlus2.Add(strNumPlu)
                Case 3 : If ListaPlus3.Contains(strNumPlu) Then Continue For
                    ListaPlus3.Add(strNumPlu)
                Case 4 : If ListaPlus4.Contains(strNumPlu) Then Continue For
                    ListaPlus4.Add(strNumPlu)
                Case 5 : If ListaPlus5.Contains(strNumPlu) Then Continue For
                    ListaPlus5.Add(strNumPlu)
                Case 6 : If ListaPlus6.Contains(strNumPlu) Then Continue For
                    ListaPlus6.Add(strNumPlu)
                Case 7 : If ListaPlus7.Contains(strNumPlu) Then Continue For
                    ListaPlus7.Add(strNumPlu)
                Case 8 : If ListaPlus8.Contains(strNumPlu) Then Continue For
                    ListaPlus8.Add(strNumPlu)
                Case 9 : If ListaPlus9.Contains(strNumPlu) Then Continue For
                    ListaPlus9.Add(strNumPlu)
                Case Else : If ListaPlus1.Contains(strNumPlu) Then Continue For
                    ListaPlus1.Add(strNumPlu)
            End Select

        Next

        ' intPlu is the sum of all nine lists, and intPluTip(1) to (9) receive the counts for each
        ' list.
        intPlu = ListaPlus1.Count + ListaPlus2.Count + ListaPlus3.Count _
               + ListaPlus4.Count + ListaPlus5.Count + ListaPlus6.Count _
               + ListaPlus7.Count + ListaPlus8.Count + ListaPlus9.Count

        intPluTip(1) = ListaPlus1.Count
        intPluTip(2) = ListaPlus2.Count
        intPluTip(3) = ListaPlus3.Count
        intPluTip(4) = ListaPlus4.Count
        intPluTip(5) = ListaPlus5.Count
        intPluTip(6) = ListaPlus6.Count
        intPluTip(7) = ListaPlus7.Count
        intPluTip(8) = ListaPlus8.Count
        intPluTip(9) = ListaPlus9.Count
    End Sub

    ''' <summary>
    ''' Counts the distinct codes that appear on non-voided sale lines, per type. Unlike the catalog
    ''' counts, there is no five-character check and no "9" prefix filter here.
    ''' </summary>
    Private Sub Calcular_PlusDifPorTipo()
        ListaPlus1.Clear()
        ListaPlus2.Clear()
        ListaPlus3.Clear()

        For intI = 0 To davCdx2.Count - 1
            Try
                strNumPlu = davCdx2.Item(intI).Item("aPlu").Trim
            Catch ex As Exception
                strNumPlu = ""
            End Try

            ' Voided lines are excluded, the same as in Grabar_AnvTipTot.
            If (davCdx2.Item(intI).Item("aVod")) = "V" Then Continue For

            Try
                If Mid(strNumPlu, 1, 2) = "89" Then Continue For
                If Mid(strNumPlu, 1, 2) = "88" Or Mid(strNumPlu, 1, 2) = "89" Then Continue For

                ' If aMod is absent from the sale rows, it defaults to "0" and the line stays in
                ' the count.
                Try
                    strMod = davCdx2.Item(intI).Item("aMod")
                Catch ex As Exception
                    strMod = "0"
                End Try
                If strMod = "1" Then Continue For

            Catch ex As Exception
                'solo hay ventas de plus
            End Try

            ' Codes whose first character is not a digit from 1 to 9 give 0 and are skipped.
            intSup = Val(Mid(strNumPlu, 1, 1))
            If intSup = 0 Then Continue For

            strTip = (Mid(modVecPrm, intSup, 1))
            Define_intTip()

            Select Case intTip
                Case 1 : If ListaPlus1.Contains(strNumPlu) Then Continue For
                    ListaPlus1.Add(strNumPlu)
                Case 2 : If ListaPlus2.Contains(strNumPlu) Then Continue For
                    ListaPlus2.Add(strNumPlu)
                Case Else : If ListaPlus3.Contains(strNumPlu) Then Continue For
                    ListaPlus3.Add(strNumPlu)
            End Select

        Next

        ' These distinct sold-code counts are written as the intDifTipo column of AnvTipTot.
        intPluDifTip(1) = ListaPlus1.Count
        intPluDifTip(2) = ListaPlus2.Count
        intPluDifTip(3) = ListaPlus3.Count

    End Sub

End Class
