''' <summary>
''' Shows twelve monthly figures and their sum for each hour row of AnvHor with AnvHor_Sel = '1', in
''' AnvHor_Ord order. The figures come from AnvHor itself for all locations, or from AnvHorC for the
''' location picked in cmbLoc. Every refresh runs Exhibe_grid, which queries and rebuilds datVenta
''' and its default view davVenta. Procesa_grid then computes the monthly and yearly totals from
''' datVenta, shows them in the labels, binds the grid and may restore the row kept in intS. The
''' print and chart buttons hand a view to frmAnv_ImpReportes through modDataView, show it modally
''' and then record the action with Registra_seguridad.
''' </summary>
Public Class frmAnv_AnualConcHor
    Inherits System.Windows.Forms.Form

    Private cnnBDANV As New SqlClient.SqlConnection
    Private cnnBDAnvfac As New SqlClient.SqlConnection
    Private dapVenta As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Refilled on each grid load; Exhibe_grid disposes it in Finally after taking the table out of
    ''' it.
    ''' </summary>
    Private dasVenta As New DataSet
    ''' <summary>
    ''' Table that the totals are computed from; Exhibe_grid points it at the query result, while
    ''' the chart buttons replace it with a copy of the grid's rows.
    ''' </summary>
    Private datVenta As New DataTable
    Private cmdVenta As New SqlClient.SqlCommand
    Private strVenta As String
    ''' <summary>
    ''' Default view of the loaded table, bound to the grid and passed to the printed report.
    ''' </summary>
    Private davVenta As New DataView
    ''' <summary>
    ''' View over a copied table, filtered to one hour and handed to the chart reports.
    ''' </summary>
    Private davVenta2 As New DataView

    ''' <summary>
    ''' Row filter for DataTable.Compute in SumaMes, where empty sums every row; Exhibe_grid clears
    ''' it and the chart buttons set it to the chosen hour.
    ''' </summary>
    Private strFiltro As String
    Private intI As Integer
    Private intJ As Integer

    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1

    Private strColSort As String

    ''' <summary>
    ''' Declared with upper bound 12, so it has 13 slots; only slots 1 to 12 are used, one per
    ''' month, and slot 0 is never written.
    ''' </summary>
    Private decTot(12) As Decimal
    Private intMax As Integer = 12
    Private decAnual As Decimal
    Private ctrStrTot(14) As String

    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strImpIni As String
    Private strImpFin As String
    Private strFacIni As String
    Private strFacFin As String
    Private strLoc As String
    Private strS As String
    ''' <summary>
    ''' Grid row index restored by Procesa_grid; taken from the current row on grid clicks and chart
    ''' buttons, and reset to 0 on load and on Nuevo.
    ''' </summary>
    Private intS As Integer
    ''' <summary>
    ''' True once the user changes location, so Procesa_grid leaves the selection alone instead of
    ''' jumping to row intS of a different result set.
    ''' </summary>
    Private bolSel As Boolean = False

    Private Sub frmAnv_AnualConcHor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Module-level filter, sort and invoice strings are cleared each time the form opens.
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        ' Setting index 0 can raise cmbLoc_SelectedIndexChanged, which loads the grid with bolSel
        ' True; intS and bolSel are reset afterwards so the load below restores the first row.
        cmbLoc.SelectedIndex = 0
        intS = 0
        bolSel = False

        ' Exhibe_grid must run before Procesa_grid, since the totals and the grid binding read the
        ' datVenta and davVenta it creates.
        Exhibe_grid()
        Procesa_grid()

        GroupBox3.Visible = False


        Dim ResizeFormL1 As New claseResizeForm
        ResizeFormL1.ResizeForm(Me, mWidht, mHeight)

        ' The grid is passed through mGrd before ResizeGrid runs, after ResizeForm has been given
        ' the stored width and height.
        mGrd = grdVenta
        ResizeFormL1.ResizeGrid()
        Me.CenterToScreen()

        'logo
        Dim LogoL1 As New claseLogoSierra
        LogoL1.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed, so the form still opens without them.
        Try
            PicLogo.Image = LogoL1.clase_picLogo1c
        Catch exc As Exception
        End Try

        'icono app
        Try
            Me.Icon = LogoL1.clase_icon
        Catch exc As Exception
        End Try

        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub


    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        ' Marks a user selection so the reload below does not reselect the old row index in the
        ' new location's data.
        bolSel = True
        Exhibe_grid()
        Procesa_grid()
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            ' Keeps the clicked row highlighted and remembers it in intS for later reloads and for
            ' returning from a chart.
            grdVenta.Select(grdVenta.CurrentRowIndex)
            intS = grdVenta.CurrentRowIndex
        End If
    End Sub

    Private Sub Procesa_grid()
        ' Totals are computed from datVenta before the grid is rebound, so they reflect the table
        ' Exhibe_grid just loaded and the current strFiltro.
        Call Ejecuta_Proceso()

        grdVenta.DataSource = (davVenta)

        Try
            ' Selection errors, such as intS beyond the last row of a shorter result, are ignored
            ' by the empty Catch.
            If bolSel = False Then

                grdVenta.Select(intS)
                grdVenta.CurrentRowIndex = intS

            End If
        Catch ExceptionErr As Exception

        End Try
    End Sub

    Private Sub Ejecuta_Proceso()
        Call Inicializa_Totales()
        Call Calcula_totales()
        Call Exhibe_Totales()
    End Sub

    Private Sub Calcula_totales()

        ' Zeros months 1 to 12 first, so an empty table shows 0.00 for every month.
        Call Inicializa_tot()

        intJ = Val(davVenta.Count.ToString)
        ' With no rows nothing is summed and the month labels show the zeros set above.
        If datVenta.Rows.Count = 0 Then Exit Sub

        Try

            ' Sums honour strFiltro, which the chart buttons set to a single-hour filter. A
            ' month that sums only nulls counts as zero.
            decTot(1) = SumaMes("Ene")
            decTot(2) = SumaMes("Feb")
            decTot(3) = SumaMes("Mar")
            decTot(4) = SumaMes("Abr")
            decTot(5) = SumaMes("May")
            decTot(6) = SumaMes("Jun")
            decTot(7) = SumaMes("Jul")
            decTot(8) = SumaMes("Ago")
            decTot(9) = SumaMes("Sep")
            decTot(10) = SumaMes("Oct")
            decTot(11) = SumaMes("Nov")
            decTot(12) = SumaMes("Dic")

            'TOTAL ANUAL
            decAnual = 0
            ' The yearly total is the sum of the twelve monthly totals; for example, twelve months
            ' of 100.00 each give 1,200.00.
            For intI = 1 To 12
                decAnual = decAnual + decTot(intI)
            Next intI

        Catch Exce As Exception
        End Try

    End Sub

    Private Sub Exhibe_Totales()

        ' "#,##0.00" groups thousands and keeps two decimals: 1234.5 shows as 1,234.50 and 0 as
        ' 0.00.
        lbl01.Text = Format(decTot(1), "#,##0.00").ToString
        lbl02.Text = Format(decTot(2), "#,##0.00").ToString
        lbl03.Text = Format(decTot(3), "#,##0.00").ToString
        lbl04.Text = Format(decTot(4), "#,##0.00").ToString
        lbl05.Text = Format(decTot(5), "#,##0.00").ToString
        lbl06.Text = Format(decTot(6), "#,##0.00").ToString
        lbl07.Text = Format(decTot(7), "#,##0.00").ToString
        lbl08.Text = Format(decTot(8), "#,##0.00").ToString
        lbl09.Text = Format(decTot(9), "#,##0.00").ToString
        lbl10.Text = Format(decTot(10), "#,##0.00").ToString
        lbl11.Text = Format(decTot(11), "#,##0.00").ToString
        lbl12.Text = Format(decTot(12), "#,##0.00").ToString
        lblAnual.Text = Format(decAnual, "#,##0.00").ToString

    End Sub

    Private Sub Inicializa_Totales()
        ' Blanks every total label; Exhibe_Totales, which runs right after Calcula_totales, fills
        ' them again.
        lbl01.Text = ""
        lbl02.Text = ""
        lbl03.Text = ""
        lbl04.Text = ""
        lbl05.Text = ""
        lbl06.Text = ""
        lbl07.Text = ""
        lbl08.Text = ""
        lbl09.Text = ""
        lbl10.Text = ""
        lbl11.Text = ""
        lbl12.Text = ""
        lblAnual.Text = ""
    End Sub

    Private Sub Exhibe_grid()

        ' Clearing the filter here means totals after a reload cover every row again, dropping any
        ' hour filter left by a chart button.
        strFiltro = ""

        ' Index 0 is the empty item and means all locations. Both branches return aTot for the
        ' Anual column.
        If cmbLoc.SelectedIndex = 0 Then
            modTitRep = ""

            Try
                ' The connection is opened for the fill and closed and disposed in Finally,
                ' whether or not the query succeeded.
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()


                ' In SQL, adding a NULL month yields NULL, so aTot is NULL for any row where one
                ' month column is NULL.
                strVenta = "SELECT TOP 100 PERCENT AnvHor_Hor AS aHor, " & _
                                                "AnvHor_Ord AS AOrd, " & _
                                                "AnvHor_Sel AS ASel, " & _
                                                "AnvHor_01 AS Ene, " & _
                                                "AnvHor_02 AS Feb, " & _
                                                "AnvHor_03 AS Mar, " & _
                                                "AnvHor_04 AS Abr, " & _
                                                "AnvHor_05 AS May, " & _
                                                "AnvHor_06 AS Jun, " & _
                                                "AnvHor_07 AS Jul, " & _
                                                "AnvHor_08 AS Ago, " & _
                                                "AnvHor_09 AS Sep, " & _
                                                "AnvHor_10 AS Oct, " & _
                                                "AnvHor_11 AS Nov, " & _
                                                "AnvHor_12 AS Dic, " & _
                                               "AnvHor_01 + AnvHor_02 + AnvHor_03 + AnvHor_04 + AnvHor_05 + " & _
                                               "AnvHor_06 + AnvHor_07 + AnvHor_08 + AnvHor_09 + AnvHor_10 + " & _
                                               "AnvHor_11 + AnvHor_12 AS aTot " & _
                                               "FROM   dbo.AnvHor WHERE (AnvHor_Sel = '1')" & _
                                               " ORDER BY AnvHor_Ord"

                dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)

                dasVenta = New DataSet
                ' The rows land in a table named "grdVenta", which the next lines read back by
                ' that name.
                dapVenta.Fill(dasVenta, "grdVenta")

                datVenta = dasVenta.Tables("grdVenta")

                If Not dasVenta Is Nothing Then
                    davVenta = New DataView
                    davVenta = dasVenta.Tables("grdVenta").DefaultView
                End If

            Catch ExceptionErr As Exception
                MessageBox.Show(ExceptionErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try

        Else

            ' Location title for reports; the print and chart buttons build their own second title
            ' from the combo selection.
            modTitRep = "Localización " & cmbLoc.Text

            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()


                ' The WHERE test on AnvHorC_Loc drops hours that have no AnvHorC row for that
                ' location, so only matched hours come back despite the LEFT JOIN.
                strVenta = "SELECT TOP 100 PERCENT dbo.AnvHor.AnvHor_Hor AS aHor, " & _
                                                "dbo.AnvHor.AnvHor_Ord AS aOrd, " & _
                                                "dbo.AnvHor.AnvHor_Sel AS aSel, " & _
                                                "dbo.AnvHorC.AnvHorC_01 AS Ene, " & _
                                                "dbo.AnvHorC.AnvHorC_02 AS Feb, " & _
                                                "dbo.AnvHorC.AnvHorC_03 AS Mar, " & _
                                                "dbo.AnvHorC.AnvHorC_04 AS Abr, " & _
                                                "dbo.AnvHorC.AnvHorC_05 AS May, " & _
                                                "dbo.AnvHorC.AnvHorC_06 AS Jun, " & _
                                                "dbo.AnvHorC.AnvHorC_07 AS Jul, " & _
                                                "dbo.AnvHorC.AnvHorC_08 AS Ago, " & _
                                                "dbo.AnvHorC.AnvHorC_09 AS Sep, " & _
                                                "dbo.AnvHorC.ANvHorC_10 AS Oct, " & _
                                                "dbo.AnvHorC.AnvHorC_11 AS Nov, " & _
                                                "dbo.AnvHorC.AnvHorC_12 AS Dic, " & _
                                                "dbo.AnvHorC.AnvHorC_01 + dbo.AnvHorC.AnvHorC_02 + dbo.AnvHorC.AnvHorC_03 + dbo.AnvHorC.AnvHorC_04 + " & _
                                                "dbo.AnvHorC.AnvHorC_05 + dbo.AnvHorC.AnvHorC_06 + dbo.AnvHorC.AnvHorC_07 + dbo.AnvHorC.AnvHorC_08 + " & _
                                                "dbo.AnvHorC.AnvHorC_09 + dbo.AnvHorC.AnvHorC_10 + dbo.AnvHorC.AnvHorC_11 + dbo.AnvHorC.AnvHorC_12 AS aTot, " & _
                                                "dbo.AnvHorC.AnvHorC_Loc AS aLoc " & _
                                                "FROM  dbo.AnvHor LEFT JOIN " & _
                                                "dbo.AnvHorC ON dbo.AnvHor.AnvHor_Hor = dbo.AnvHorC.AnvHorC_Hor " & _
                                                "WHERE (dbo.AnvHor.AnvHor_Sel = '1') AND (dbo.AnvHorC.AnvHorC_Loc = @Loc)" & _
                                                " ORDER BY dbo.AnvHor.AnvHor_Ord"

                dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
                ' The location goes in as a parameter, not concatenated into the SQL; its trimmed
                ' text must equal AnvHorC_Loc to match.
                dapVenta.SelectCommand.Parameters.AddWithValue("@Loc", cmbLoc.Text.Trim)

                dasVenta = New DataSet
                dapVenta.Fill(dasVenta, "grdVenta")

                datVenta = dasVenta.Tables("grdVenta")

                If Not dasVenta Is Nothing Then
                    davVenta = New DataView
                    davVenta = dasVenta.Tables("grdVenta").DefaultView
                End If

            Catch ExceptionErr As Exception
                MessageBox.Show(ExceptionErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        End If

    End Sub

    Private Sub Inicializa_tot()
        ' intMax is 12, matching the month slots of decTot.
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub

    Private Function SumaMes(ByVal strCol As String) As Decimal
        ' DataTable.Compute sums one month column over the rows passing strFiltro; the result is
        ' DBNull when no row qualifies, which the next line turns into 0.
        Dim objSuma As Object = datVenta.Compute("SUM(" & strCol & ")", strFiltro)
        If IsDBNull(objSuma) Then Return 0
        Return CDec(objSuma)
    End Function

    Private Function PreparaStr(ByVal strValor As String) As String
        '-----------------------------------------
        ' pone comillas a un campo de tipo string
        '-----------------------------------------
        If strValor.Trim = "" Then Return "NULL"
        ' Doubles single quotes so the value stays one quoted literal in a DataView filter: a'b
        ' becomes 'a''b' and "  8  " becomes '8'. Blank input returns the bare word NULL.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Same reset as on load: all locations, first row, selection restore enabled.
        cmbLoc.SelectedIndex = 0
        intS = 0
        bolSel = False

        Exhibe_grid()
        Procesa_grid()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        ' Report code and type are passed through module variables, so they are set before the
        ' report dialog opens.
        modRep = 73
        modTipRep = 0

        If cmbLoc.SelectedIndex = 0 Then
            modTitRep2 = ""
        Else
            modTitRep2 = "Localización " & cmbLoc.SelectedItem
        End If


        Try

            ' The printed report gets the whole current view, not a filtered copy.
            modDataView = davVenta

            Dim frmL1 As New frmAnv_ImpReportes
            ' ShowDialog blocks until the report form closes, so the activity is logged only
            ' afterwards; an exception skips the log and is shown instead.
            frmL1.ShowDialog()
            frmL1.Dispose()

            strTipo = "R"
            ' modTitRep2 holds the current location title set above.
            strActividad = "Reporte: Anual analítico concentrado " & modTitRep2
            Call Registra_seguridad()

        Catch ExceptionErr As Exception
            MessageBox.Show(ExceptionErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        ' Without a current row there is no hour to chart, so the button does nothing.
        If Renglon_Actual(grdVenta) = -1 Then Exit Sub
        modRep = 74

        intS = grdVenta.CurrentRowIndex

        modTipRep = 1
        davVenta2 = New DataView
        ' Clone copies only the schema; the loop imports the rows in the order the view shows
        ' them, so the chart table matches the grid.
        datVenta = davVenta.Table.Clone
        For intI = 0 To davVenta.Count - 1
            datVenta.ImportRow(davVenta(intI).Row)
        Next intI
        davVenta2 = datVenta.DefaultView
        ' This needs a current row, which is checked on entry.
        strFiltro = "(aHor = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aHor").ToString.Trim) & ")"
        ' The view keeps only the selected hour's rows; strFiltro keeps the same text until
        ' Exhibe_grid clears it on the next reload.
        davVenta2.RowFilter = strFiltro

        Try

            ' The selected hour text becomes the chart's first title.
            modTitRep = davVenta(grdVenta.CurrentRowIndex)("aHor").ToString.Trim

            If cmbLoc.SelectedIndex = 0 Then
                modTitRep2 = ""
            Else
                modTitRep2 = "Localización " & cmbLoc.SelectedItem
            End If

            modDataView = davVenta2

            Dim frmL1 As New frmAnv_ImpReportes
            frmL1.ShowDialog()
            frmL1.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica anual concentrado - Barras. " & modTitRep & ". " & modTitRep2
            Call Registra_seguridad()

            ' Reselects the row the chart was made from after the dialog closes.
            grdVenta.Select(intS)
        Catch ExceptionErr As Exception
            MessageBox.Show(ExceptionErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        ' Puts modRep back to 73, the value the print button uses, whether or not the chart
        ' succeeded.
        modRep = 73
    End Sub

    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        modRep = 75
        ' Same flow as the bar chart, with chart type 2 and report code 75; the current row index
        ' is read directly for the hour filter and title.
        intS = grdVenta.CurrentRowIndex

        modTipRep = 2
        davVenta2 = New DataView
        datVenta = davVenta.Table.Clone
        For intI = 0 To davVenta.Count - 1
            datVenta.ImportRow(davVenta(intI).Row)
        Next intI
        davVenta2 = datVenta.DefaultView
        strFiltro = "(aHor = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aHor").ToString.Trim) & ")"
        davVenta2.RowFilter = strFiltro

        Try

            modTitRep = davVenta(grdVenta.CurrentRowIndex)("aHor").ToString.Trim

            If cmbLoc.SelectedIndex = 0 Then
                modTitRep2 = ""
            Else
                modTitRep2 = "Localización " & cmbLoc.SelectedItem
            End If

            modDataView = davVenta2

            Dim frmL1 As New frmAnv_ImpReportes
            frmL1.ShowDialog()
            frmL1.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica por hora concentrado - Pastel. " & modTitRep & ". " & modTitRep2
            Call Registra_seguridad()

            grdVenta.Select(intS)
        Catch ExceptionErr As Exception
            MessageBox.Show(ExceptionErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        ' Puts modRep back to 73, as the bar chart does, whether or not the chart succeeded.
        modRep = 73
    End Sub
End Class
