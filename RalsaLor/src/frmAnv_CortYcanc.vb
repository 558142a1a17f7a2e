''' <summary>
''' Shows daily courtesy and cancellation totals from the vwCorCanTot view in grdVenta, filtered by
''' a date range, with six column sums shown below the grid. Load calls Inicializar_campos, which
''' fixes the date limits, then Exhibe_grid, which reads the view once into datVenta and davVenta,
''' then Procesa_grid, which filters and totals. Later date changes only refilter the in-memory
''' table. strFiltro is shared by the view's RowFilter and the Compute sums, so the labels describe
''' the rows that are shown. When printing, chkCancGte chooses between the daily view and a
''' cancellations list that Carga_Cancelaciones queries on demand for the same dates.
''' </summary>
Public Class frmAnv_CortYcanc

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
    ''' <summary>
    ''' Adapter, data set and view for the vwVod cancellations. They are filled only by
    ''' Carga_Cancelaciones, at print time.
    ''' </summary>
    Dim dapVod As New SqlClient.SqlDataAdapter
    Dim dasVod As New DataSet
    Dim davVod As New DataView
    ''' <summary>
    ''' Separate connection, used only by Limite_Fechas.
    ''' </summary>
    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    ''' <summary>
    ''' Set by Ejecuta_Proceso and reused by Calcula_totales, so both apply the same condition.
    ''' </summary>
    Dim strFiltro As String
    Dim strFilFecha As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim decTot(6) As Decimal                 ' se usan de 1 a 6
    Dim intMax As Integer = 6

    ''' <summary>
    ''' The date events raised inside Inicializar_campos reach Procesa_grid before Exhibe_grid has
    ''' filled datVenta. The Rows.Count guards turn those calls into label clearing only, and the
    ''' explicit Procesa_grid after loading applies the real filter.
    ''' </summary>
    Private Sub frmAnv_CortYcanc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Dim frmResize As New claseResizeForm
        frmResize.ResizeForm(Me, mWidht, mHeight)
        ' grdVenta is stored in mGrd before ResizeGrid, which is called with no argument.
        mGrd = grdVenta
        frmResize.ResizeGrid()
        CenterToScreen()
        Dim claseLogo As New claseLogoSierra
        claseLogo.clase_ExhibeLogo()
        ' Image and icon are assigned in separate Try blocks, and a failure in either is ignored.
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
        ' Highlights the full current row on a single click or a double click.
        grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Filters first and then rebinds the grid to davVenta.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()
        'Filtro por fechas, ambos extremos incluidos
        strFilFecha = "(accFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND accFec <= " & _
                       PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' There is no location here, so the date range is the whole filter, for example "(accFec
        ' >= '<start>' AND accFec <= '<end>')".
        strFiltro = strFilFecha
        ' Skipped while the table is empty, as during the calls that Load makes before the data is
        ' read.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' The first ten characters of each picker's text are kept, and the print button later
        ' builds modFechas from them.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Val of the count's text is the number of days that pass the filter.
        intJ = Val(davVenta.Count.ToString)          'Días de venta
        If datVenta.Rows.Count <> 0 Then
            Try
                ' When nothing matches, SUM returns DBNull, the Decimal assignment throws, and the
                ' empty Catch leaves this total and the later ones at zero.
                decTot(1) = datVenta.Compute("SUM(accTot)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(accCor)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(accCon)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(accCan)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(accCap)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(accCar)", strFiltro)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        ' Amounts use "#,##0.00", so 1234.5 shows as 1,234.50, and counts use "##0" or "###0", so
        ' zero shows as 0.
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaBruta.Text = Format(decTot(1), "#,##0.00").ToString
        lblCor.Text = Format(decTot(2), "#,##0.00").ToString
        lblCon.Text = Format(decTot(3), "##0").ToString
        lblCancImp.Text = Format(decTot(4), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(5), "##0").ToString
        lblCancRegs.Text = Format(decTot(6), "##0").ToString
    End Sub

    ''' <summary>
    ''' Blanks every total label before the recalculation.
    ''' </summary>
    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaBruta.Text = ""
        lblCor.Text = ""
        lblCon.Text = ""
        lblCancImp.Text = ""
        lblCancPlus.Text = ""
        lblCancRegs.Text = ""
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' The whole view is read once, ordered by date. Later filters and the new-query button
            ' work on this copy only.
            strVenta = "SELECT * FROM vwCorCanTot ORDER BY accFec"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If
        Catch ex As Exception
            ' On failure a message is shown and datVenta stays the empty table.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Releases the adapter, data set and connection, while datVenta and davVenta keep the
            ' filled table.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_campos()
        ' Clears the check box, so printing defaults to the daily report.
        chkCancGte.Checked = False
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Limits both pickers to the earliest and latest AnvVtaTot_Fecha and then selects that whole
    ''' range.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' MIN over no rows returns DBNull, the Date conversion throws, and today is used
                ' instead. The MAX query below behaves the same way.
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
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Setting Text can raise ValueChanged on each picker, which refilters.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            ' A failure to open the connection is swallowed by the empty Catch, so the limits stay
            ' as they were.
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Cancelaciones (vwVod) del rango de fechas, ordenadas por gerente, para el reporte 94.
    ''' </summary>
    Private Sub Carga_Cancelaciones()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' Unlike the grid filter, the dates here are passed as DateTime parameters instead of
            ' being joined into the text.
            strVenta = "SELECT * FROM vwVod WHERE aFec >= @Fecha1 AND aFec <= @Fecha2 ORDER BY aGer, aFec, aHor"
            dapVod.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            ' Value.Date drops the time of day, so aFec <= @Fecha2 compares against midnight of
            ' the end day.
            dapVod.SelectCommand.Parameters.Add("@Fecha1", SqlDbType.DateTime).Value = dtpFechaIni.Value.Date
            dapVod.SelectCommand.Parameters.Add("@Fecha2", SqlDbType.DateTime).Value = dtpFechaFin.Value.Date
            dasVod = New DataSet
            dapVod.Fill(dasVod, "tabVod")
            ' Replaces davVod with the new table's default view, which the print button passes on.
            davVod = dasVod.Tables("tabVod").DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter, data set and connection are released, and davVod still refers to the
            ' filled table.
            dapVod.Dispose()
            dasVod.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Inicializa_tot()
        ' Resets slots 1 to intMax so that a failed Compute shows 0.
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub

    ''' <summary>
    ''' Builds a quoted literal for the filter. Blank input gives NULL, quotes are doubled and outer
    ''' spaces are trimmed, so " a'b " becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Restores the defaults and the full date range, then refilters without rereading the view.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' Carga_Cancelaciones must run before modDataView is set, because it replaces davVod.
            If chkCancGte.Checked Then
                Carga_Cancelaciones()
                modRep = 94                         'cyrCancGte: toma modFechas como viene
                ' Built from the modFec1 and modFec2 that the last Ejecuta_Proceso stored, giving
                ' for example "Ventas Del <start> al <end>".
                modFechas = "Ventas Del " & modFec1 & " al " & modFec2
                modDataView = davVod
                strActividad = "Reporte: Cancelaciones por gerente"
            Else
                ' Otherwise, report 4 is used with modFiltros cleared and the filtered daily view.
                modRep = 4                          'cyrCorCan
                modFiltros = ""
                modDataView = davVenta
                strActividad = "Reporte: Cortesías y cancelaciones por día"
            End If
            Dim forma As New frmAnv_ImpReportes
            forma.ShowDialog()
            forma.Dispose()
            ' After the modal report closes, the activity is recorded with type R.
            strTipo = "R"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
