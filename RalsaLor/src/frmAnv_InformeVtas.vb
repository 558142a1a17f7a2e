Imports System.Data.SqlClient

''' <summary>
''' Informe de ventas: el formato de vwPer (unidades, tres columnas) o de vwPei (importe, dos
''' columnas) por posición, con las ventas del día, del mes y del año hasta la fecha de venta de
''' cada plu o grupo, y aparte la venta por salón. El menú deja en mTipRep 0 unidades o 1 importe.
''' </summary>
Public Class frmAnv_InformeVtas
    Inherits System.Windows.Forms.Form

    Dim cnnBDAnv As New SqlConnection
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    Dim davSal As New DataView
    Dim intTipRep As Integer    '0 unidades (vwPer), 1 importe (vwPei)
    Dim intCols As Integer      'columnas del formato: 3 en unidades, 2 en importe

    Private Sub frmAnv_InformeVtas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The report type is copied from mTipRep once at load because printing later overwrites
        ' mTipRep, setting it to 2 for the salón report, and restores it from intTipRep.
        intTipRep = mTipRep
        If intTipRep = 0 Then
            intCols = 3
            Me.Text = "Sistema Análisis de Ventas - Informe de Ventas en Unidades"
        Else
            intCols = 2
            Me.Text = "Sistema Análisis de Ventas - Informe de Ventas en Importe"
            ' The importe format has only two columns, so the third column's styles are removed
            ' from the grid, and the remaining day, month and year columns show two decimals.
            For Each col In {Des3, Dia3, Mes3, Ano3}
                DataGridTableStyle1.GridColumnStyles.Remove(col)
            Next
            For Each col In {Dia1, Mes1, Ano1, Dia2, Mes2, Ano2}
                col.Format = "#,##0.00"
            Next
        End If
        ' The format rows must be loaded before the date range is set. Setting the picker's value
        ' in Calcular_RangoFechas raises ValueChanged, which reads davCdx.Count to enable
        ' Calcular.
        Exhibe_Grid()
        Calcular_RangoFechas()

        Dim myResize As New claseResizeForm()
        myResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        myResize.ResizeGrid()
        Me.CenterToScreen()
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch exc As Exception
        End Try
    End Sub

    Private Sub Exhibe_Grid()
        Try
            ' Clearing first keeps a reload from appending a second copy of the format rows to
            ' tabCdx.
            dasCdx.Clear()
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' The view is chosen by report type. ORDER BY aPos fixes the row order shown in the
            ' grid and handed to printing.
            Dim dapCdx As New SqlDataAdapter("SELECT * FROM " & If(intTipRep = 0, "vwPer", "vwPei") & " ORDER BY aPos", cnnBDAnv)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            ' Calcular_Ventas writes its results into the rows of tabCdx. Because davCdx is that
            ' table's default view, the grid and the printed report both see the computed values
            ' without rebinding.
            grdCdx.DataSource = davCdx
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cnnBDAnv.Close()
        End Try
        lblReg.Text = davCdx.Count.ToString
        ' Printing and calculating stay disabled when the format has no rows.
        ImprimirToolStripButton.Enabled = davCdx.Count > 0
        CalcularToolStripButton1.Enabled = davCdx.Count > 0
    End Sub

    Private Sub Calcular_RangoFechas()
        Dim datFecha1 As Date = Today, datFecha2 As Date = Today
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            Try
                ' With no sales, MIN returns DBNull and CDate throws, so the inner Catch keeps
                ' today for both dates. If only the second query failed, the range would be the
                ' minimum date to today.
                datFecha1 = CDate(New SqlCommand("SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot", cnnBDAnv).ExecuteScalar())
                datFecha2 = CDate(New SqlCommand("SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot", cnnBDAnv).ExecuteScalar())
            Catch exc As Exception
                'Sin ventas registradas queda el día de hoy
            End Try
        Catch exc As Exception
        Finally
            cnnBDAnv.Close()
        End Try
        modFec1 = datFecha1.ToShortDateString
        modFec2 = datFecha2.ToShortDateString
        ' The picker is limited to the dates that have recorded sales and starts on the latest
        ' one.
        dtpFecVta.MinDate = datFecha1.Date
        dtpFecVta.MaxDate = datFecha2.Date
        dtpFecVta.Value = datFecha2.Date
        lblFec.Text = "Ventas registradas Del " & modFec1 & " al " & modFec2
    End Sub

    ''' <summary>
    ''' Cada columna del formato con tipo 0 suma su plu o nivel (1 Sup, 2 Cat, 3 Sub, 5 Plu); con
    ''' tipo 1 suma los plus del grupo en vwRef. En importe, aPd/aPm/aPa es el porcentaje sobre la
    ''' venta neta del día, del mes y del año.
    ''' </summary>
    Private Sub Calcular_Ventas()
        Dim datFec As Date = dtpFecVta.Value.Date
        ' All three ranges end on datFec inclusive. Index 0 covers the day only, index 1 runs from
        ' the first of that month, and index 2 from January 1 of that year.
        Dim datIni() As Date = {datFec, New Date(datFec.Year, datFec.Month, 1), New Date(datFec.Year, 1, 1)}
        ' These strings build the column names aDia1, aMes2, aAno3 and so on. Their first letter,
        ' lowercased, builds the percentage columns aPd, aPm and aPa.
        Dim strPer() As String = {"Dia", "Mes", "Ano"}
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            Dim decTot(2) As Decimal
            For intI As Integer = 0 To 2
                ' These per-period net sales totals are the denominators for the importe
                ' percentages. The empty @Plu is sent but this query does not use it.
                decTot(intI) = Calcular_Sum("SELECT SUM(AnvVtaTot_Importe) FROM AnvVtaTot WHERE AnvVtaTot_Fecha >= @FecIni AND AnvVtaTot_Fecha <= @FecFin", "", datIni(intI), datFec)
            Next
            For Each dr As DataRow In dasCdx.Tables("tabCdx").Rows
                ' intCols limits the loop to the columns of the chosen format, 1 to 3 for unidades
                ' and 1 to 2 for importe.
                For intC As Integer = 1 To intCols
                    Dim strPlus As New List(Of String)
                    Select Case dr("aTip" & intC).ToString.Trim
                        Case "0"
                            strPlus.Add(dr("aPlu" & intC).ToString.Trim)
                        Case "1"
                            Dim dapRef As New SqlDataAdapter("SELECT aPlu FROM vwRef WHERE aCve = @Cve", cnnBDAnv)
                            dapRef.SelectCommand.Parameters.AddWithValue("@Cve", dr("aPlu" & intC).ToString.Trim)
                            Dim datRef As New DataTable
                            dapRef.Fill(datRef)
                            For Each drRef As DataRow In datRef.Rows
                                strPlus.Add(drRef("aPlu").ToString.Trim)
                            Next
                        Case Else
                            ' Continue For moves on to the next column, so a column with an
                            ' unknown type keeps the values it was loaded with.
                            Continue For 'columna sin plu ni grupo
                    End Select
                    For intI As Integer = 0 To 2
                        Dim decSum As Decimal = 0
                        ' The column's value is the sum over every plu collected, so a plu listed
                        ' twice in a group is counted twice.
                        For Each strPlu In strPlus
                            decSum += Calcular_Plu(strPlu, datIni(intI), datFec)
                        Next
                        dr("a" & strPer(intI) & intC) = decSum
                        If intTipRep = 1 Then
                            ' For example, decSum 250 against a period total of 1000 gives 25.00.
                            ' A zero period total gives 0 instead of dividing.
                            dr("aP" & Mid(strPer(intI), 1, 1).ToLower & intC) = If(decTot(intI) = 0, 0, Math.Round(decSum * 100 / decTot(intI), 2))
                        End If
                    Next
                Next
            Next
            Calcular_Salones(datIni, datFec)
            ' Calcular stays disabled until the date changes. Printing recalculates only while the
            ' button is still enabled.
            CalcularToolStripButton1.Enabled = False
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cnnBDAnv.Close()
        End Try
    End Sub

    ''' <summary>Unidades (sólo renglones con importe, como en los reportes personalizados) o importe de un plu o nivel.</summary>
    Private Function Calcular_Plu(ByVal strPlu As String, ByVal datIni As Date, ByVal datFin As Date) As Decimal
        Dim strCol As String
        ' The code's length picks the level column: 1 Sup, 2 Cat, 3 Sub, 5 Plu. Length 4 or any
        ' other length returns 0 without querying. Only these fixed names are concatenated into
        ' the SQL, and the code itself goes in as a parameter.
        Select Case Len(strPlu)
            Case 1 : strCol = "AnvVtaPlu_Sup"
            Case 2 : strCol = "AnvVtaPlu_Cat"
            Case 3 : strCol = "AnvVtaPlu_Sub"
            Case 5 : strCol = "AnvVtaPlu_Plu"
            Case Else : Return 0
        End Select
        If intTipRep = 0 Then
            ' In unidades, rows with zero or negative importe are excluded from the unit count.
            Return Calcular_Sum("SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE " & strCol & " = @Plu AND AnvVtaPlu_VtaImporte > 0 AND AnvVtaPlu_Fecha >= @FecIni AND AnvVtaPlu_Fecha <= @FecFin", strPlu, datIni, datFin)
        End If
        Return Calcular_Sum("SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE " & strCol & " = @Plu AND AnvVtaPlu_Fecha >= @FecIni AND AnvVtaPlu_Fecha <= @FecFin", strPlu, datIni, datFin)
    End Function

    ''' <summary>
    ''' Callers must have cnnBDAnv open. Every query receives all three parameters, even when it
    ''' uses only the dates.
    ''' </summary>
    Private Function Calcular_Sum(ByVal strSum As String, ByVal strPlu As String, ByVal datIni As Date, ByVal datFin As Date) As Decimal
        Dim cmdSum As New SqlCommand(strSum, cnnBDAnv)
        cmdSum.Parameters.AddWithValue("@Plu", strPlu)
        cmdSum.Parameters.AddWithValue("@FecIni", datIni)
        cmdSum.Parameters.AddWithValue("@FecFin", datFin)
        Dim objTotal As Object = cmdSum.ExecuteScalar()
        ' SUM over no matching rows returns NULL, which is reported as 0.
        If IsDBNull(objTotal) Then Return 0
        Return CDec(objTotal)
    End Function

    ''' <summary>Venta, personas y promedio por persona de cada salón; quedan los salones con venta en el año.</summary>
    Private Sub Calcular_Salones(ByVal datIni() As Date, ByVal datFec As Date)
        Dim dasSal As New DataSet
        ' The salón list is reloaded into a new DataSet on each calculation, so a recalculation
        ' replaces the previous results rather than adding to them.
        Dim dapSal As New SqlDataAdapter("SELECT * FROM vwSalon ORDER BY aCve", cnnBDAnv)
        dapSal.Fill(dasSal, "tabSal")
        For Each dr As DataRow In dasSal.Tables("tabSal").Rows
            For intI As Integer = 0 To 2
                Dim cmdSal As New SqlCommand("SELECT SUM(AnvVsa_Vta), SUM(AnvVsa_Per) FROM AnvVtaSalon WHERE AnvVsa_Sal = @Sal AND AnvVsa_Fec >= @FecIni AND AnvVsa_Fec <= @FecFin", cnnBDAnv)
                cmdSal.Parameters.AddWithValue("@Sal", dr("aCve").ToString.Trim)
                cmdSal.Parameters.AddWithValue("@FecIni", datIni(intI))
                cmdSal.Parameters.AddWithValue("@FecFin", datFec)
                Dim decVta As Decimal = 0, intPer As Integer = 0
                Using darSal = cmdSal.ExecuteReader()
                    ' A salón with no rows in the range gets NULL sums, which leaves sales and
                    ' persons at 0.
                    If darSal.Read() AndAlso Not darSal.IsDBNull(0) Then
                        decVta = CDec(darSal(0))
                        intPer = CInt(darSal(1))
                    End If
                End Using
                ' intI 0, 1, 2 maps to "d", "m", "a", giving the columns aPed and aPod, aPem and
                ' aPom, aPea and aPoa.
                Dim strPer As String = Mid("dma", intI + 1, 1)
                dr({"aDia", "aMes", "aAno"}(intI)) = decVta
                dr("aPe" & strPer) = intPer
                ' For example, sales of 1500 for 30 persons average 50.00. Zero persons gives 0.
                dr("aPo" & strPer) = If(intPer = 0, 0, Math.Round(decVta / intPer, 2))
            Next
        Next
        davSal = dasSal.Tables("tabSal").DefaultView
        ' Only salones with sales in the year stay visible. Printing checks this filtered count to
        ' decide whether to print the salón report.
        davSal.RowFilter = "aAno <> 0"
        grdSal.DataSource = davSal
    End Sub

    Private Sub dtpFecVta_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFecVta.ValueChanged
        'Otra fecha: lo calculado ya no vale
        CalcularToolStripButton1.Enabled = davCdx.Count > 0
    End Sub

    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Calcular_Ventas()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>Imprime el informe (modRep 95, mTipRep 0 o 1) y, si algún salón tiene venta, la venta por salón (mTipRep 2).</summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        If CalcularToolStripButton1.Enabled Then
            Calcular_Ventas()
        End If
        Try
            ' strFecha is the weekday name followed by the short date, and it is appended to both
            ' printed titles.
            Dim strFecha As String = WeekdayName(Weekday(dtpFecVta.Value.Date)) & " " & dtpFecVta.Value.ToShortDateString
            ' The report settings are passed to frmAnv_ImpReportes through module variables, so
            ' they must be set before ShowDialog.
            modRep = 95
            mTipRep = intTipRep
            modFechas = If(intTipRep = 0, "INFORME DE VENTAS EN UNIDADES ", "INFORME DE VENTAS NETAS EN IMPORTE ") & strFecha
            modDataView = davCdx
            Dim frmImp As New frmAnv_ImpReportes
            frmImp.ShowDialog()
            frmImp.Dispose()

            If davSal.Count > 0 Then
                mTipRep = 2
                modFechas = "VENTAS NETAS POR SALÓN " & strFecha
                modDataView = davSal
                frmImp = New frmAnv_ImpReportes
                frmImp.ShowDialog()
                frmImp.Dispose()
            End If

            ' strTipo and strActividad must be set before Registra_seguridad is called.
            strTipo = "R"
            strActividad = "Informe de ventas en " & If(intTipRep = 0, "unidades ", "importe ") & dtpFecVta.Value.ToShortDateString
            Registra_seguridad()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
    End Sub

End Class
