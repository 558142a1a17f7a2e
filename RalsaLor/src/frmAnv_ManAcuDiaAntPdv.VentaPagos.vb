' Builds per-PLU sales-by-payment totals and writes them to AnvVtaPluPag, copies item names from
' PdvSku into the rows of davCdx3, recomputes each ticket's subtotal, VAT, discount and IEPS
' totals into PdvCta, and starts the accumulate and install work on background threads. Methods
' pass values through shared form fields rather than parameters. For example, a caller sets
' strNumSku or mPtr, and a lookup then fills strNomPlu, decCtoUni or decIvaCalc. The lookup
' methods run their readers on a connection that their caller must already have opened.
Imports System.Data.SqlClient

Partial Public Class frmAnv_ManAcuDiaAntPdv
    Inherits System.Windows.Forms.Form
#Region "Declaraciones"
    'Manejo de SQL

#End Region

    ''' <summary>
    ''' For each row, the SKU is trimmed and looked up, and the row's aNomL, aNomC and aPlu columns
    ''' are overwritten. If a SKU has no PdvSku match, the row gets empty strings, because
    ''' Leer_VecSku clears its outputs before querying. A row whose aSku cannot be read is looked up
    ''' as "0".
    ''' </summary>
    Private Sub Asignar_NomLSku()

        cnnBDPdv.ConnectionString = strCnnBd
        cnnBDPdv.Open()
        For intI = 0 To davCdx3.Count - 1
            Try
                strNumSku = davCdx3(intI).Item("aSku").Trim
            Catch ex As Exception
                strNumSku = 0
            End Try

            ' Leer_VecSku reuses cnnBDPdv, so the connection must be open before the loop starts.
            Leer_VecSku()
            davCdx3(intI).Item("aNomL") = strNomPlu
            davCdx3(intI).Item("aNomC") = strNcoPlu
            davCdx3(intI).Item("aPlu") = strNumPlu
        Next
        cnnBDPdv.Close()
        cnnBDPdv.Dispose()

    End Sub

    ''' <summary>
    ''' Reads the first PdvSku row whose key equals strNumSku, taking columns by position: 1 is the
    ''' long name, 2 the short name, 11 the 100-character vector, and 13 the PLU. Each column has
    ''' its own Try, because GetString throws on NULL, so one NULL column only blanks that value.
    ''' </summary>
    Private Sub Leer_VecSku()
        Try
            strNomLar = ""
            strNomPlu = ""
            strNumPlu = ""
            strNcoPlu = ""
            strVecPlu = StrDup(100, "0")
            strCat = "SELECT * FROM PdvSku WHERE PdvSku_Cve = " & PreparaStr(strNumSku)
            cmdCat = New SqlCommand(strCat, cnnBDPdv)
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDPdv)
            darCat = cmdCat.ExecuteReader
            If darCat.HasRows Then
                If darCat.Read Then
                    Try
                        strNomPlu = darCat.GetString(1).Trim
                    Catch ex As Exception
                        strNomPlu = ""
                    End Try
                    Try
                        strNcoPlu = darCat.GetString(2).Trim
                    Catch ex As Exception
                        strNcoPlu = ""
                    End Try
                    Try
                        strVecPlu = darCat.GetString(11).Trim
                    Catch ex As Exception
                        strVecPlu = StrDup(100, "0")
                    End Try
                    Try
                        strNumPlu = darCat.GetString(13).Trim
                    Catch ex As Exception
                        strNumPlu = ""
                    End Try
                End If
            End If

        Catch ex As Exception

        Finally
            dapCat.Dispose()
            dasCat.Dispose()
            ' The reader must be closed before the next ExecuteReader on the same connection, or
            ' that call fails on the next loop iteration of Asignar_NomLSku.
            If darCat IsNot Nothing Then darCat.Close()
        End Try
    End Sub
    Private Sub Grabar_VtaPag()
        ' The stored date text comes from datFechaS, but intDia is the day of the year of
        ' dtpFecha1.
        strFechag = Format(datFechaS.Date, "yyyyMMdd")
        intDia = dtpFecha1.Value.DayOfYear
        PBar1.PerformStep()
        ' vwCta is joined once per vwPag row, but aCam is summed once per ticket within each PLU,
        ' however many payment rows the ticket has. PLUs with no vwPlu match are left out by the
        ' inner join.
        strCdx3 = "SELECT vwPag.aPlu, vwPlu.aNomL, COUNT(vwPag.aPlu) AS aCan, SUM(vwPag.aImp) AS aImp, SUM(vwPag.aPro) AS aPro, " & _
                  "(SELECT SUM(vwCta2.aCam) FROM vwCta AS vwCta2 WHERE vwCta2.aCon IN (SELECT vwPag2.aPtr FROM vwPag AS vwPag2 WHERE vwPag2.aPlu = vwPag.aPlu)) AS aCam " & _
                  "FROM vwPag INNER JOIN vwPlu ON vwPag.aPlu = vwPlu.aCve INNER JOIN vwCta ON vwPag.aPtr = vwCta.aCon " & _
                  "GROUP BY vwPag.aPlu, vwPlu.aNomL"
        ' The loop below reads the aPlu, aNomL, aCan, aImp, aPro and aCam columns that this query
        ' produces from davCdx3.
        Exhibe_Cdx3()

        For intI = 0 To davCdx3.Count - 1
            Try
                strNumPlu = davCdx3(intI).Item("aPlu").Trim
            Catch ex As Exception
                strNumPlu = 0
            End Try
            ' PLU and date are joined with no separator, so the key is the PLU digits followed
            ' directly by the strAaaammdd text.
            strPluFecha = strNumPlu & strAaaammdd
            Try
                strNomPlu = davCdx3(intI).Item("aNomL").trim
                ' Keeps only the first 150 characters of the name. A 160-character name is stored
                ' as characters 1 to 150.
                If Len(strNomPlu) > 150 Then
                    strNomPlu = Mid(strNomPlu, 1, 150)
                End If
            Catch ex As Exception
                strNomPlu = ""
            End Try
            Try
                ' Each numeric column is read in its own Try, so a NULL or unconvertible value
                ' stores 0 and the row is still inserted.
                decCanPlug = davCdx3(intI).Item("aCan")
            Catch ex As Exception
                decCanPlug = 0
            End Try
            Try
                decImpPlug = davCdx3(intI).Item("aImp")
            Catch ex As Exception
                decImpPlug = 0
            End Try
            Try
                decPro = davCdx3(intI).Item("aPro")
            Catch ex As Exception
                decPro = 0
            End Try
            Try
                decCam = davCdx3(intI).Item("aCam")
            Catch ex As Exception
                decCam = 0
            End Try
            Try
                ' The VALUES list is positional, so the nine values must stay in the same order as
                ' the columns of AnvVtaPluPag.
                strAnv = "INSERT INTO AnvVtaPluPag VALUES (" & PreparaStr(strPluFecha) & _
                                                           "," & PreparaStr(strFechag) & _
                                                           "," & PreparaStr(strNumPlu) & _
                                                           "," & PreparaStr(strNomPlu) & _
                                                           "," & PreparaStr(decCanPlug) & _
                                                           "," & PreparaStr(decImpPlug) & _
                                                           "," & PreparaStr(decPro) & _
                                                           "," & PreparaStr(decCam) & _
                                                           "," & PreparaStr(intDia) & ")"
                dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Actualiza_datos()
            Catch ex As Exception
                ' With mMet 0 the error is shown, and with 1 it is logged. Any other mode silently
                ' skips the row. In every mode the loop continues with the next PLU.
                Select Case mMet
                    Case 0
                        MessageBox.Show(ex.Message.ToString)
                    Case 1
                        strMsgLog = ex.Message.ToString
                        Grabar_ErrLog()
                End Select
            Finally
                dapAnv.Dispose()
            End Try
        Next intI

    End Sub

    ''' <summary>
    ''' Looks up the unit cost (column 4) for the UPC in strNumSku on cnnBDOpe, which the caller
    ''' must have opened. When no row matches, decCtoUni keeps the value it had before the call.
    ''' </summary>
    Private Sub Leer_Ins()
        Try
            strIns = "SELECT * FROM OpeIns WHERE OpeIns_Upc = " & PreparaStr(strNumSku)
            cmdIns = New SqlCommand(strIns, cnnBDOpe)
            dapIns.SelectCommand = New SqlCommand(strIns, cnnBDOpe)
            darIns = cmdIns.ExecuteReader
            If darIns.HasRows Then
                If darIns.Read Then
                    Try
                        decCtoUni = darIns.GetDecimal(4)
                    Catch ex As Exception
                        decCtoUni = 0
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)

        Finally
            cmdIns.Dispose()
            dapIns.Dispose()
            If darIns IsNot Nothing Then darIns.Close()
        End Try
    End Sub
    Private Sub Inicializar_VtaTipo()
        ' Only indexes 1 to 3 are reset. Index 0 of each array is left as it was.
        For intK = 1 To 3
            decSubCalcTip(intK) = 0
            decIvaCalcTip(intK) = 0
            decIepsCalcTip(intK) = 0
            decDscCalcTip(intK) = 0
        Next
    End Sub
    ''' <summary>
    ''' Cargar_Ctas must run first because it rebuilds davCta from vwCta. Each ticket's aCon is then
    ''' handed to Actualizar_CtaCalc through mPtr, all over one cnnBDSum connection.
    ''' </summary>
    Private Sub Actualizar_CamposCalc()
        Cargar_Ctas()
        cnnBDSum.ConnectionString = strCnnBd
        cnnBDSum.Open()
        For intI = 0 To davCta.Count - 1
            mPtr = davCta(intI).Item("aCon")
            Actualizar_CtaCalc()
        Next
        cnnBDSum.Close()
        cnnBDSum.Dispose()
    End Sub
    Private Sub Actualizar_CtaCalc()
        Try
            ' The filter NOT aVod = 'V' also drops rows where aVod is NULL, because that
            ' comparison is unknown in SQL. SUM over no rows returns NULL, which becomes 0 here.
            strSum = "SELECT SUM(aIvaCalc) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                Dim sumaIvaCalc As Object = cmdSum.ExecuteScalar
                If IsDBNull(sumaIvaCalc) Then
                    decIvaCalc = 0
                Else
                    decIvaCalc = CDec(sumaIvaCalc)
                End If
            Catch ex As Exception
                decIvaCalc = 0
            End Try

            strSum = "SELECT SUM(aSubCalc) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                Dim sumaSubCalc As Object = cmdSum.ExecuteScalar
                If IsDBNull(sumaSubCalc) Then
                    decSubCalc = 0
                Else
                    decSubCalc = CDec(sumaSubCalc)
                End If
            Catch ex As Exception
                decSubCalc = 0
            End Try

            strSum = "SELECT SUM(aDscCalc) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                Dim sumaDscCalc As Object = cmdSum.ExecuteScalar
                If IsDBNull(sumaDscCalc) Then
                    decDscCalc = 0
                Else
                    decDscCalc = CDec(sumaDscCalc)
                End If
            Catch ex As Exception
                decDscCalc = 0
            End Try

            strSum = "SELECT SUM(aIepsCalc) FROM vwCdx WHERE aPtr = " & PreparaStr(mPtr) & " AND NOT aVod = " & PreparaStr("V")
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            Try
                Dim sumaIepsCalc As Object = cmdSum.ExecuteScalar
                If IsDBNull(sumaIepsCalc) Then
                    decIepsCalc = 0
                Else
                    decIepsCalc = CDec(sumaIepsCalc)
                End If
            Catch ex As Exception
                decIepsCalc = 0
            End Try
            ' The four totals are written back to the PdvCta row with the same ticket number. Any
            ' failure in this method is swallowed by the outer Catch, so that ticket is just left
            ' unchanged.
            strSum = "UPDATE PdvCta SET PdvCta_SubCalc = " & PreparaStr(decSubCalc) & " ," & _
                                       "PdvCta_IvaCalc = " & PreparaStr(decIvaCalc) & " ," & _
                                       "PdvCta_DscCalc = " & PreparaStr(decDscCalc) & " ," & _
                                       "PdvCta_IepsCalc = " & PreparaStr(decIepsCalc) & " " & _
                                       "WHERE PdvCta_Con = " & PreparaStr(mPtr)
            dapSum.UpdateCommand = New SqlCommand(strSum, cnnBDSum)
            cmdSum = New SqlCommand(strSum, cnnBDSum)
            cmdSum.ExecuteNonQuery()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Loads every vwCta row into the tabCta table and exposes its default view as davCta, using a
    ''' connection that is opened and closed entirely inside this method.
    ''' </summary>
    Private Sub Cargar_Ctas()
        Try
            cnnBDCta.ConnectionString = strCnnBd
            cnnBDCta.Open()
            strCtaX = "SELECT * FROM vwCta "
            dapCta.SelectCommand = New SqlCommand(strCtaX, cnnBDCta)
            dasCta = New DataSet
            dapCta.Fill(dasCta, "tabCta")
            datCta = dasCta.Tables("tabCta")
            If Not dasCta Is Nothing Then
                davCta = New DataView
                davCta = dasCta.Tables("tabCta").DefaultView
            End If
        Catch ex As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(ex.Message.ToString)
                Case 1
                    strMsgLog = ex.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            dapCta.Dispose()
            dasCta.Dispose()
            cnnBDCta.Close()
            cnnBDCta.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' The accumulation runs on a separate thread, so the click handler returns at once and the
    ''' form keeps responding while Acumula_Fechas works.
    ''' </summary>
    Private Sub AcumularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Iniciar_Valores()
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim trhAcumula As New System.Threading.Thread(AddressOf Acumula_Fechas)
        trhAcumula.Start()
    End Sub

    Private Sub InstalarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Counts both end dates. From day 10 to day 12, DateDiff gives 2, plus 1 makes 3 days. If
        ' dtpFecha2 is earlier than dtpFecha1, the count is zero or negative.
        intMaxFecha = DateDiff(DateInterval.Day, dtpFecha1.Value.Date, dtpFecha2.Value.Date) + 1
        strFecha = intMaxFecha.ToString
        datFecha = dtpFecha1.Value.Date
        ' The counter of days processed starts at 0, and datFecha starts at the first selected
        ' date.
        intDiasAcum = 0
        Parametros_ProgressBar2()
        lblAcuDia.Visible = True
        lblAcuDia.Text = "Instalando día"
        lblFecMsg.Visible = True
        lblAvance.Visible = True
        ' The folder check runs on the UI thread before Descompacta_Ventas is started on its own
        ' thread.
        Verificar_carpeta()
        Dim trhAcumula As New System.Threading.Thread(AddressOf Descompacta_Ventas)
        trhAcumula.Start()
    End Sub
End Class
