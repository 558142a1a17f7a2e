' Shows sales per PLU over a date range in a grid and sums its amounts into labels. On load, the
' date pickers are limited to the oldest and newest dates in AnvVtaTot. The whole vwAnvVtaPlu view
' is then read once into datVenta. After that, each change of the dates or of the PLU text only
' rebuilds a RowFilter on that in-memory view and recomputes the totals; the database is not
' queried again. The PLU name comes from either the vwCatPlu catalog or a fixed-width CSV file,
' depending on character 14 of modVecRep. Printing hands either the filtered sales view or a
' freshly loaded SKU view to the report form.
Imports System.Data.SqlClient
Public Class frmAnv_Plus
    Inherits System.Windows.Forms.Form

    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim cnnBDSku As New SqlClient.SqlConnection
    Dim cnnBDAnvfac As New SqlClient.SqlConnection
    Dim frmConsulta As New frmAnv_ConsultarPlus

    Dim dapVenta As New SqlClient.SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlClient.SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable

    Dim dapCatPlu As New SqlClient.SqlDataAdapter
    Dim dasCatPlu As New DataSet
    Dim cmdCatPlu As New SqlClient.SqlCommand
    Dim strCatPlu As String
    Dim davCatPlu As New DataView
    Dim datCatPlu As New DataTable

    Dim dapSku As New SqlClient.SqlDataAdapter
    Dim dasSku As New DataSet
    Dim cmdSku As New SqlClient.SqlCommand
    Dim strSku As String
    Dim davSku As New DataView
    Dim datSku As New DataTable

    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlCommand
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

    ''' <summary>
    ''' Sums go in slots 1 to intMax (8), and slot 0 is never used; each slot matches one SUM in
    ''' Calcula_totales.
    ''' </summary>
    Dim decTot(8) As Decimal
    Dim intMax As Integer = 8
    Dim intLinea As Integer

    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strFilPlu As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String

    Dim strLineaAsc, strPlux, strNomPlu, strNumPlu, strFecha1, strFecha2, strNcoPlu As String

    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' The drive of the current directory plus the folder, e.g. a current directory of "D:\App"
    ''' gives "D:\TrfAnv".
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\" & "TrfAnv"

    Public Sub New()
        MyBase.New()

        'Llamada necesaria para el diseñador.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    Private Sub frmAnv_Plus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' The order matters. Inicializar_campos sets the date pickers, which fires Procesa_grid
        ' while datVenta is still empty, so no filter is applied yet. Exhibe_grid then loads the
        ' rows, and the zeroing below must come before the final Procesa_grid so the totals see
        ' the zeros.
        Inicializar_campos()
        Exhibe_grid()
        If mPre = 1 Then
            For intI = 0 To davVenta.Count - 1
                ' Zeroes the amounts in the loaded rows in memory, so every later filter and
                ' Compute over datVenta sums zeros for these columns.
                davVenta.Item(intI)("aplVen") = 0
                davVenta.Item(intI)("aplIva") = 0
                davVenta.Item(intI)("aplTot") = 0
                davVenta.Item(intI)("aplPpl") = 0
                davVenta.Item(intI)("aplCai") = 0
            Next
        End If
        Procesa_grid()
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If
        Cursor.Current = Cursors.Default
        Cursor.Current = Cursors.Default
        Dim forma As New claseResizeForm
        forma.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        forma.ResizeGrid()
        Me.CenterToScreen()
        Dim logo As New RalsaLor.claseLogoSierra
        logo.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception

        End Try
    End Sub
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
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
    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the trimmed text to five characters so it can equal the five-character PLU key,
        ' e.g. "12" becomes "12   ".
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text.Trim), " ")
        Asignar_nombreCompleto()
        Procesa_grid()
        modPlu = txtPlu.Text.Trim
        ' Set after Procesa_grid because Inicializa_Totales, which Procesa_grid calls, blanks
        ' lblDescripcion.
        lblDescripcion.Text = strNomPlu
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            ' Assigning the text fires txtPlu_TextChanged, which refilters and writes the
            ' looked-up name. The next line then overwrites the label with the name the dialog
            ' left in modNol.
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub
    Private Sub Ejecuta_Proceso()
        ' A prefix match: "*" is the DataView wildcard, so "12" also matches "123". PreparaStr
        ' quotes the value and doubles any apostrophes.
        strFilPlu = "(aplPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both ends are inclusive. The dates are compared as short date strings in the current
        ' culture.
        strFilFecha = "(aplFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aplFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        strFiltro = strFilFecha
        If txtPlu.Text = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilPlu & " AND " & strFilFecha
        End If
        ' With no rows loaded, the filter is left unchanged and Calcula_totales skips its sums, so
        ' all totals show zero.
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
        ' Counts the rows the current filter lets through. That count is what lblDias displays.
        intJ = CInt(Val(davVenta.Count.ToString))
        If datVenta.Rows.Count <> 0 Then
            Try
                ' Compute applies strFiltro itself, independently of the view's RowFilter. If any
                ' sum throws, the sums after it are skipped and keep the zero set by
                ' Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aplVen)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aplIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aplTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aplUni)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aplPpl)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aplCai)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aplCau)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(aplCar)", strFiltro)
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
        ' The per-unit price is gross total divided by units, e.g. 1500 / 300 gives "5.00". With
        ' zero units the label stays blank from Inicializa_Totales.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format((decTot(3)) / (decTot(4)), "#,##0.00").ToString
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(7), "##0").ToString
        lblCancRegs.Text = Format(decTot(8), "##0").ToString

    End Sub
    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblPlus.Text = ""
        lblPplu.Text = ""
        lblCancImp.Text = ""
        lblCancPlus.Text = ""
        lblCancRegs.Text = ""
        lblDescripcion.Text = ""
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' Loads every row of the view ordered by date. All later filtering happens in memory
            ' on davVenta.
            strVenta = "SELECT * FROM vwAnvVtaPlu ORDER BY aplFec"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not (dasVenta Is Nothing) Then
                davVenta = New DataView
                ' davVenta is the table's DefaultView, so RowFilter changes on it apply directly
                ' to what the grid shows.
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        lblDescripcion.Text = ""
        ' Resetting the pickers' text can raise their ValueChanged events and so run Procesa_grid
        ' again.
        Limite_Fechas()
    End Sub
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' An empty table makes MIN return NULL, so the conversion throws and the range
                ' falls back to today. MAX below works the same way.
                datFecha1 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Starts the range at the full span of stored data, from the oldest date to the
            ' newest.
            dtpFechaIni.Text = datFecha1.ToShortDateString()
            dtpFechaFin.Text = datFecha2.ToShortDateString()
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub
    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the bare word NULL, without quotes.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        ' Apostrophes are doubled so the value cannot end the quoted literal early, e.g. O'Neil
        ' becomes 'O''Neil'.
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        ' When this flag is "1", the name comes from the catalog loaded by Cargar_CatPlu.
        ' Otherwise it comes from the CSV file under strPathTrf.
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""
            modNoc = ""
            For intI = 0 To davCatPlu.Count - 1
                ' Compares against the padded five-character strNumPlu, so the catalog key must
                ' have the same width. The first match wins.
                If strNumPlu = davCatPlu.Item(intI)("aPlu") Then
                    Try
                        modNol = davCatPlu.Item(intI)("aNol").Trim()
                    Catch es As Exception
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu.Item(intI)("aNoc").Trim()
                    Catch ec As Exception
                        modNoc = ""
                    End Try
                    lblDescripcion.Text = modNol
                    strNomPlu = modNol
                    Exit For
                End If
            Next
        Else
            Try
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    ' Fixed-width lines: characters 1 to 5 hold the PLU key, 7 to 18 go to
                    ' strNcoPlu, and 20 to 43 hold the name.
                    strPlux = Mid(strLineaAsc, 1, 5)
                    ' Lines whose name field is blank are skipped, so the search continues to a
                    ' later line with the same key.
                    If strPlux = strNumPlu AndAlso Mid(strLineaAsc, 20, 24).Trim <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        strNcoPlu = Mid(strLineaAsc, 7, 12).Trim()
                        FileClose(5)
                        Exit Sub
                    End If
                    intLinea += 1
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs even after the early Exit Sub above, so file number 5 is closed on every
                ' path.
                FileClose(5)
            End Try
        End If
    End Sub
    Private Sub Cargar_Skus()
        Try
            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            ' Unlike the grid filter, this compares aFec with yyyyMMdd strings inside the SQL
            ' text, e.g. '20240101'.
            strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & _
                               " AND aFec <= " & PreparaStr(strFecha2) & ")"
            cnnBDSku.ConnectionString = modstrcnnBDANV
            cnnBDSku.Open()
            ' Only the selected date range is fetched from the server, ordered by aCve. The PLU
            ' text is not applied here.
            strSku = "SELECT * FROM vwVtaSku WHERE " & strFilFecha & " ORDER BY aCve"
            dapSku.SelectCommand = New SqlClient.SqlCommand(strSku, cnnBDSku)
            dasSku = New DataSet
            dapSku.Fill(dasSku, "tblSku")
            datSku = dasSku.Tables("tblSku")
            If Not (dasSku Is Nothing) Then
                davSku = New DataView
                davSku = dasSku.Tables("tblSku").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSku.Dispose()
            dasSku.Dispose()
            cnnBDSku.Close()
            cnnBDSku.Dispose()
        End Try
    End Sub
    Private Sub Cargar_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' The whole catalog is loaded once at form load. Asignar_nombreCompleto scans it row
            ' by row on each PLU change.
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")
            If Not (dasCatPlu Is Nothing) Then
                davCatPlu = New DataView
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatPlu.Dispose()
            dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Clears the PLU box and resets the dates to the full stored range, then refilters and
        ' recomputes the totals.
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub
    Private Sub ImprimirToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Dim blnSku As Boolean = True
        ' Case blnSku stands for True, so checked prints SKU sales and unchecked prints the
        ' filtered PLU sales.
        Select Case chkSku.Checked
            Case False
                Try
                    ' The chkDec box chooses report 15 with modStaDec set to 1. Otherwise report
                    ' 14 is chosen, with both modStaDec and mTipRep set to 0.
                    If chkDec.Checked = True Then
                        modStaDec = 1
                        modRep = 15
                    Else
                        modStaDec = 0
                        mTipRep = 0
                        modRep = 14
                    End If
                    ' The report gets the same filtered view as the grid, so it reflects the
                    ' current dates and PLU prefix.
                    modDataView = davVenta
                    Dim forma As New frmAnv_ImpReportes()
                    forma.ShowDialog()
                    forma.Dispose()
                    strTipo = "R"
                    strActividad = "Reporte: Ventas por plu"
                    ' The print is logged through Registra_seguridad only after the report dialog
                    ' has closed.
                    Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
            Case blnSku
                ' Reloads the SKU data from the server for the current dates on every print. This
                ' branch has no Try of its own.
                Cargar_Skus()
                mTipRep = 1
                modRep = 14
                modDataView = davSku
                Dim forma As New frmAnv_ImpReportes()
                forma.ShowDialog()
                forma.Dispose()
                strTipo = "R"
                strActividad = "Reporte: Ventas por Sku"
                Registra_seguridad()
        End Select
    End Sub
End Class
