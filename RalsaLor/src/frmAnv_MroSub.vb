' Lets the user browse sales by waiter and subcategory: the whole sales view is loaded once into a
' grid, then narrowed in memory by waiter code, subcategory prefix and date range, with totals
' shown beside it. Every change to a text box or date picker runs Procesa_grid, which rebuilds the
' shared filter string, applies it to davVenta and recomputes the totals from the same filter.
' Name lookups for the typed codes come from the database for waiters and, for subcategories, from
' either an in-memory catalog or a fixed-width CSV file, depending on a module flag. The current
' filter, view and dates are left in module variables so the report dialog prints exactly what the
' grid shows.
Imports System.Data.SqlClient
Public Class frmAnv_MroSub
    Inherits System.Windows.Forms.Form

    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim cnnBDAnvfac As New SqlClient.SqlConnection
    Dim cnnBDAnvMro As New SqlClient.SqlConnection
    Dim frmConsultaMro As New frmAnv_ConsultaMeseros
    Dim frmConsultaPlu As New frmAnv_ConsultarSub
    Dim dapVenta As New SqlClient.SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable
    Dim dapCatPlu As New SqlClient.SqlDataAdapter
    Dim dasCatPlu As New DataSet
    Dim cmdCatPlu As New SqlCommand
    Dim strCatPlu As String
    Dim davCatPlu As New DataView
    Dim datCatPlu As New DataTable
    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    Dim cnnBDAnvFec As New SqlConnection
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
    ''' Running totals for net sales, VAT, gross total and units, stored at indices 1 to 4 to match
    ''' intMax; index 0 is left unused.
    ''' </summary>
    Dim decTot(4) As Decimal
    Dim intMax As Integer = 4
    Dim intLinea As Integer
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strFilPlu As String
    Dim strFilMro As String
    Dim strNumMro As String
    Dim strNomMro As String
    Dim strMro As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strLineaAsc As String
    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNumPlu As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strNcoPlu As String
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' The first two characters of the current directory (the drive letter and colon) are kept, so
    ''' a run from C:\App reads the CSV from C:\TrfAnv.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAnv_MroSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The shared filter, sort and invoice are cleared first, so the report dialog cannot pick
        ' up values left over from another form.
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' Date limits are set before the data is loaded. Picker changes made then run Procesa_grid
        ' against an empty table, and the empty-table checks skip the filter and the totals.
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        ' Character 14 of the module flag string decides whether subcategory names come from the
        ' database catalog ("1") or from the CSV file.
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If
        Cursor.Current = Cursors.Default
        Cursor.Current = Cursors.Default
        Dim res As New claseResizeForm
        res.ResizeForm(Me, mWidht, mHeight)
        ' ResizeGrid works on the module-level mGrd, so the grid has to be assigned there before
        ' the call.
        mGrd = Me.grdVenta
        res.ResizeGrid()
        Dim lSierra As claseLogoSierra
        Me.CenterToScreen()
        lSierra = New claseLogoSierra
        lSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            Me.PicLogo.Image = lSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = lSierra.clase_icon
        Catch ex As Exception
        End Try

        Me.txtMro.Focus()
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Not Renglon_Actual(grdVenta) = -1 Then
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
        ' Pads the code with spaces to five characters, the width of the keys in the catalog and
        ' the CSV, so "12" becomes "12   ".
        strNumPlu = Trim(Me.txtPlu.Text) & StrDup(5 - Len(Trim(Me.txtPlu.Text)), " ")
        Asignar_nombreCompleto()
        Procesa_grid()
        lblDescripcion.Text = strNomPlu
    End Sub

    Private Sub txtMro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged
        ' Pads the waiter code to four characters. Math.Max keeps the repeat count at zero once
        ' the text is four or more long.
        strNumMro = Trim(Me.txtMro.Text) & StrDup(Math.Max(0, 4 - Len(Me.txtMro.Text)), " ")
        Asignar_nombreCompletoMro()
        Procesa_grid()
        lblNombre.Text = strNomMro
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The lookup dialog returns its choice through modClave and modNol; an empty modClave
        ' means nothing was picked.
        frmConsultaMro.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            ' Setting the text fires txtMro_TextChanged, which refilters and fills lblNombre. The
            ' next line then overwrites the label with the dialog's name.
            txtMro.Text = modClave
            lblNombre.Text = modNol
        End If

    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        frmConsultaPlu.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If

    End Sub

    Private Sub Procesa_grid()
        Cursor.Current = Cursors.WaitCursor
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub Ejecuta_Proceso()

        ' Preparar las cláusulas Where del filtro

        strFilMro = "(aMro = " & PreparaStr(Me.txtMro.Text) & ")"
        ' EscapaLike prepares the typed text and "*" is appended, so "AB" gives (aSub LIKE 'AB*'),
        ' a prefix match in the DataView expression.
        strFilPlu = "(aSub LIKE " & PreparaStr(EscapaLike(Me.txtPlu.Text) & "*") & ")"
        strFecha1 = Format(Me.dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(Me.dtpFechaFin.Value.Date, "yyyyMMdd")
        ' The dates go into the expression as quoted short-date strings. The range is inclusive at
        ' both ends, taking each picker's date as displayed.
        strFilFecha = "(aFec >= " & PreparaStr(Me.dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(Me.dtpFechaFin.Value.ToShortDateString) & ")"

        ' Formar el criterio de filtrado a partir de las cláusulas Where individuales
        If Me.txtMro.Text = "" Then
            If Me.txtPlu.Text = "" Then
                strFiltro = strFilFecha
            Else
                strFiltro = strFilPlu & " AND " & strFilFecha
            End If
        Else
            If Me.txtPlu.Text = "" Then
                strFiltro = strFilMro & " AND " & strFilFecha
            Else
                strFiltro = strFilMro & " AND " & strFilPlu & " AND " & strFilFecha
            End If
        End If

        ' Cambiar el criterio de filtrado a la ventana de detalle

        If Not datVenta.Rows.Count = 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' Pasar fechas a los objetos para los reportes

        modFec1 = Mid(Me.dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(Me.dtpFechaFin.Text, 1, 10)

    End Sub

    ''' <summary>
    ''' Looks up the waiter's name in vwMros, falling back to the third column when the second is
    ''' empty. A blank code is sent as DBNull, which matches no row with standard SQL null
    ''' comparison, so the name stays empty.
    ''' </summary>
    Private Sub Asignar_nombreCompletoMro()
        strNomMro = ""
        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            strMro = "SELECT * FROM vwMros WHERE aMro = @aMro"
            cmdDatos = New SqlCommand(strMro, cnnBDAnvMro)
            If strNumMro.Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@aMro", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@aMro", strNumMro.Trim)
            End If
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read Then
                    strNomMro = darDatos.GetString(1)
                    If Len(strNomMro) = 0 Then
                        strNomMro = darDatos.GetString(2)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then
                darDatos.Close()
            End If
            cnnBDAnvMro.Close()
            cnnBDAnvMro.Dispose()
        End Try

    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Number of rows visible after the filter, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count = 0 Then
            Exit Sub
        End If

        Try
            ' Compute uses the same filter as the view, so the sums match the visible rows. When
            ' no row matches, SUM yields DBNull, the conversion to Decimal throws, and the catch
            ' leaves the remaining totals at the zero set by Inicializa_tot.
            decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)    ' Venta
            decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)    ' Iva
            decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)    ' Total
            decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)    ' Plus

        Catch ex As Exception
        End Try

    End Sub
    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        ' The per-unit average is shown only when units are non-zero; for example, a total of
        ' 1,500.00 over 60 units shows 25.00. Otherwise the label stays blank from
        ' Inicializa_Totales.
        If Not decTot(4) = 0 Then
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
            ' The whole view is read once; every later filter and total works on this in-memory
            ' copy with no further queries.
            strVenta = "SELECT * FROM vwAnvVtaMroSub"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet()
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not (dasVenta Is Nothing) Then
                davVenta = New DataView()
                ' The table's DefaultView is kept because Ejecuta_Proceso sets RowFilter on it and
                ' the grid is bound to it.
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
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
        txtMro.Text = ""
        lblNombre.Text = ""
        Limite_Fechas()

    End Sub

    ''' <summary>
    ''' Limits both pickers to the earliest and latest dates in AnvVtaTot and starts them at those
    ''' bounds. If either query fails, that bound becomes today. Setting the Text values fires the
    ''' ValueChanged handlers, which refilter.
    ''' </summary>
    Private Sub Limite_Fechas()

        'Se eligen las fechas menor y mayor en la tabla para los rangos
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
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
            decTot(intI) = 0.0
        Next

    End Sub

    ''' <summary>
    ''' Turns text into a quoted literal for a filter expression: blank becomes NULL, single quotes
    ''' are doubled and spaces are trimmed. For example, " AB'C " becomes 'AB''C'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function


    ''' <summary>
    ''' Finds the subcategory name for the padded code in strNumPlu. In catalog mode it scans
    ''' davCatPlu in order and also fills modNol and modNoc. Otherwise it reads the CSV line by
    ''' line.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        Dim e1 As Exception
        Dim e2 As Exception
        strNomPlu = ""
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""
            modNoc = ""
            For intI = 0 To davCatPlu.Count - 1
                ' The match needs aPlu to hold the same five-character padded form that
                ' txtPlu_TextChanged builds.
                If strNumPlu = davCatPlu(intI).Item("aPlu") Then
                    Try
                        modNol = davCatPlu(intI).Item("aNol").Trim
                    Catch e1
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu(intI).Item("aNoc").Trim
                    Catch e2
                        modNoc = ""
                    End Try
                    lblDescripcion.Text = modNol
                    strNomPlu = modNol
                    Exit For
                End If
            Next

        Else

            Try
                FileOpen(5, strPathTrf + "\" + strPluToCsv, OpenMode.Input)
                Do While EOF(5) = False
                    strLineaAsc = LineInput(5)
                    ' CSV lines are fixed-width: columns 1–5 hold the code, 7–18 the short name
                    ' and 20–43 the long name.
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        ' A matching line whose name field is blank is skipped and the search goes
                        ' on to later lines.
                        If Not Mid(strLineaAsc, 20, 24).Trim = "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea = intLinea + 1
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Finally
                FileClose(5)
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Loads the full subcategory catalog into davCatPlu for Asignar_nombreCompleto. Load calls it
    ''' only in catalog mode, after the first Procesa_grid.
    ''' </summary>
    Private Sub Cargar_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet()
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")
            If Not (dasCatPlu Is Nothing) Then
                davCatPlu = New DataView()
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            dapCatPlu.Dispose()
            dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Resets the codes and date bounds and then refilters the already loaded data, without
        ' reloading it from the database.
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' Report 22 receives the filtered view through modDataView, so it prints the rows the
            ' grid currently shows. The activity is recorded through Registra_seguridad after the
            ' dialog closes.
            modRep = 22
            modDataView = davVenta
            Dim dlg As New frmAnv_ImpReportes
            dlg.ShowDialog()
            dlg.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Ventas de empleados por subcategoría"
            Module1.Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
