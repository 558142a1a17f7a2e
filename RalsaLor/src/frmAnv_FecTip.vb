''' <summary>
''' Lists sales by sale type for a chosen date range, with totals for net sales, tax, gross sales
''' and PLU count. On load, Limite_Fechas bounds both date pickers by the first and last dates in
''' AnvVtaTot. Exhibe_grid then fills datVenta from a stored procedure, and Calcula_Porcentajes
''' fills in its derived columns. Procesa_grid sums the table into the labels and binds the view to
''' the grid. Once the first read has succeeded, changing either date reads the data again. The
''' print buttons pass the view and a report number to frmAnv_ImpReportes through shared fields and
''' then record the activity.
''' </summary>
Public Class frmAnv_FecTip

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
    ''' Slot 1 holds the sum of aVta, 2 of aIva, 3 of aTot and 4 of aPlus; Exhibe_Totales formats
    ''' them into the labels.
    ''' </summary>
    Dim decTot(4) As Decimal                 ' se usan de 1 a 4
    Dim intMax As Integer = 4
    ''' <summary>
    ''' While this is False, the pickers can be set during load without the ValueChanged handler
    ''' starting a query.
    ''' </summary>
    Dim bolFecha As Boolean = False          'ya se leyeron las ventas

    Private Sub frmAnv_FecTip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' Runs before Exhibe_grid because it sets the picker values that the query reads.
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
        ' Errors loading the logo or the icon are swallowed, so the form still opens without them.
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
        grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        'El resumen se suma por periodo: otro rango se vuelve a leer (no durante la carga)
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()
        ' An empty filter makes Compute sum every row of datVenta.
        strFiltro = ""
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' The first ten characters of each picker's text are used to build the range header in the
        ' report form.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' One view row per sale type, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)          'Renglones (tipos de venta)
        ' With no rows, the totals stay at zero. A DBNull sum fails its conversion to Decimal in
        ' the Catch, which leaves the later slots at zero.
        If datVenta.Rows.Count <> 0 Then
            Try
                decTot(1) = datVenta.Compute("SUM(aVta)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aPlus)", strFiltro)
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
            ' Average per PLU, for example 1,500.00 over 300 PLUs gives 5.00. When there are no
            ' PLUs the label stays empty, as Inicializa_Totales left it.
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

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            'Ventas por tipo de venta en el periodo; el procedimiento deja aTot, aPrm y aPorc en cero
            strVenta = "sp_AnvFecTipVta @FechaIni, @FechaFin"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", Format(dtpFechaIni.Value.Date, "yyyyMMdd"))
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", Format(dtpFechaFin.Value.Date, "yyyyMMdd"))
            ' A fresh DataSet on each read, so rows from an earlier range do not pile up.
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            ' Must run after Fill and before binding, because the procedure returns aTot, aPrm and
            ' aPorc as zero.
            Calcula_Porcentajes()
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                ' Set only after a successful read, so date changes before that point do not
                ' query.
                bolFecha = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Calcula_Porcentajes()
        'Venta con iva, promedio por plu y participación en la venta del periodo (modVenta)
        modVenta = 0
        ' The first pass computes aTot and the period total. aPorc needs that finished total, so
        ' it is filled in a second pass.
        For Each dr As DataRow In datVenta.Rows
            dr("aTot") = dr("aVta") + dr("aIva")
            If dr("aPlus") <> 0 Then dr("aPrm") = dr("aTot") / dr("aPlus")
            modVenta += dr("aTot")
        Next
        ' A zero total leaves aPorc at zero and avoids dividing by zero. Example: totals of 300
        ' and 100 give modVenta = 400 and aPorc values of 75 and 25.
        If modVenta = 0 Then Exit Sub
        For Each dr As DataRow In datVenta.Rows
            dr("aPorc") = dr("aTot") / modVenta * 100
        Next
    End Sub

    Private Sub Inicializar_campos()
        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' On an empty table MIN returns DBNull, the conversion raises, and today's date is
                ' used instead. MAX below is handled the same way.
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
            ' Setting Text raises ValueChanged. Under Nuevo, bolFecha is already True, so this can
            ' reread the data before Nuevo's own calls do.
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
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        ' The report number chooses the branch in ExhibeReporte. 63 is the list, 64 the bar graph
        ' and 65 the pie graph.
        Imprime(63, "Reporte: Ventas por tipo de venta resumen")
    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Imprime(64, "Reporte: Gráfica de ventas por tipo de venta resumen - Barras")
    End Sub

    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        Imprime(65, "Reporte: Gráfica de ventas por tipo de venta resumen - Pastel")
    End Sub

    Private Sub Imprime(ByVal intRep As Integer, ByVal strAct As String)
        Try
            modRep = intRep
            modTipRep = 0                           'cyrFecTip: por fecha y hora de venta
            ' The report form copies this view with ToTable, so it gets the rows as the grid shows
            ' them.
            modDataView = davVenta
            Dim forma As New frmAnv_ImpReportes
            ' ShowDialog blocks until the report form closes, so the activity is recorded after
            ' the report has been viewed.
            forma.ShowDialog()
            forma.Dispose()
            strTipo = "R"
            strActividad = strAct
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
