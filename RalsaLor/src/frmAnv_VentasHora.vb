' Shows rows of the vwAnvVtaHor view, loaded once into a DataTable and filtered in memory by
' location, hour and date range, with sums shown in labels under the grid. Every change of
' location, hour or either date goes through Procesa_grid, which rebuilds strFiltro, applies it to
' davVenta, recomputes totals and rebinds the grid. strFiltro is shared by the view's RowFilter
' and the DataTable Compute calls, so the totals always cover the grid's rows. On load the combos
' and date limits are set before the data exists, so their change events run against an empty
' table; only the Procesa_grid after Exhibe_grid applies a real filter.
Partial Public Class frmAnv_VentasHora
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Variables"
    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim cnnBDAnvMro As New SqlClient.SqlConnection
    Dim cnnBDAnvFac As New SqlClient.SqlConnection
    Dim frmConsulta As New frmAnv_ConsultaMeseros

    Dim dapVenta As New SqlClient.SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlClient.SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable

    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim strMro As String
    Dim strNomLar As String
    Dim strNomCor As String
    Dim strHor As String

    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFiltro As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    Dim decTot(8) As Decimal
    Dim intMax As Integer = 8
    Dim intLinea As Integer
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strFilPlu As String
    Dim strFilMro As String
    Dim strFilHor As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strLineaAsc As String

    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNumPlu As String
    Dim strNomMro As String
    Dim strNumMro As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Built when the form is created: the first two characters of the current directory (e.g.
    ''' "C:") plus "\TrfAnv", giving "C:\TrfAnv".
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"

#End Region

    Private Sub frmAnv_VentasHora_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the shared filter, sort and invoice values, so another form reading them never
        ' sees a previous form's filter before this one has filtered.
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        cmbLoc.SelectedIndex = 0 'Todas las localizaciones
        Inicializar_campos()
        Exhibe_grid()
        ' Needed here because the change events fired inside Inicializar_campos ran before
        ' Exhibe_grid had loaded any rows, and so skipped the filter.
        Procesa_grid()
        Cursor.Current = Cursors.Default
        Cursor.Current = Cursors.Default

        Dim objSieLogoSierra As claseLogoSierra
        Dim FrmReSize As New claseResizeForm
        FrmReSize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        FrmReSize.ResizeGrid()
        CenterToScreen()

        objSieLogoSierra = New claseLogoSierra
        objSieLogoSierra.clase_ExhibeLogo()
        ' Logo or icon failures are swallowed so the form still opens with its default image and
        ' icon.
        Try
            PicLogo.Image = objSieLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objSieLogoSierra.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        ' Highlights the whole current row on click.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub cmbHora_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbHora.SelectedIndexChanged
        ' Only kept in strHor; Ejecuta_Proceso reads cmbHora.Text directly.
        strHor = (cmbHora.Text).ToString
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        ' Rebinding after Ejecuta_Proceso makes the grid show the view with its new RowFilter.
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Integer index compared with string cases through implicit conversion: indices 10 to 15
        ' become the letters A to F, and every other index is used as its own number, e.g. index 3
        ' gives "3".
        Select Case cmbLoc.SelectedIndex
            Case CStr("10")
                strLoc = "A"
            Case CStr("11")
                strLoc = "B"
            Case CStr("12")
                strLoc = "C"
            Case CStr("13")
                strLoc = "D"
            Case CStr("14")
                strLoc = "E"
            Case CStr("15")
                strLoc = "F"
            Case Else
                strLoc = cmbLoc.SelectedIndex.ToString
        End Select

        ' PreparaStr quotes the value, so index 3 gives "(aLoc = '3')"; a blank hour gives "(aHor
        ' = NULL)".
        strFilLoc = "(aLoc = " & PreparaStr(strLoc) & ")"
        strFilHor = "(aHor = " & PreparaStr(cmbHora.Text) & ")"
        strFecha1 = Format(Me.dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(Me.dtpFechaFin.Value.Date, "yyyyMMdd")

        ' Both bounds are inclusive and written as the pickers' short date strings, so the
        ' DataView parses them with the current culture.
        strFilFecha = "(aFec >= " & PreparaStr(Me.dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(Me.dtpFechaFin.Value.ToShortDateString) & ")"

        ' Index 0 is all locations, so only the date condition is used; any other index puts the
        ' location condition before the dates.
        Select Case cmbLoc.SelectedIndex.ToString
            Case "0"
                strFiltro = strFilFecha
            Case Else
                strFiltro = strFilLoc & " AND " & strFilFecha
        End Select
        ' Index 0 of cmbHora is a blank entry, meaning all hours. When an hour is chosen the
        ' hour condition is added to the location and date filter.
        If cmbHora.SelectedIndex <> 0 Then
            strFiltro = strFiltro & " AND " & strFilHor
        End If
        ' With an empty table the filter is not applied and modStrFiltro keeps its last value; the
        ' totals below still run and show zeros.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' Shared copies of the date range are the first 10 characters of each picker's text.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Row count of the filtered view, taken before the empty-table check so lblDias gets it
        ' even when there is no data.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count = 0 Then
            Exit Sub
        Else
            ' Each sum uses the same filter as the view; if no row matches, Compute returns
            ' DBNull, the conversion throws, and the totals not yet assigned stay at the zero set
            ' by Inicializa_tot.
            Try
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aUni)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aPrp)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aCta)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aNot)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(aPer)", strFiltro)
            Catch exc As Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        ' Average per unit is gross total divided by units, e.g. 1,500.00 / 60 = 25.00; with zero
        ' units lblPplu stays blank because Inicializa_Totales cleared it.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCta.Text = Format(decTot(6), "##0").ToString
        lblNot.Text = Format(decTot(7), "##0").ToString
        lblCli.Text = Format(decTot(8), "##0").ToString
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

            ' All rows are read once; every later filter works on this in-memory copy with no new
            ' query.
            strVenta = "SELECT * FROM vwAnvVtaHor"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)

            dasVenta = New DataSet()
            dapVenta.Fill(dasVenta, "tblVenta")

            'Data table del data set, con el nombre de la tabla
            datVenta = dasVenta.Tables("tblVenta")

            If Not (dasVenta Is Nothing) Then
                davVenta = New DataView
                ' DefaultView is the view that both the RowFilter and the print form use.
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The DataTable and its DefaultView stay referenced by datVenta and davVenta after
            ' this cleanup and are used by every later filter.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_campos()
        cmbLoc.SelectedIndex = 0
        cmbHora.SelectedIndex = 0

        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            ' The picker ranges come from the first and last dates in AnvVtaTot; when a query
            ' fails or returns no date, CDate throws and today's date is used instead.
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = CDate(cmdAnv.ExecuteScalar)
            Catch exc As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = CDate(cmdAnv.ExecuteScalar)
            Catch exc As Exception
                datFecha2 = Today
            End Try

            ' Min and max are set before Text, so the initial dates always fall inside the allowed
            ' range.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Setting Text raises ValueChanged, which runs Procesa_grid for each picker.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch exc As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub


    '********* Inicializa Totales *********************************************************************************
    Private Sub Inicializa_tot()
        ' Index 0 of decTot is never set; the totals use slots 1 to intMax.
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' A blank value becomes the literal NULL; otherwise single quotes are doubled and the trimmed
    ''' value is quoted, e.g. "O'Neil " gives 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return ("'" & strValor.Trim & "'")
    End Function

    ''' <summary>
    ''' Scans the fixed-width file line by line: characters 1 to 5 are compared with strNumPlu, and
    ''' the first matching line with non-blank characters 20 to 43 gives strNomPlu; with no match
    ''' strNomPlu stays "".
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        Try
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            Do While Not EOF(5)
                strLineaAsc = LineInput(5)
                strPlux = Mid(strLineaAsc, 1, 5)
                If strPlux = strNumPlu Then
                    If Not Mid(strLineaAsc, 20, 24).Trim = "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        FileClose(5)
                        ' Leaving from inside Try still runs the Finally block.
                        Exit Sub
                    End If
                End If
                intLinea = intLinea + 1
            Loop
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub

    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        Procesa_grid()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Resets the combos and reloads the date limits from the database, then reapplies the
        ' filter to the rows already loaded.
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            modRep = 26
            ' The print form receives the filtered view itself, so the report holds the same rows
            ' as the grid.
            modDataView = davVenta
            Dim frmImprimir As New frmAnv_ImpReportes
            frmImprimir.ShowDialog()
            frmImprimir.Dispose()

            ' Set just before Registra_seguridad, which runs only after the report dialog closes
            ' without an exception.
            strTipo = "R"
            strActividad = "Reporte: Ventas por hora"
            Registra_seguridad()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
