' Shows a yearly, month-by-month grid of concept totals, either for all locations or for the one
' picked in cmbLoc, and opens print and chart reports from it. Exhibe_grid runs a plain query and
' keeps its raw rows in davVenta2 for charts. It then calls Exhibe_Grid2 on the same open
' connection to run a stored procedure, whose rows Formatea turns into text and which davVenta
' exposes as the view bound to the grid and sent to printing. The chart handlers copy davVenta2,
' filter it to the concept named on the selected grid row, and pass it to frmAnv_ImpReportes
' through module variables such as modRep, modTipRep, modTitRep and modDataView. intS carries the
' selected row across reloads, and bolSel decides whether a reload restores it.
Imports System.Data.SqlClient

Public Class frmAnv_AnualConc

    ''' <summary>
    ''' Shared by Exhibe_grid and Exhibe_Grid2: the second runs its procedure while the first holds
    ''' this connection open. Each load sets the connection string again before Open, and
    ''' Exhibe_grid closes and disposes the connection in its Finally.
    ''' </summary>
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection
    Dim dapVenta As New SqlDataAdapter
    ''' <summary>
    ''' Replaced by a new DataSet on every fill, so any table taken from an earlier fill belongs to
    ''' a different object.
    ''' </summary>
    Dim dasVenta As New DataSet
    Dim datVenta As New DataTable
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    ''' <summary>
    ''' davVenta is the formatted view bound to the grid and printed; davVenta2 holds the raw rows
    ''' of Exhibe_grid's query for charting; davVenta3 is the filtered copy handed to a chart.
    ''' </summary>
    Dim davVenta As New DataView
    Dim davVenta2 As New DataView
    Dim davVenta3 As New DataView

    Dim strFiltro As String
    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Index of the grid row to reselect after a reload or report; clicks and chart handlers set
    ''' it, and Load and Nuevo reset it to 0.
    ''' </summary>
    Dim intS As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    ''' <summary>
    ''' Declared with upper bound 12, so it has 13 slots; Inicializa_tot clears slots 1 through
    ''' intMax and leaves slot 0 as it is.
    ''' </summary>
    Dim decTot(12) As Decimal
    Dim intMax As Integer = 12
    Dim decAnual As Decimal
    Dim ctrStrTot(14) As String
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strS As String
    Dim decVta(12) As Decimal
    Dim strNoc As String
    Dim strPlu As String
    ''' <summary>
    ''' Stays False while a fresh load runs, so the reload does not try to reselect intS; Load and
    ''' Nuevo set it True after their own Exhibe_grid call.
    ''' </summary>
    Dim bolSel As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAnv_AnualConc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' Setting SelectedIndex raises SelectedIndexChanged when the index actually changes, which
        ' also runs Exhibe_grid; because bolSel is still False, that pass skips the row
        ' reselection.
        cmbLoc.SelectedIndex = 0
        intS = 0
        Exhibe_grid()
        bolSel = True
        '
        '---- REAJUSTE -------------------------
        ' 1) se necesita la referencia al ensamble de la forma
        ' 2) obtener los dos valores de resizeForm
        ' 3) de la Resolución mínima para la que se diseño el programa
        ' 4) actuales que se obtuvieron en PantallaPrincipal y se
        ' 5) almacenar en un módulo
        ' mWidht : Ancho mínimo para el cual se diseña el programa, mediante la resolución
        ' mHeight: Alto mínimo  para el cual se diseña el programa, mediante la resolución
        Dim clase_LogoSierra As claseLogoSierra
        Dim myResizeForm As New claseResizeForm
        '
        myResizeForm.ResizeForm(Me, mWidht, mHeight)
        '
        mGrd = grdVenta
        '
        'call the method like this.
        myResizeForm.ResizeGrid()
        Me.CenterToScreen()

        clase_LogoSierra = New claseLogoSierra()
        '
        clase_LogoSierra.clase_ExhibeLogo()
        '
        Try
            ' The logo and icon are optional: if the class cannot supply them, the empty Catch
            ' leaves the designer's image and icon in place.
            Me.PicLogo.Image = clase_LogoSierra.clase_picLogo1c
        Catch objException As Exception
        End Try
        Try
            Me.Icon = clase_LogoSierra.clase_icon
        Catch objException As Exception
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        Exhibe_grid()
    End Sub

    ''' <summary>
    ''' Handles both single and double clicks, and stores the clicked row in intS so that reloads
    ''' and reports return to it.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
            intS = grdVenta.CurrentRowIndex
        End If

    End Sub
    ''' <summary>
    ''' Reloads the grid for the current cmbLoc choice. Index 0 reads every selected AnvTit row with
    ''' twelve month columns and their SQL sum aTot; any other index joins AnvTitConc to AnvTit for
    ''' that location only. In both branches Exhibe_Grid2 is called before the Finally closes
    ''' cnnBDANV, because it reuses that connection.
    ''' </summary>
    Private Sub Exhibe_grid()

        If cmbLoc.SelectedIndex = 0 Then
            modTitRep = ""

            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                ' Rows come back filtered by AnvTit_Sel = '1' and ordered by AnvTit_Ord. Chart
                ' handlers match these raw rows to grid rows by aNom, not by position.
                strVenta = "SELECT AnvTit_Rep AS aRep, AnvTit_Nom AS aNom, AnvTit_01 AS Ene, AnvTit_02 AS Feb, AnvTit_03 AS Mar, AnvTit_04 AS Abr, " & _
                "AnvTit_05 AS May, AnvTit_06 AS Jun, AnvTit_07 AS Jul, AnvTit_08 AS Ago, AnvTit_09 AS Sep, AnvTit_10 AS Oct, AnvTit_11 AS Nov, " & _
                "AnvTit_12 AS Dic, AnvTit_01 + AnvTit_02 + AnvTit_03 + AnvTit_04 + AnvTit_05 + AnvTit_06 + AnvTit_07 + AnvTit_08 + " & _
                "AnvTit_09 + AnvTit_10 + AnvTit_11 + AnvTit_12 AS aTot, AnvTit_Ord, AnvTit_Sel " & _
                "FROM  AnvTit " & _
                "WHERE (AnvTit_Sel = '1') ORDER BY AnvTit_Ord"
                dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                dasVenta = New DataSet
                dapVenta.Fill(dasVenta, "grdVenta")
                datVenta = dasVenta.Tables("grdVenta")

                If Not dasVenta Is Nothing Then
                    davVenta2 = New DataView
                    davVenta2 = dasVenta.Tables("grdVenta").DefaultView
                End If
                Exhibe_Grid2()

            Catch eOpen As Exception
                MessageBox.Show(eOpen.Message.ToString, "Status",
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        Else
            ' This title is read later by the print handler's log entry.
            modTitRep = "Localización " & cmbLoc.Text
            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                ' The location compared here is the combo's selected item text, quoted and escaped
                ' by PreparaStr.
                strVenta = "SELECT   AnvTitConc.AnvTitConc_Rep AS aRep, AnvTit.AnvTit_Nom AS aNom, AnvTit.AnvTit_NomL AS aNol, AnvTitConc.AnvTitConc_Loc AS aLoc, AnvTitConc.AnvTitConc_Ord AS aOrd, AnvTitConc.AnvTitConc_Sel AS aSel, " & _
                "AnvTitConc.AnvTitConc_01 AS Ene, AnvTitConc.AnvTitConc_02 AS Feb, AnvTitConc.AnvTitConc_03 AS Mar, AnvTitConc.AnvTitConc_04 AS Abr, " & _
                "AnvTitConc.AnvTitConc_05 AS May, AnvTitConc.AnvTitConc_06 AS Jun, AnvTitConc.AnvTitConc_07 AS Jul, AnvTitConc.AnvTitConc_08 AS Ago, " & _
                "AnvTitConc.AnvTitConc_09 AS Sep, AnvTitConc.AnvTitConc_10 AS Oct, AnvTitConc.AnvTitConc_11 AS Nov, AnvTitConc.AnvTitConc_12 AS Dic, " & _
                "AnvTitConc.AnvTitConc_01 + AnvTitConc.AnvTitConc_02 + AnvTitConc.AnvTitConc_03 + AnvTitConc.AnvTitConc_04 + AnvTitConc.AnvTitConc_05 + " & _
                "AnvTitConc.AnvTitConc_06 + AnvTitConc.AnvTitConc_07 + AnvTitConc.AnvTitConc_08 + AnvTitConc.AnvTitConc_09 + AnvTitConc.AnvTitConc_10 + " & _
                "AnvTitConc.AnvTitConc_11 + AnvTitConc.AnvTitConc_12 AS aTot " & _
                "FROM       AnvTitConc INNER JOIN " & _
                "AnvTit ON AnvTitConc.AnvTitConc_Rep = AnvTit.AnvTit_Rep " & _
                "WHERE      (AnvTitConc.AnvTitConc_Sel = '1') AND (AnvTitConc.AnvTitConc_Loc = " & PreparaStr(cmbLoc.SelectedItem) & ") ORDER BY   AnvTitConc.AnvTitConc_Ord"
                dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                dasVenta = New DataSet
                dapVenta.Fill(dasVenta, "grdVenta")
                datVenta = dasVenta.Tables("grdVenta")

                If Not dasVenta Is Nothing Then
                    davVenta2 = New DataView
                    davVenta2 = dasVenta.Tables("grdVenta").DefaultView
                End If
                Exhibe_Grid2()
            Catch eOpen As Exception
                MessageBox.Show(eOpen.Message.ToString, "Status",
                   MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        End If
        ' This is the final binding. If the procedure returned no rows, davVenta holds its empty
        ' result.
        grdVenta.DataSource = davVenta
        If bolSel = False Then

        Else
            ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
            If Renglon_Actual(grdVenta) <> -1 Then
                grdVenta.Select(intS)
                grdVenta.CurrentRowIndex = intS
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs sp_AcuTot for all locations, or sp_AcuTotLoc with the combo's index as a quoted string;
    ''' for example, index 3 sends sp_AcuTotLoc '3'. The result must contain the month columns,
    ''' aTot, aNom and AnvTit_SinDec, because every row is formatted from them.
    ''' </summary>
    Private Sub Exhibe_Grid2()          ' Para exhibir con datos formateados
        Dim Row As DataRow
        Try
            If cmbLoc.SelectedIndex = 0 Then
                strVenta = "sp_AcuTot "
            Else
                strVenta = "sp_AcuTotLoc " & PreparaStr(cmbLoc.SelectedIndex.ToString)
            End If
            ' Relies on cnnBDANV still being open from Exhibe_grid.
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "grdVenta")

            If dasVenta.Tables("grdVenta").Rows.Count > 0 Then   ' Si hubo ventas
                ' Clone copies only the schema, so datVenta starts empty and receives each row
                ' after it is formatted.
                datVenta = dasVenta.Tables("grdVenta").Clone

                ' Each value is overwritten in place with its formatted text, so the procedure's
                ' own table also ends up holding the formatted values.
                For Each Row In dasVenta.Tables("grdVenta").Rows
                    Row("Ene") = Formatea(Row("Ene"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Feb") = Formatea(Row("Feb"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Mar") = Formatea(Row("Mar"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Abr") = Formatea(Row("Abr"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("May") = Formatea(Row("May"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Jun") = Formatea(Row("Jun"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Jul") = Formatea(Row("Jul"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Ago") = Formatea(Row("Ago"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Sep") = Formatea(Row("Sep"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Oct") = Formatea(Row("Oct"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Nov") = Formatea(Row("Nov"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("Dic") = Formatea(Row("Dic"), Row("AnvTit_SinDec"), Row("aNom"))
                    Row("aTot") = Formatea(Row("aTot"), Row("AnvTit_SinDec"), Row("aNom"))
                    datVenta.ImportRow(Row)

                Next Row

                ' The grid briefly binds datVenta, but davVenta points at the procedure's table,
                ' which holds the same formatted values, and Exhibe_grid rebinds the grid to
                ' davVenta.
                grdVenta.DataSource = datVenta
                davVenta = New DataView
                davVenta = dasVenta.Tables("grdVenta").DefaultView
            Else
                davVenta = dasVenta.Tables("grdVenta").DefaultView
            End If
        Catch eOpen As Exception
            ' After an error, davVenta keeps the view from the previous successful load.
            MsgBox(eOpen.Message)      'se produce el error
        End Try
        ' Same reselection step as in Exhibe_grid, so it runs twice per reload when bolSel is
        ' True.
        If bolSel = False Then

        Else
            ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
            If Renglon_Actual(grdVenta) <> -1 Then
                grdVenta.Select(intS)
                grdVenta.CurrentRowIndex = intS
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the display text for one cell. A row whose name is "-" gets a single blank in every
    ''' month. Otherwise, SinDec 1 rounds to whole units and any other value keeps two decimals:
    ''' 1234567.891 gives "1,234,568" or "1,234,567.89", and 0 gives "0" or "0.00". Group and
    ''' decimal marks follow the current culture.
    ''' </summary>
    Public Function Formatea(ByVal Valor_Mes As String, ByVal AnvTit_SinDec As Integer, ByVal Valor_Nombre As String) As String
        If Valor_Nombre.Trim = "-" Then
            Return " "
        Else
            If AnvTit_SinDec = 1 Then
                Return Format(CType(Valor_Mes, Decimal), "###,###,##0")
            Else ' con decimales 
                Return Format(CType(Valor_Mes, Decimal), "###,###,##0.00")
            End If
        End If

    End Function

    ''' <summary>
    ''' Builds a SQL literal: blank input gives the bare word NULL, and any other text has its
    ''' quotes doubled, is trimmed and is wrapped, so O'Hara becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Clears the monthly totals in slots 1 through intMax (12).
    ''' </summary>
    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Resets to all locations and the first row. bolSel stays False during the reload so the old
    ''' intS is not reselected, then becomes True again for later reloads.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        cmbLoc.SelectedIndex = 0
        intS = 0
        bolSel = False
        Exhibe_grid()
        bolSel = True
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            modRep = 70
            ' Prints every row of the formatted view under report 70. modTitRep2 keeps whatever it
            ' last held; this form sets it only in the chart handlers.
            modDataView = davVenta
            Dim frmImpReportes As New frmAnv_ImpReportes
            '
            frmImpReportes.ShowDialog()
            frmImpReportes.Dispose()
            strTipo = "R"
            ' The log entry is written only after the print dialog closes. Any exception in this
            ' block skips it and shows a message.
            strActividad = "Reporte: Anual analítico concentrado. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()
            '
        Catch eOpen As Exception
            MessageBox.Show(eOpen.Message.ToString, "Status",
               MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a bar chart (report 71, layout 1) for the selected concept and leaves without doing
    ''' anything when the grid has no current row.
    ''' </summary>
    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        modRep = 71
        If Renglon_Actual(grdVenta) = -1 Then Exit Sub
        intS = grdVenta.CurrentRowIndex
        '##### Preparación de la vista para graficar ******
        '
        modTipRep = 1       ' es un layout de Barras
        davVenta3 = New DataView          ' crear nueva vista
        ' The chart gets raw values, not the formatted text shown in the grid. This copies every
        ' row of davVenta2 into a new table, overwriting datVenta, so the filter below does not
        ' touch the view the grid uses.
        datVenta = davVenta2.Table.Clone  ' copiar el DataTable completo
        For intI = 0 To davVenta2.Count - 1
            datVenta.ImportRow(davVenta2(intI).Row)
        Next
        davVenta3 = datVenta.DefaultView  ' seleccionar solo los datos de la linea seleccionada
        ' The name is read from the formatted grid view at the current row. If several rows share
        ' that name, all of them pass the filter and reach the chart.
        strFiltro = "(aNom = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim) & ")"
        davVenta3.RowFilter = strFiltro

        Try
            modTitRep = davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim
            ' The second title line names the location only when one is selected.
            If cmbLoc.SelectedIndex = 0 Then
                modTitRep2 = ""
            Else
                modTitRep2 = "Localización " & cmbLoc.SelectedItem
            End If
            modDataView = davVenta3
            Dim frmImpReportes As New frmAnv_ImpReportes
            frmImpReportes.ShowDialog()
            frmImpReportes.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Gráfica anual concentrado - Barras. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()

            ' Returns the highlight to the row the chart was made from.
            grdVenta.Select(intS)
        Catch eOpen As Exception
            MessageBox.Show(eOpen.Message.ToString, "Status",
               MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the bar chart, with report 72 and layout 2; here the current row index is read
    ''' without first calling Renglon_Actual.
    ''' </summary>
    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click

        modRep = 72
        intS = grdVenta.CurrentRowIndex
        '##### Preparación de la vista para graficar ******
        '
        modTipRep = 2       ' es un layout de Pastel
        davVenta3 = New DataView          ' crear nueva vista
        datVenta = davVenta2.Table.Clone  ' copiar el DataTable completo
        For intI = 0 To davVenta2.Count - 1
            '<-- Presentar todos los renglones, incluyendo los que no tienen ventas
            datVenta.ImportRow(davVenta2(intI).Row)
        Next
        davVenta3 = datVenta.DefaultView  ' seleccionar solo los datos de la linea seleccionada
        strFiltro = "(aNom = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim) & ")"
        davVenta3.RowFilter = strFiltro

        Try
            modTitRep = davVenta(grdVenta.CurrentRowIndex)("aNom").ToString.Trim
            If cmbLoc.SelectedIndex = 0 Then
                modTitRep2 = ""
            Else
                modTitRep2 = "Localización " & cmbLoc.SelectedItem
            End If
            modDataView = davVenta3
            Dim frmImpReportes As New frmAnv_ImpReportes
            frmImpReportes.ShowDialog()
            frmImpReportes.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Gráfica anual concentrado - Pastel. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()
            grdVenta.Select(intS)
        Catch eOpen As Exception
            MessageBox.Show(eOpen.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub


End Class
