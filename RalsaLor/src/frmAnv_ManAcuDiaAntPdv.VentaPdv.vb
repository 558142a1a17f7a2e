' Builds the day's point-of-sale summary tables. Calcular_VentaPdv opens cnnBDAnvSum, reads the
' version string, and loads the account, detail and payment views. It then empties AnvPlu,
' AnvPluLoc and AnvCtas, sums the IEPS tax, and calls a fixed series of Grabar_ routines.
' Exhibe_Ctas fills the form-level davCdx with totals and percentage shares per position and
' employee, and Grabar_VtasMroPos inserts those rows into AnvVtaMroPos. The routines share state
' through form fields such as davCdx, davPag, strSum, cmdSum and cmdDatos, so their call order
' matters.
Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' intSel selects the filter: 0 drops rows whose folio text is one of four fixed codes, and 1
    ''' drops rows whose PLU starts with '929'. Any other value reuses whatever query strPag already
    ''' held.
    ''' </summary>
    Private Sub Exhibe_Pagos()
        Try
            cnnBDPag.ConnectionString = strCnnBd
            cnnBDPag.Open()
            Select Case intSel
                Case 0
                    strPag = "SELECT * FROM vwPag " & _
                        " WHERE NOT aFolTxt = " & PreparaStr("Certif") & _
                        " AND NOT aFolTxt = " & PreparaStr("EntEfe") & _
                        " AND NOT aFolTxt = " & PreparaStr("SalEfe") & _
                        " AND NOT aFolTxt = " & PreparaStr("Antici")
                Case 1
                    strPag = "SELECT * FROM vwPag WHERE NOT SUBSTRING(aPlu,1,3) = '929'"
            End Select
            dapPag.SelectCommand = New SqlClient.SqlCommand(strPag, cnnBDPag)
            dasPag = New DataSet
            dapPag.Fill(dasPag, "tabPag")
            datPag = dasPag.Tables("tabPag")
            If Not (dasPag Is Nothing) Then
                ' davPag becomes the DefaultView of the filled table, so it shows exactly the rows
                ' this query returned.
                davPag = New DataView
                davPag = dasPag.Tables("tabPag").DefaultView
            End If
        Catch ex As Exception
            ' mMet sets how errors are reported: 0 shows a message box and 1 sends the text to
            ' Grabar_ErrLog. Any other value drops the error without a trace.
            Select Case mMet
                Case 0
                    MessageBox.Show(ex.Message.ToString)
                Case 1
                    strMsgLog = ex.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            ' The Finally block runs on both success and failure, so cnnBDPag is always closed and
            ' can be opened again on the next call.
            dapPag.Dispose()
            dasPag.Dispose()
            cnnBDPag.Close()
            cnnBDPag.Dispose()
        End Try
    End Sub
    Private Sub Calcular_VentaPdv()
        ' The connection is opened before the Try, and the outer Finally closes it. Leer_Version
        ' runs its reader on this open connection.
        cnnBDAnvSum.ConnectionString = strCnnBd
        cnnBDAnvSum.Open()
        Try
        Leer_Version()
        Revisar_SubCalc()
        Exhibe_Cuentas()
        ' mVta records whether Exhibe_Cuentas found any accounts: 1 when davCta has at least one
        ' row, otherwise 0.
        If davCta.Count > 0 Then
            mVta = 1
        Else
            mVta = 0
        End If
        Exhibe_Cdx()
        Exhibe_Pagos()
        ' Each table is cleared in its own Try, so a failed delete does not stop the others.
        ' Actualiza_datos receives the SQL through strDatos, and errors here always go to a
        ' message box, whatever mMet is.
        Try
            strPlu = "DELETE FROM AnvPlu"
            dapPlu.DeleteCommand = New SqlClient.SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvPluLoc"
            dapPlu.DeleteCommand = New SqlClient.SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strAnv = "DELETE FROM AnvCtas"
            dapAnv.DeleteCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapAnv.Dispose()
        End Try
        cnnBDSum.ConnectionString = strCnnBd
        cnnBDSum.Open()
        ' Sums the IEPS column over all non-voided detail rows. A NULL sum (no rows) or any query
        ' error leaves mdecIeps at 0.
        strSum = "SELECT SUM(aIepsCalc) FROM  vwCdx WHERE NOT aVod = " & PreparaStr("V")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim objSum As Object = cmdSum.ExecuteScalar()
            If IsDBNull(objSum) Then
                mdecIeps = 0
            Else
                mdecIeps = CDec(objSum)
            End If
        Catch ex As Exception
            mdecIeps = 0
        End Try
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        ' Actualizar_CamposCalc runs only when the IEPS total is positive.
        If mdecIeps > 0 Then
            Actualizar_CamposCalc()
        End If
        ' These writers run in a fixed sequence after the views are loaded and the three tables
        ' are emptied. Each one relies on that prepared state.
        Grabar_VtasMroPos()
        Grabar_AnvVtaTot()
        Grabar_AnvTipTot()
        Grabar_AnvVtaLoc()
        Grabar_AnvTipLoc()
        Grabar_AnvVtaPlu()
        Grabar_Voids()
        Grabar_AnvVtaMro()
        Grabar_AnvVtaMroPluFec()
        Grabar_AnvVtaHor()
        Grabar_VentaHoraLoc()
        Grabar_AnvHorPluFec()
        Grabar_AnvVtaPluLoc()
        Grabar_AnvVtaAnu()
        Grabar_AnvClaTot()
        Grabar_AnvVtaPluTip()
        Grabar_AnvVtaPag()
        Grabar_Cuentas()
        Grabar_VtaSkus()
        Grabar_VtaPag()
        Finally
        cnnBDAnvSum.Close()
        cnnBDAnvSum.Dispose()
        End Try
    End Sub
    Private Sub Leer_Version()
        ' This default stays in place when there is no PdvPrm row with key '0001', or when column
        ' 70 cannot be read as a string.
        strVerPdv = "1.4.5.10691"
        Try
            strSum = "SELECT * FROM PdvPrm WHERE PdvPrm_Cve = " & PreparaStr("0001")
            cmdDatos = New SqlClient.SqlCommand(strSum, cnnBDAnvSum)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    Try
                        strVerPdv = darDatos.GetString(70).Trim
                    Catch ex As Exception
                        strVerPdv = "1.4.5.10691"
                    End Try
                End If
            End If
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            ' Closing the reader frees cnnBDAnvSum for the later commands that use the same
            ' connection.
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub
    Private Sub Grabar_VtasMroPos()
        ' Exhibe_Ctas is called first to rebuild davCdx. The inserts then use a separate
        ' connection built from modstrcnnBDANV.
        Exhibe_Ctas()
        cnnBDAnvPos.ConnectionString = modstrcnnBDANV
        cnnBDAnvPos.Open()
        ' The day number comes from datFecha, but the date string comes from datFechaS in yyyyMMdd
        ' form, so the two can refer to different dates.
        intDia = datFecha.DayOfYear
        strFechag = Format(datFechaS.Date, "yyyyMMdd")
        ' Only rows that pass the "aTot > 0" filter are visited, in the "aPos, aTot DESC" order
        ' that Exhibe_Ctas sets.
        For intI = 0 To davCdx.Count - 1
            ' Each column read falls back to an empty string or 0 when the read fails, so one bad
            ' cell does not block the row's insert.
            Try
                strCvePos = davCdx(intI)("aPos")
            Catch ex As Exception
                strCvePos = ""
            End Try
            Try
                strCveEmp = davCdx(intI)("aAbr")
            Catch ex As Exception
                strCveEmp = ""
            End Try
            Try
                ' aCan is the constant 0 in the Exhibe_Ctas query, and Exhibe_Ctas never updates
                ' it, so this quantity is 0.
                decCan = davCdx(intI)("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            Try
                decSub = davCdx(intI)("aTot")
            Catch ex As Exception
                decSub = 0
            End Try
            Try
                ' There is no column list, so the values go in by position: position, employee,
                ' date string, quantity, total, day of year.
                strAnv = "INSERT INTO AnvVtaMroPos VALUES (" & _
                            PreparaStr(strCvePos) & "," & _
                            PreparaStr(strCveEmp) & "," & _
                            PreparaStr(strFechag) & "," & _
                            PreparaStr(decCan) & "," & _
                            PreparaStr(decSub) & "," & _
                            PreparaStr(intDia) & ")"
                dapAnv.InsertCommand = New SqlClient.SqlCommand(strAnv, cnnBDAnvPos)
                ' Only cmdDatos is executed. If an insert fails, it is reported according to mMet
                ' and the loop moves on to the next row.
                cmdDatos = New SqlClient.SqlCommand(strAnv, cnnBDAnvPos)
                cmdDatos.ExecuteNonQuery()
                cmdDatos.Dispose()
            Catch ex As Exception
                Select Case mMet
                    Case 0
                        MessageBox.Show(ex.Message.ToString)
                    Case 1
                        strMsgLog = ex.Message.ToString
                        Grabar_ErrLog()
                End Select
            End Try
        Next
        cnnBDAnvPos.Close()
        cnnBDAnvPos.Dispose()
    End Sub
    Private Sub Exhibe_Ctas()
        Try
            cnnBDCdx.ConnectionString = strCnnBd
            cnnBDCdx.Open()
            ' Groups detail rows by position, employee, void flag and forward flag. Groups that
            ' are voided ('V') or forwarded ('1') are dropped. aCan and aPor start as placeholder
            ' zeros.
            strCdx = "SELECT PdvCdx.PdvCdx_Pos AS aPos, PdvPos.PdvPos_Des AS aNomPos, PdvCdx.PdvCdx_Abr AS aAbr, PdvEmp.PdvEmp_NomL AS aNomAbr, SUM(PdvCdx.PdvCdx_Sub) AS aTot, PdvCdx.PdvCdx_Vod AS aVod, 0 AS aCan, 0.00 AS aPor FROM   PdvCdx INNER JOIN PdvEmp ON PdvCdx.PdvCdx_Abr = PdvEmp.PdvEmp_Cve INNER JOIN PdvPos ON PdvCdx.PdvCdx_Pos = PdvPos.PdvPos_Cve GROUP BY PdvCdx.PdvCdx_Pos, PdvCdx.PdvCdx_Abr, PdvEmp.PdvEmp_NomL, PdvCdx.PdvCdx_Vod, PdvPos.PdvPos_Des, PdvCdx.PdvCdx_Fwd HAVING (NOT (dbo.PdvCdx.PdvCdx_Vod = 'V')) AND (NOT (dbo.PdvCdx.PdvCdx_Fwd = '1'))"
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If Not (dasCdx Is Nothing) Then
                davCdx = New DataView
                davCdx = dasCdx.Tables("tabCdx").DefaultView
            End If
        Catch ex As Exception
            ' On failure davCdx becomes an empty view, so the loop below and the one in
            ' Grabar_VtasMroPos run zero times.
            davCdx = New DataView(New DataTable)
            Select Case mMet
                Case 0
                    MessageBox.Show(ex.Message.ToString)
                Case 1
                    strMsgLog = ex.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
        cnnBDSum.ConnectionString = strCnnBd
        cnnBDSum.Open()
        ' decTotIva holds the overall non-void, non-forwarded subtotal without PLUs that start
        ' with '88'. It defaults to 0 on NULL or error.
        strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE NOT PdvCdx_Vod = 'V'" & _
                    " AND NOT PdvCdx_Fwd = '1'" & _
                    " AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        decTotVta = 0
        Try
            Dim objSum As Object = cmdSum.ExecuteScalar()
            If IsDBNull(objSum) Then
                decTotIva = 0
            Else
                decTotIva = CDec(objSum)
            End If
        Catch ex As Exception
            decTotIva = 0
        End Try
        For intI = 0 To davCdx.Count - 1
            Try
                strPos = davCdx(intI)("aPos")
            Catch ex As Exception
                strPos = ""
            End Try
            Try
                strAbr = davCdx(intI)("aAbr")
            Catch ex As Exception
                strAbr = ""
            End Try
            Try
                decTot = davCdx(intI)("aTot")
            Catch ex As Exception
                decTot = 0
            End Try
            ' The grouped aTot is replaced by the same employee's sum without '88' PLUs. For
            ' example, a group total of 150 that includes 20 of '88' items becomes 130.
            strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE PdvCdx_Pos = " & PreparaStr(strPos) & _
                        " AND PdvCdx_Abr = " & PreparaStr(strAbr) & " AND NOT PdvCdx_Vod = 'V'" & _
                        " AND NOT PdvCdx_Fwd = '1'" & _
                        " AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            Try
                Dim objSum As Object = cmdSum.ExecuteScalar()
                If IsDBNull(objSum) Then
                    decTotCan = 0
                Else
                    decTotCan = CDec(objSum)
                End If
            Catch ex As Exception
                decTotCan = 0
            End Try
            decTot = decTotCan
            Try
                davCdx(intI)("aTot") = decTot
            Catch ex As Exception
            End Try
            ' The denominator is the whole position's sum across all employees, using the same
            ' exclusions.
            strSum = "SELECT SUM(PdvCdx_Sub) FROM PdvCdx WHERE PdvCdx_Pos = " & PreparaStr(strPos) & _
                        " AND NOT PdvCdx_Vod = 'V' AND NOT PdvCdx_Fwd = '1'" & _
                        " AND NOT SUBSTRING(PdvCdx_Plu,1,2) = " & PreparaStr("88")
            cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
            Try
                Dim objSum As Object = cmdSum.ExecuteScalar()
                If IsDBNull(objSum) Then
                    decTotCan = 0
                Else
                    decTotCan = CDec(objSum)
                End If
            Catch ex As Exception
                decTotCan = 0
            End Try
            ' aPor is the employee's percentage of the position total. For example, 130 out of 300
            ' gives about 43.33. A zero position total yields 0 and avoids division by zero.
            If decTotCan <> 0 Then
                davCdx(intI)("aPor") = decTot / decTotCan * 100
            Else
                davCdx(intI)("aPor") = 0
            End If
        Next
        cnnBDSum.Close()
        cnnBDSum.Dispose()
        Try
            ' The filter hides rows whose recalculated total is zero or less, for example an
            ' employee whose only sales were '88' PLUs.
            davCdx.RowFilter = "aTot > 0"
        Catch ex As Exception
        End Try
        Try
            ' Rows are ordered by position, with the largest employee total first within each
            ' position.
            davCdx.Sort = "aPos, aTot DESC"
        Catch ex As Exception
        End Try
    End Sub
End Class
