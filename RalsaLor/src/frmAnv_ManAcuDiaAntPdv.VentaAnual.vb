' Computes and stores per-line and per-check sales figures for a restaurant point of sale, and
' feeds the annual and per-SKU sales tables. Most values pass between methods through form-level
' fields rather than parameters. For example, Alta_Motivo reads strCve/strDes, Calcular_PorDsc
' reads intPtr and writes decPorDsc, and the Actualiza_datos helpers receive their SQL in
' strDatos. Callers must open the target connections first: cnnBDAnv for inserts into the Anv
' tables, and cnnBDPdv, which Revisar_SubCalc opens itself before Calcular_PorDsc runs. In every
' routine, errors are either shown or logged, depending on mMet.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the fixed catalogue of nine reason codes "01" to "09". Each pair is placed in the
    ''' shared strCve/strDes fields before Alta_Motivo is called, because that routine takes no
    ''' parameters and reads those fields.
    ''' </summary>
    Private Sub Alta_Motivos()
        strCve = "01"
        strDes = "COMIDA FRIA"
        Call Alta_Motivo()
        strCve = "02"
        strDes = "MAL SERVICIO"
        Call Alta_Motivo()
        strCve = "03"
        strDes = "QUEMADO"
        Call Alta_Motivo()
        strCve = "04"
        strDes = "CRUDO"
        Call Alta_Motivo()
        strCve = "05"
        strDes = "TIEMPO DE ESPERA"
        Call Alta_Motivo()
        strCve = "06"
        strDes = "ERROR DE MESERO"
        Call Alta_Motivo()
        strCve = "07"
        strDes = "CUENTA EQUIVOCADA"
        Call Alta_Motivo()
        strCve = "08"
        strDes = "CAMBIO DE MESA"
        Call Alta_Motivo()
        strCve = "09"
        strDes = "NO GUSTO"
        Call Alta_Motivo()

    End Sub
    ''' <summary>
    ''' Inserts one row into AnvMoc with positional VALUES, so the table's column order must be code
    ''' followed by description. The statement runs through cmdAnv on cnnBDAnv, which must already
    ''' be open. A failure is reported only when mMet is 0 (message box) or 1 (error log). Any other
    ''' value silently ignores it, and the next reason is still attempted.
    ''' </summary>
    Private Sub Alta_Motivo()
        Try
            strAnv = "INSERT INTO AnvMoc" & _
                    " VALUES (" & PreparaStr(strCve) & "," & PreparaStr(strDes) & ")"
            dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            cmdAnv = New SqlCommand(strAnv, cnnBDAnv)
            cmdAnv.ExecuteNonQuery()
        Catch Except As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(Except.Message.ToString)
                Case 1
                    strMsgLog = Except.Message.ToString
                    Call Grabar_ErrLog()
            End Select
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills in the computed subtotal, tax and discount for rows whose aSubCalc is still '0'. The
    ''' first pass works on line items (vwCdx to PdvCdx) and the second on checks (vwCta to PdvCta).
    ''' Both passes run only when modIvaInc is "1", meaning prices include tax. Each one splits the
    ''' gross amount so that the parts add back exactly to it.
    ''' </summary>
    Private Sub Revisar_SubCalc()

        Try
            cnnBDCdx.ConnectionString = strCnnBd
            cnnBDCdx.Open()

            ' Keeps unvoided, non-'f' rows whose PLU does not begin with 88 or higher and that
            ' have a subtotal but no computed value yet. The comparisons are on strings, so '88'
            ' is tested character by character.
            strCdx = "SELECT * FROM vwCdx WHERE NOT aVod = 'V' AND NOT aFwd = 'f' AND NOT SUBSTRING(aPlu, 1, 2) >= '88'" & _
                     " AND aSub > '0' AND aSubCalc = '0'"

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch Except As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(Except.Message.ToString)
                Case 1
                    strMsgLog = Except.Message.ToString
                    Call Grabar_ErrLog()
            End Select
            ' If the first query fails, the whole routine stops after the Finally block has
            ' released the adapter and the connection. Neither pass runs.
            Exit Sub
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

        cnnBDPdv.ConnectionString = strCnnBd
        cnnBDPdv.Open()

        ' Starts at -1 so the first row always triggers Calcular_PorDsc. After that, the discount
        ' percentage is recomputed only when aPtr differs from the previous row's value.
        intPtrA = -1

        For intI = 0 To davCdx.Count - 1
            Try
                decSub = CDec(davCdx(intI)("aSub"))
            Catch Except As Exception
                decSub = 0
            End Try
            Try
                intCon = CInt(davCdx(intI)("aCve"))
            Catch Except As Exception
                intCon = -1
            End Try
            ' A row whose aCve cannot be read as an integer has no key to update, so it is
            ' skipped.
            If intCon = -1 Then Continue For
            Try
                intPtr = CInt(davCdx(intI)("aPtr"))
            Catch Except As Exception
                intPtr = -1
            End Try
            If intPtrA <> intPtr Then
                Call Calcular_PorDsc()
                intPtrA = intPtr
            End If
            ' Worked example: aSub 116 with decPorDsc 0.1 and modIva 16 gives a discount of 11.6
            ' and a subtotal of 104.4 / 1.16 = 90. The tax is the remainder, 14.4, so 11.6 + 90 +
            ' 14.4 = 116. Because tax is derived by subtraction rather than rounded separately, no
            ' rounding cent is lost.
            If modIvaInc = "1" Then
                Try
                    decDscCalc = Decimal.Round(CDec(decSub * decPorDsc), 4)
                Catch Except As Exception
                    decDscCalc = 0
                End Try
                Try
                    decSubCalc = CDec(Math.Round((decSub - decDscCalc) / (1 + modIva / 100), 4))
                Catch Except As Exception
                    decSubCalc = 0
                End Try
                decIvaCalc = decSub - decDscCalc - decSubCalc
                ' An update is written only when the computed subtotal is positive. Rows that fail
                ' conversion (giving 0) keep aSubCalc = '0' and are picked up again on the next
                ' run.
                If decSubCalc > 0 Then
                    strPdv = "UPDATE PdvCdx SET " & _
                            "PdvCdx_SubCalc = " & PreparaStr(CStr(decSubCalc)) & ", " & _
                            "PdvCdx_IvaCalc = " & PreparaStr(CStr(decIvaCalc)) & ", " & _
                            "PdvCdx_DscCalc = " & PreparaStr(CStr(decDscCalc)) & _
                            " WHERE PdvCdx_Cve = " & PreparaStr(CStr(intCon))
                    dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strPdv
                    Call Actualiza_datosPdv()
                End If
            End If
        Next

        ' cmdDatos is the command last created by Calcular_PorDsc, and that routine runs at least
        ' once whenever the loop has rows.
        cmdDatos.Dispose()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

        Try
            cnnBDCdx.ConnectionString = strCnnBd
            cnnBDCdx.Open()

            ' Second pass: open checks (aStaAbi '1') that are not 'f' and are not cancellations,
            ' cash in or out, or certificate folios, and that still lack a computed subtotal. A
            ' failure here is swallowed without a report.
            strCdx = "SELECT * FROM vwCta WHERE NOT aFwd = 'f'" & _
                                    " AND NOT aFolTxt = 'Cancel' AND NOT aFolTxt = 'EntEfe'" & _
                                    " AND NOT aFolTxt = 'SalEfe' AND NOT aFolTxt = 'Certif'" & _
                                    " AND aStaAbi = '1'" & _
                                    " AND aSub > '0' AND aSubCalc = '0'"

            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet()
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")

            If Not dasCdx Is Nothing Then
                davCdx = New DataView()
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch Except As Exception
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try

        cnnBDPdv.ConnectionString = strCnnBd
        cnnBDPdv.Open()


        For intI = 0 To davCdx.Count - 1
            Try
                intCon = CInt(davCdx(intI)("aCon"))
            Catch Except As Exception
                intCon = -1
            End Try
            Try
                decSub = CDec(davCdx(intI)("aSub"))
            Catch Except As Exception
                decSub = 0
            End Try
            Try
                dec94 = CDec(davCdx(intI)("a94"))
            Catch Except As Exception
                dec94 = 0
            End Try
            ' a94 is taken off the gross amount before the tax split. For example, aSub 126 with
            ' a94 10 leaves 116, which splits into subtotal 100 and tax 16 at 16%. The a94 amount
            ' itself is not written back.
            If modIvaInc = "1" Then
                decSub = CDec(decSub - dec94)
                Try
                    decSubCalc = CDec(Math.Round((decSub) / (1 + modIva / 100), 4))
                Catch Except As Exception
                    decSubCalc = 0
                End Try
                decIvaCalc = decSub - decSubCalc
                If decSubCalc > 0 Then
                    strPdv = "UPDATE PdvCta SET " & _
                              "PdvCta_SubCalc = " & PreparaStr(CStr(decSubCalc)) & ", " & _
                              "PdvCta_IvaCalc = " & PreparaStr(CStr(decIvaCalc)) & _
                              " WHERE PdvCta_Con = " & PreparaStr(CStr(intCon))
                    dapPdv.UpdateCommand = New SqlClient.SqlCommand(strPdv, cnnBDPdv)
                    strDatos = strPdv
                    Call Actualiza_datosPdv()
                End If
            End If
        Next

        cmdDatos.Dispose()

        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

    End Sub

    ''' <summary>
    ''' Derives the discount share of check intPtr as total discount divided by total subtotal.
    ''' Revisar_SubCalc applies that share to each of the check's lines. It reads columns by ordinal
    ''' position, 10 for the subtotal and 28 for the discount, so a change in PdvCta's column order
    ''' would silently change the result.
    ''' </summary>
    Private Sub Calcular_PorDsc()
        'Lee pdvCta para obtener el subtotal de venta y el de descuento
        decTotSub = 0
        decTotDsc = 0
        Try
            strDatos = "SELECT * FROM PdvCta WHERE PdvCta_Con = " & PreparaStr(CStr(intPtr))
            cmdDatos = New SqlCommand(strDatos, cnnBDPdv)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    Try
                        decTotSub = darDatos.GetDecimal(10)
                    Catch Except As Exception
                        decTotSub = 0
                    End Try
                    Try
                        decTotDsc = darDatos.GetDecimal(28)
                    Catch Except As Exception
                        decTotDsc = 0
                    End Try
                End If
            End If
        Catch Except As Exception
        Finally
            cmdDatos.Dispose()
            ' The reader must be closed before the next command runs on cnnBDPdv, because a
            ' SqlConnection allows only one open reader unless multiple active result sets are
            ' enabled. Otherwise the UPDATE calls that follow would fail.
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
        'Calcula porcentaje de descuentos
        Try
            ' Decimal division by zero throws, so a check with no subtotal (or one that was not
            ' found) yields 0%. For example, a subtotal of 200 with a discount of 20 gives 0.1.
            decPorDsc = CDec(decTotDsc / decTotSub)
        Catch Except As Exception
            decPorDsc = 0
        End Try
    End Sub
    ''' <summary>
    ''' For each of the 22 report codes, Grabar_VentaAnual sets strRep, calls Leer_RepDiaMes and
    ''' places that code's figure in the current month's slot of decVecVta before Grabar_Anual is
    ''' called. strFechag is yyyyMMdd, so Mid(…,5,2) is the month and Mid(…,7,2) is the day, and
    ''' Val("03") gives slot 3.
    ''' </summary>
    Private Sub Grabar_VentaAnual()
        'Lee tabla temporal para alimentar anv
        strDia = Mid(strFechag, 7, 2)
        strMes = Mid(strFechag, 5, 2)

        strRep = "01"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decImpTotA

        Call Grabar_Anual()

        strRep = "02"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decIvaTot

        Call Grabar_Anual()

        strRep = "03"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decImpTotA + decIvaTot

        Call Grabar_Anual()

        strRep = "04"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decUniTot

        Call Grabar_Anual()

        strRep = "05"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = CDec(intPluDifTot)

        Call Grabar_Anual()

        strRep = "06"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decCanImpTot

        Call Grabar_Anual()

        strRep = "07"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decCanUniTot

        Call Grabar_Anual()

        strRep = "08"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = CDec(intCanRegTot)

        Call Grabar_Anual()

        strRep = "09"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decAjuImpTot

        Call Grabar_Anual()

        strRep = "10"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = CDec(intAjuRegTot)

        Call Grabar_Anual()

        strRep = "11"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = CDec(intCueTot)

        Call Grabar_Anual()

        strRep = "12"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = CDec(intNotTot)

        Call Grabar_Anual()

        strRep = "13"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = CDec(intPerTot)

        Call Grabar_Anual()

        strRep = "14"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        decVecVta(CInt(Val(strMes))) = decProImpTot

        Call Grabar_Anual()

        strRep = "15"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        ' Codes 15 to 17 are averages of the gross total (amount plus tax) per intCueTot,
        ' intNotTot and intPerTot. Each is written as 0 when its divisor is 0, to avoid the
        ' decimal division-by-zero exception. For example, 1000 + 160 over 20 gives 58.
        If intCueTot = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = (decImpTotA + decIvaTot) / intCueTot
        End If

        Call Grabar_Anual()

        strRep = "16"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        If intNotTot = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = (decImpTotA + decIvaTot) / intNotTot
        End If

        Call Grabar_Anual()

        strRep = "17"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        If intPerTot = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = (decImpTotA + decIvaTot) / intPerTot
        End If

        Call Grabar_Anual()

        strRep = "18"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        ' The percentage base here is decImpTot, while the other gross figures use decImpTotA.
        If decImpTot = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = (decAjuImpTot / decImpTot) * 100
        End If

        Call Grabar_Anual()

        strRep = "19"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        If decTarj = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = (decProImpTot / decTarj) * 100
        End If

        Call Grabar_Anual()

        strRep = "20"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        If intCanRegTot = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = decCanImpTot / intCanRegTot
        End If

        Call Grabar_Anual()

        strRep = "21"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        ' Codes 21 and 22 are percentages: decCanImpTot relative to the gross total, and
        ' intPluDifTot relative to intPlu. Each is guarded so a zero base stores 0.
        If (decImpTotA + decIvaTot) = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = (decCanImpTot / (decImpTotA + decIvaTot)) * 100
        End If

        Call Grabar_Anual()

        strRep = "22"
        'Acumulado del Mes
        Call Leer_RepDiaMes()
        If intPlu = 0 Then
            decVecVta(CInt(Val(strMes))) = 0
        Else
            decVecVta(CInt(Val(strMes))) = (CDec(intPluDifTot) / CDec(intPlu)) * 100
        End If

        Call Grabar_Anual()

    End Sub

    ''' <summary>
    ''' Writes one AnvVtaSku row per SKU group for the day in strFechag, with intDia taken as the
    ''' day of year from dtpFecha1. Costs are looked up through Leer_Ins only when the operations
    ''' connection is enabled (mCnxOpe "1").
    ''' </summary>
    Private Sub Grabar_VtaSkus()
        strFechag = Format(datFechaS.Date, "yyyyMMdd")
        intDia = dtpFecha1.Value.DayOfYear
        PBar1.PerformStep()
        ' genera tabla temporal de vou
        strCdx3 = "SELECT aSku, '-' AS aPlu, '-' AS aNomL, '-' AS aNomC, SUM(aCan) AS aCan, SUM(aSub) AS aSub," & _
                  " aVod, SUM(aSubCalc) AS aSubCalc, SUM(aIvaCalc) AS aIvaCalc, SUM(aDscCalc) AS aDscCalc," & _
                  " aMod, SUBSTRING(aVecPlu, 47, 1) AS aPluMod, aFwd" & _
                  " FROM vwCdx GROUP BY aVod, aMod, SUBSTRING(aVecPlu, 47, 1), aFwd, aSku" & _
                  " HAVING  (NOT (aVod = 'V' OR aFwd = 'f' OR" & _
                  " aMod = '1')) AND (SUBSTRING(aVecPlu, 47, 1) = '0') AND (NOT (aSku IS NULL))"

        ' Exhibe_Cdx3 and Asignar_NomLSku are called after strCdx3 is built and before davCdx3 is
        ' read in the loop below.
        Call Exhibe_Cdx3()
        Call Asignar_NomLSku()
        If mCnxOpe = "1" Then
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
        End If
        For intI = 0 To davCdx3.Count - 1
            'Se asigna el número de Sku
            Try
                strNumSku = davCdx3(intI)("aSku").Trim
            Catch Except As Exception
                ' With Option Strict Off, the fallback 0 is stored as the string "0".
                strNumSku = 0
            End Try
            Try
                strNumPlu = davCdx3(intI)("aPlu").Trim
            Catch Except As Exception
                strNumPlu = 0
            End Try
            ' The row key is the SKU followed by strAaaammdd.
            strPluFecha = strNumSku & strAaaammdd
            Try
                strNomPlu = davCdx3(intI)("aNomL").trim
                ' Names are cut so that no more than 150 characters (long name) or 40 characters
                ' (short name) are ever stored.
                If Len(strNomPlu) > 150 Then strNomPlu = Mid(strNomPlu, 1, 150)
            Catch Except As Exception
                strNomPlu = ""
            End Try
            Try
                strNcoPlu = davCdx3(intI)("aNomC").trim
                If Len(strNcoPlu) > 40 Then strNcoPlu = Mid(strNcoPlu, 1, 40)
            Catch Except As Exception
                strNcoPlu = ""
            End Try
            Try
                decImpPlug = CDec(davCdx3(intI)("aSubCalc"))
            Catch Except As Exception
                decImpPlug = 0
            End Try
            Try
                decIvaPlug = CDec(davCdx3(intI)("aIvaCalc"))
            Catch Except As Exception
                decIvaPlug = 0
            End Try
            Try
                decCanPlug = CDec(davCdx3(intI)("aCan"))
            Catch Except As Exception
                decCanPlug = 0
            End Try
            Try
                decSub = CDec(davCdx3(intI)("aSub"))
            Catch Except As Exception
                decSub = 0
            End Try
            ' Costs are reset on every row, so without the operations lookup, or if Leer_Ins
            ' leaves them unchanged, each row is inserted with zero costs rather than the previous
            ' SKU's costs.
            decCtoUni = 0
            decCtoPrm = 0
            If mCnxOpe = "1" Then
                Call Leer_Ins()
            End If
            Try
                ' The VALUES list is positional (13 values), so it must match AnvVtaSku's column
                ' order exactly.
                strAnv = "INSERT INTO AnvVtaSku" & _
                        " VALUES (" & PreparaStr(strPluFecha) & "," & PreparaStr(strFechag) & "," & _
                        PreparaStr(strNumSku) & "," & PreparaStr(strNomPlu) & "," & PreparaStr(strNcoPlu) & "," & _
                        PreparaStr(CStr(decCanPlug)) & "," & PreparaStr(CStr(decSub)) & "," & _
                        PreparaStr(CStr(decImpPlug)) & "," & PreparaStr(CStr(decIvaPlug)) & "," & _
                        PreparaStr(CStr(decCtoUni)) & "," & PreparaStr(CStr(decCtoPrm)) & "," & PreparaStr(strNumPlu) & "," & PreparaStr(CStr(intDia)) & ")"
                dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch Except As Exception
                ' A failed insert is reported and the loop continues with the next SKU, so a
                ' partial day can be written.
                Select Case mMet
                    Case 0
                        MessageBox.Show(Except.Message.ToString)
                    Case 1
                        strMsgLog = Except.Message.ToString
                        Call Grabar_ErrLog()
                End Select
            Finally
                dapAnv.Dispose()
            End Try
        Next
        ' The operations connection is closed only under the same condition that opened it.
        If mCnxOpe = "1" Then
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End If
    End Sub
End Class
