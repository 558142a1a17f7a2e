Imports System.Data.SqlClient

Public Class frmAnv_TipoLoc

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier código de inicialización después de la llamada a InitializeComponent

    End Sub

    Dim cnnBDANV As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    ''' <summary>
    ''' Filtered view over datVenta. The grid, the row count in the totals and the printed report
    ''' all read it, so they reflect the same filter.
    ''' </summary>
    Dim davVenta As New DataView
    Dim datVenta As New DataTable
    Dim cnnBDAnvFec As New SqlConnection
    Dim cmdAnv As SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFiltro As String
    Dim strSup As String
    Dim strTip As String
    Dim intSup As Integer
    Dim intTip As Integer
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    Dim decTot(5) As Decimal                 ' localizado de 1 a 5
    ''' <summary>
    ''' Upper bound used by Inicializa_tot, matching the highest index of decTot.
    ''' </summary>
    Dim intMax As Integer = 5
    Dim ctrStrTot(5) As String
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strFecha1 As String
    Dim strFecha2 As String

    ''' <summary>
    ''' Load order matters here. The combo and date settings in Inicializar_campos can raise their
    ''' change events and run Procesa_grid while the table is still empty, which is why
    ''' Ejecuta_Proceso skips the RowFilter when there are no rows. Exhibe_grid then loads the data,
    ''' and the Procesa_grid that follows applies the real filter and totals.
    ''' </summary>
    Private Sub frmAnv_TipoLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the shared filter, sort and invoice values so earlier state does not carry into
        ' this screen.
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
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
        ' Selects the full current row so the highlight covers every column, not just the clicked
        ' cell.
        grdVenta.Select(grdVenta.CurrentRowIndex)    'showing the whole selection at a time

    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub
    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        Procesa_grid()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        Procesa_grid()
    End Sub
    ''' <summary>
    ''' Recomputes the filter and totals, then rebinds the grid to the view. Every filter control
    ''' change and the reset button come through here.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Type combo: indexes 0, 1 and 2 map to codes A, B and O. Index 3 means all types; it
        ' falls to O here, but strFilTipo is left out of the filter in that case.
        intTip = cmbTipo.SelectedIndex
        Select Case intTip
            Case "0"
                strTip = "A"
            Case "1"
                strTip = "B"
            Case "2"
                strTip = "O"

            Case Else
                strTip = "O"
        End Select
        ' Location combo: index 0 means all locations. Indexes 10 to 15 map to letters A to F, and
        ' any other index is used as its own number, e.g. index 7 gives code "7".
        Select Case cmbLoc.SelectedIndex
            Case "10"
                strLoc = "A"
            Case "11"
                strLoc = "B"
            Case "12"
                strLoc = "C"
            Case "13"
                strLoc = "D"
            Case "14"
                strLoc = "E"
            Case "15"
                strLoc = "F"
            Case Else
                strLoc = CStr(cmbLoc.SelectedIndex)
        End Select
        strFilTipo = "(atlTip = " & PreparaStr(strTip) & ")"
        strFilLoc = "(atlLoc = " & PreparaStr(strLoc) & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(atlFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND atlFec <= " & _
                       PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' Builds the combined filter by dropping whichever parts mean "all". Location index 12
        ' with type index 1 gives (atlLoc = 'C') AND (atlTip = 'B') AND the date range built from
        ' each picker's short date text. Location 0 with type 3 leaves only the date range.
        Select Case cmbLoc.SelectedIndex.ToString
            Case "0"
                If cmbTipo.SelectedIndex.ToString = "3" Then
                    strFiltro = strFilFecha
                Else
                    strFiltro = strFilTipo & " AND " & strFilFecha
                End If
            Case Else
                If cmbTipo.SelectedIndex.ToString = "3" Then
                    strFiltro = strFilLoc & " AND " & strFilFecha
                Else
                    strFiltro = strFilLoc & " AND " & strFilTipo & " AND " & strFilFecha
                End If
        End Select
        ' With an empty table the view keeps its previous filter and modStrFiltro is not updated.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
        ' Labels are cleared first so that any value Exhibe_Totales does not rewrite stays blank
        ' instead of showing an old result. An example is the average when the plus total is zero.
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' Shares the first ten characters of each picker's displayed text through module fields.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub
    Private Sub Calcula_totales()
        Dim SqlEx As Exception
        Inicializa_tot()
        ' Number of rows left in the view after the filter, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' Sums over the table with the same filter expression the view uses, so the totals
                ' match the visible rows. If no row matches, SUM yields DBNull and the assignment
                ' throws. The empty Catch then leaves every total at the zero set by
                ' Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(atlVen)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(atlIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(atlTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(atlPlu)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(atlPrp)", strFiltro)


            Catch SqlEx
            End Try
        End If
    End Sub
    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        ' "##0" shows the plus total rounded to a whole number.
        lblPlus.Text = Format(decTot(4), "##0").ToString
        'Si el Total de los Plus <> 0, entonces exhibe el Promedio
        If decTot(4) <> 0 Then
            ' Average per plus: a gross total of 1,500.00 over 30 plus shows 50.00.
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
    End Sub
    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblPlus.Text = ""
        lblPplu.Text = ""
    End Sub
    ''' <summary>
    ''' Reads the whole view once. All later filtering and summing is done in memory on the
    ''' DataTable and DataView, with no further queries.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strVenta = "SELECT * FROM vwVtaTipLoc"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            ' datVenta keeps the filled table, which Calcula_totales and the row-count checks rely
            ' on.
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then         ' Si tiene información que mostrar
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If
        Catch ex As Exception
            ' A load error is only shown. datVenta then stays without rows, so the filter step is
            ' skipped and the totals remain zero.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_campos()
        ' Index 0 and index 3 are the "all" choices for location and type, so a reset shows every
        ' row within the date range.
        cmbLoc.SelectedIndex = 0
        cmbTipo.SelectedIndex = 3
        Limite_Fechas()
    End Sub
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            ' The picker range is bounded by the earliest and latest dates in AnvVtaTot. If either
            ' query fails, or its result cannot be converted to a date, that bound becomes today.
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch SqlEx As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch SqlEx As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' The start picker is set to the earliest date and the end picker to the latest, so
            ' the default filter covers the full range. These changes can raise ValueChanged and
            ' rerun Procesa_grid.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub
    Private Sub Inicializa_tot()
        ' Index 0 of decTot is never used; the totals sit in 1 to intMax.
        For intI = 1 To intMax
            decTot(intI) = 0.0
        Next intI
    End Sub
    ''' <summary>
    ''' Quotes a value for a DataView filter expression. Blank input becomes the literal NULL.
    ''' Otherwise single quotes are doubled and the trimmed value is wrapped in quotes, e.g. O'Neil
    ''' becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' Reset rereads the date limits from the database, restores the "all" choices, and
        ' refreshes the grid and totals.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub
    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' The report form receives the currently filtered view through modDataView, so it
            ' prints the same rows shown on screen.
            modRep = 10
            modDataView = davVenta
            Using forma As New frmAnv_ImpReportes
                forma.ShowDialog()
            End Using
            ' The print is only logged once the dialog has closed. Any exception skips the log and
            ' is shown to the user.
            strTipo = "R"
            strActividad = "Reporte: Ventas por tipo y localización"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
