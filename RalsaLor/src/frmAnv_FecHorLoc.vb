''' <summary>
''' Shows sales summed by hour and location for a chosen date range, with totals for either all
''' locations or the one picked in cmbLoc. Limite_Fechas limits the pickers to the dates in
''' AnvVtaTot, and Exhibe_grid reads one row per hour and location into an in-memory table.
''' Ejecuta_Proceso then filters that table's view and sums the same rows for the totals. Once
''' bolFecha is set, a date change reads again from the database, while a location change only
''' refilters what is already loaded.
''' </summary>
Public Class frmAnv_FecHorLoc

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
    ''' <summary>
    ''' Row filter for the location in cmbLoc, built on every pass even when index 0 discards it.
    ''' </summary>
    Dim strFilLoc As String
    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Index 0 is unused; Calcula_totales fills slots 1 to 7.
    ''' </summary>
    Dim decTot(7) As Decimal                 ' se usan de 1 a 7
    Dim intMax As Integer = 7
    Dim bolFecha As Boolean = False          'ya se leyeron las ventas

    ''' <summary>
    ''' The starting limits and dates are set before bolFecha turns True, so those changes do not
    ''' fire reads; the first read follows.
    ''' </summary>
    Private Sub frmAnv_FecHorLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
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
        grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        'El resumen se suma por periodo: otro rango se vuelve a leer (no durante la carga)
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Refilters and recounts the loaded rows without going back to the database.
    ''' </summary>
    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    ''' <summary>
    ''' PreparaStr quotes the combo text, so a location Bar's gives (aLoc = 'Bar''s') and blank text
    ''' gives (aLoc = NULL).
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        'El texto del combo es la localización; 0 = todas
        strFilLoc = "(aLoc = " & PreparaStr(cmbLoc.Text) & ")"
        If cmbLoc.SelectedIndex = 0 Then
            strFiltro = ""
        Else
            strFiltro = strFilLoc
        End If
        ' The same string filters the grid view, is copied to modStrFiltro and is passed to
        ' Compute, so grid and totals cover the same rows; with no rows loaded the view is left as
        ' it is.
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
        intJ = Val(davVenta.Count.ToString)          'Renglones (hora y localización)
        ' Sums are taken only when rows exist; a failing conversion leaves that slot and every
        ' later one at zero.
        If datVenta.Rows.Count <> 0 Then
            Try
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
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
            ' Gross over units for the filtered rows, e.g. 900.00 over 36 units shows 25.00; with
            ' zero units the label stays blank from Inicializa_Totales.
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCta.Text = Format(decTot(5), "##0").ToString
        lblNot.Text = Format(decTot(6), "##0").ToString
        lblCli.Text = Format(decTot(7), "##0").ToString
    End Sub

    ''' <summary>
    ''' Runs before Exhibe_Totales so a skipped label does not keep a figure from another location
    ''' or range.
    ''' </summary>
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
            ' Set again before each Open because the Finally block closes and disposes the
            ' connection after every read.
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            'Ventas por hora y localización sumadas en el periodo
            strVenta = "SELECT AnvVtaHorLoc_Hora AS aHor, AnvVtaHorLoc_Loc AS aLoc, SUM(AnvVtaHorLoc_Importe) AS aImp, " & _
                       "SUM(AnvVtaHorLoc_Iva) AS aIva, SUM(AnvVtaHorLoc_Importe + AnvVtaHorLoc_Iva) AS aTot, " & _
                       "SUM(AnvVtaHorLoc_Unidades) AS aUni, SUM(AnvVtaHorLoc_Cuentas) AS aCta, " & _
                       "SUM(AnvVtaHorLoc_Notas) AS aNot, SUM(AnvVtaHorLoc_Personas) AS aPer, " & _
                       "SUM(AnvVtaHorLoc_Importe + AnvVtaHorLoc_Iva) / (SUM(AnvVtaHorLoc_Unidades) + .0001) AS aPrp " & _
                       "FROM AnvVtaHorLoc WHERE AnvVtaHorLoc_Fecha >= @Fecha1 AND AnvVtaHorLoc_Fecha <= @Fecha2 " & _
                       "GROUP BY AnvVtaHorLoc_Hora, AnvVtaHorLoc_Loc ORDER BY AnvVtaHorLoc_Hora, AnvVtaHorLoc_Loc"
            ' Dates go in as midnight of the picked days with both bounds inclusive; grouping
            ' gives one row per hour and location pair, and aPrp adds .0001 to units so an hour
            ' with no units never divides by zero.
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dapVenta.SelectCommand.Parameters.Add("@Fecha1", SqlDbType.DateTime).Value = dtpFechaIni.Value.Date
            dapVenta.SelectCommand.Parameters.Add("@Fecha2", SqlDbType.DateTime).Value = dtpFechaFin.Value.Date
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            ' The new table's default view starts unfiltered, so Procesa_grid must run after this
            ' to apply the location filter again.
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                bolFecha = True
            End If
        Catch ex As Exception
            ' If the open or fill fails, the message is shown and datVenta and davVenta keep the
            ' previous data.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_campos()
        ' If this changes the index, cmbLoc_SelectedIndexChanged runs Procesa_grid against
        ' whatever table is loaded at that moment, before the dates are reset.
        cmbLoc.SelectedIndex = 0
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' MIN or MAX over no rows returns DBNull, which fails the Date assignment, so each inner Catch
    ''' uses today instead.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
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

    ''' <summary>
    ''' Single quotes are doubled, then the text is trimmed and wrapped in quotes; blank or
    ''' whitespace-only text becomes NULL.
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
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Uses report 57 like the hour-only form but with mTipRep 1; mLoc carries a location caption
    ''' only when one location is chosen, and the filtered view is what the dialog receives.
    ''' </summary>
    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            modRep = 57
            mTipRep = 1                             'cyrFecHorLoc
            If cmbLoc.SelectedIndex = 0 Then
                mLoc = ""
            Else
                mLoc = "Localización: " & cmbLoc.Text
            End If
            modDataView = davVenta
            strActividad = "Reporte: Ventas por hora y localización resumen"
            Dim forma As New frmAnv_ImpReportes
            forma.ShowDialog()
            forma.Dispose()
            strTipo = "R"
            ' Logged as report type R with the activity text set above, once the dialog has
            ' closed.
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
