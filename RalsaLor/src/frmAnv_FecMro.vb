''' <summary>
''' Shows sales per employee for a date range, either as one total per employee or split by point of
''' sale or by location, as chosen in cmbTipo. Exhibe_grid picks the query and table by that index
''' and fills datVenta and davVenta; for the split views it also fills each row's share of its
''' group. Procesa_grid applies the employee prefix typed in txtMro as a row filter and sums the
''' matching rows into decTot. Date and type changes re-query once bolFecha is True, but typing only
''' re-filters the rows already read.
''' </summary>
Public Class frmAnv_FecMro

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim dapVenta As New SqlClient.SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable
    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFiltro As String
    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Indexes 1 to 7 hold the sums of aImp, aIva, aTot, aUni, aCta, aNot and aPer; in the split
    ''' views only index 1 and index 4 (from aCan) are filled.
    ''' </summary>
    Dim decTot(7) As Decimal                 ' se usan de 1 a 7
    Dim intMax As Integer = 7
    Dim bolFecha As Boolean = False          'ya se leyeron las ventas
    ''' <summary>
    ''' Table filled by the last read: tblVenta for totals, and tblVentaPos for both split views.
    ''' </summary>
    Dim strTabla As String

    Private Sub frmAnv_FecMro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' Index 0 is set before Exhibe_grid, which picks its query by it; bolFecha is still False
        ' here, so the change handler does not read yet.
        cmbTipo.SelectedIndex = 0
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Dim frmResize As New claseResizeForm
        frmResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        frmResize.ResizeGrid()
        CenterToScreen()
        Dim claseLogo As New claseLogoSierra
        claseLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claseLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claseLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) = -1 Then Exit Sub
        ' Selects the whole current row when a cell is clicked or double-clicked.
        grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        'El resumen se suma por periodo: otro rango se vuelve a leer (no durante la carga)
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        'Cada resumen es otra lectura (no durante la carga)
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub txtMro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged
        ' Only re-filters and re-sums the rows already read, so typing never queries the database.
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()
        If txtMro.Text.Trim <> "" Then
            ' Matches employee codes by prefix: typing 12'3 gives (aMro LIKE '12''3*'), where the
            ' doubled quote keeps the text a literal.
            strFiltro = "(aMro LIKE '" & Replace(txtMro.Text.Trim, "'", "''") & "*')"
        Else
            strFiltro = ""
        End If
        ' The filter is applied and copied to modStrFiltro only when rows exist, and
        ' Calcula_totales uses the same string so the totals match the visible rows.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' In the split views each row is one employee within one group, so this counts employee
        ' and group pairs rather than distinct employees.
        intJ = Val(davVenta.Count.ToString)          'Renglones (empleados)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' If a Compute fails, for example on a DBNull sum, that total and the ones after
                ' it stay at zero.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                ' The split views carry only aCan and aImp, so the remaining totals stay zero and
                ' show as 0.00.
                If cmbTipo.SelectedIndex > 0 Then
                    'Por punto de venta o localización sólo hay plus e importe
                    decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)
                    Exit Sub
                End If
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aUni)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aCta)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aNot)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aPer)", strFiltro)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        'Promedio por plu sólo si hay plus
        If decTot(4) <> 0 Then
            ' In the split views decTot(3) is zero, so this average shows 0.00 whenever aCan is
            ' nonzero.
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCta.Text = Format(decTot(5), "##0").ToString
        lblNot.Text = Format(decTot(6), "##0").ToString
        lblCli.Text = Format(decTot(7), "##0").ToString
    End Sub

    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblPlus.Text = ""
        lblPplu.Text = ""
        lblCta.Text = ""
        lblNot.Text = ""
        lblCli.Text = ""
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            'Venta de cada empleado en el periodo: total, por punto de venta o por localización
            Select Case cmbTipo.SelectedIndex
                ' The total view groups by employee only; aPrp adds .0001 to the unit sum so that
                ' 500 over 10 units gives about 49.9995 and zero units never divide by zero.
                Case 0
                    strVenta = "SELECT aMro, MIN(aNol) AS aNol, SUM(aImp) AS aImp, SUM(aIva) AS aIva, SUM(aTot) AS aTot, SUM(aUni) AS aUni, " & _
                               "SUM(aTot) / (SUM(aUni) + .0001) AS aPrp, SUM(aCta) AS aCta, SUM(aNot) AS aNot, SUM(aPer) AS aPer " & _
                               "FROM vwAnvVtaMro WHERE aFec >= @Fecha1 AND aFec <= @Fecha2 GROUP BY aMro ORDER BY aMro"
                ' aPor starts as 0.00 and is filled in memory by Calcula_Porcentajes.
                Case 1
                    strVenta = "SELECT aPos, MIN(aNomPos) AS aNomPos, aMro, MIN(aNomMro) AS aNomMro, SUM(aCan) AS aCan, SUM(aImp) AS aImp, 0.00 AS aPor " & _
                               "FROM vwAnvVtaMroPos WHERE aFec >= @Fecha1 AND aFec <= @Fecha2 GROUP BY aPos, aMro ORDER BY aPos, aMro"
                ' Any other index maps each point of sale to its location through vwLoc and
                ' renames vwLoc.aLoc and aDes to aPos and aNomPos, so the result has the same
                ' columns as index 1 and shares tblVentaPos and the percentage code.
                Case Else
                    strVenta = "SELECT vwLoc.aLoc AS aPos, MIN(vwLoc.aDes) AS aNomPos, vwAnvVtaMroPos.aMro, MIN(aNomMro) AS aNomMro, " & _
                               "SUM(aCan) AS aCan, SUM(aImp) AS aImp, 0.00 AS aPor FROM vwAnvVtaMroPos INNER JOIN vwLoc ON vwAnvVtaMroPos.aPos = vwLoc.aPos " & _
                               "WHERE aFec >= @Fecha1 AND aFec <= @Fecha2 GROUP BY vwLoc.aLoc, vwAnvVtaMroPos.aMro ORDER BY vwLoc.aLoc, vwAnvVtaMroPos.aMro"
            End Select
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            ' The parameters carry each picker's date without its time, and the picker values are
            ' never joined into the SQL text.
            dapVenta.SelectCommand.Parameters.Add("@Fecha1", SqlDbType.DateTime).Value = dtpFechaIni.Value.Date
            dapVenta.SelectCommand.Parameters.Add("@Fecha2", SqlDbType.DateTime).Value = dtpFechaFin.Value.Date
            dasVenta = New DataSet
            'Cada tabla tiene su estilo en el grid
            strTabla = If(cmbTipo.SelectedIndex = 0, "tblVenta", "tblVentaPos")
            dapVenta.Fill(dasVenta, strTabla)
            datVenta = dasVenta.Tables(strTabla)
            ' Shares are computed on the full table before any employee filter, so typing in
            ' txtMro hides rows without changing their percentages.
            If cmbTipo.SelectedIndex > 0 Then Calcula_Porcentajes()
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables(strTabla).DefaultView
                grdVenta.DataSource = davVenta
                ' This is only set after data is bound; from then on date and type changes
                ' re-read.
                bolFecha = True
            End If
        Catch ex As Exception
            ' On failure datVenta and davVenta keep the previous result, so the grid still shows
            ' the last data that was read.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Calcula_Porcentajes()
        'Participación de cada empleado en la venta de su punto de venta o localización
        For Each dr As DataRow In datVenta.Rows
            ' Sums aImp over the rows with the same aPos; an employee with 200 in a group
            ' totalling 500 gets 40. The group sum is recomputed for each of its rows.
            Dim decGpo As Decimal = datVenta.Compute("SUM(aImp)", "aPos = '" & dr("aPos").ToString.Trim & "'")
            ' A zero group total leaves aPor at 0.00 instead of dividing.
            If decGpo <> 0 Then dr("aPor") = dr("aImp") / decGpo * 100
        Next
    End Sub

    Private Sub Inicializar_campos()
        ' When the box held text, clearing it raises TextChanged and re-filters the current rows
        ' before the dates are reset.
        txtMro.Text = ""
        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' MIN over an empty table returns DBNull, which cannot become a Date, so the range
                ' falls back to today.
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try
            ' Both pickers get the same limits, so neither one can move outside the stored dates.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Once bolFecha is True, as when the New button calls this, a changed value here
            ' raises ValueChanged and triggers a re-read.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Clears the employee filter, resets the range to the full stored period and re-reads the
        ' data for the current view type.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        ' Each button passes its report number (54 for the table, 55 for bars, 56 for pie) and the
        ' activity text that is recorded afterwards.
        Imprime(54, "Reporte: Ventas por empleado resumen")
    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Imprime(55, "Reporte: Gráfica de ventas por empleado resumen - Barras")
    End Sub

    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        Imprime(56, "Reporte: Gráfica de ventas por empleado resumen - Pastel")
    End Sub

    Private Sub Imprime(ByVal intRep As Integer, ByVal strAct As String)
        Try
            ' The report form takes the number, view type, message and current view from shared
            ' fields, so all of them are set before it opens.
            modRep = intRep
            mTipRep = cmbTipo.SelectedIndex         '0 cyrFecMro, 1 cyrVtaMroPos, 2 cyrVtaMroLoc
            ' Example: with 12 typed, the message is Empleado: 12; with no filter it is empty.
            mMsg = If(txtMro.Text.Trim = "", "", "Empleado: " & txtMro.Text.Trim)
            modDataView = davVenta
            Dim forma As New frmAnv_ImpReportes
            forma.ShowDialog()
            forma.Dispose()
            ' The activity is recorded with type R only after the dialog closes, and it is not
            ' recorded if an earlier step throws.
            strTipo = "R"
            strActividad = strAct
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
