''' <summary>
''' Shows sales rows from the vwAnvVtaMroPlu view, loaded into memory once, and narrows them by
''' waiter number, PLU prefix and date range by rebuilding a DataView RowFilter whenever a picker or
''' text box changes. Each change goes through Procesa_grid, which builds the filter, sums amount,
''' tax, total and quantity over the same filter, and shows the results in labels. PLU descriptions
''' come from the vwCatPlu catalog or from a CSV file on the current drive, depending on the
''' fourteenth character of modVecRep. Waiter names come from a query run on each edit. The filter,
''' dates and view are left in module variables for the report form opened from the print button.
''' </summary>
Public Class frmAnv_MroPlu
    Dim frmConsultaMro As New frmAnv_ConsultaMeseros   'Forma usada para la consulta general de meseros
    Dim frmConsultaPlu As New frmAnv_ConsultarPlus   'Forma usada para la consulta general de plus
    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim cnnBDAnvfac As New SqlClient.SqlConnection
    Dim cnnBDAnvMro As New SqlClient.SqlConnection
    Dim dapVenta As New SqlClient.SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlClient.SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable

    'Deficiciones para cargar Catalogo de Plu
    Dim dapCatPlu As New SqlClient.SqlDataAdapter
    Dim dasCatPlu As New DataSet
    Dim cmdCatPlu As New SqlClient.SqlCommand
    Dim strCatPlu As String
    Dim davCatPlu As New DataView
    Dim datCatPlu As New DataTable

    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String
    Dim datFecha1, datFecha2 As Date
    Dim strFiltro, strSup, strTip As String
    Dim intSup, intTip, intI, intJ As Int32
    Dim intRenglon As Int32 = -1
    Dim intCol As Int32 = -1
    Dim intColAnt As Int32 = -1
    Dim strColSort As String
    ''' <summary>
    ''' Holds the totals by index: 1 amount, 2 tax, 3 total, 4 quantity. Index 0 is never used, and
    ''' indexes 1 to intMax are cleared before each recalculation.
    ''' </summary>
    Dim decTot(5) As Decimal
    Dim intMax As Int32 = 5
    Dim ctrStrTot(5) As String
    Dim strFilFecha, strFilPlu, strFilMro As String
    Dim strImpIni, strImpFin As String
    Dim strFacIni, strFacFin As String
    Dim strLoc As String
    Dim strNumMro, strNomMro, strMro As String
    Dim strLineaAsc, strPlux, strNomPlu, strNumPlu, strPlu, strFecha1, strFecha2 As String
    Dim strNcoPlu As String
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Takes the drive letter and colon of the current directory, so a current directory on C:
    ''' gives "C:\TrfAnv" as the folder for the PLU CSV file.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    Dim intLinea As Int32
    Private Sub frmAnv_MroPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        ' Clearing the fields and setting the dates can fire the change handlers before any rows
        ' are loaded. Those runs find datVenta empty and skip the RowFilter, so Procesa_grid runs
        ' again once Exhibe_grid has filled the table.
        Inicializar_campos()                                 'Inicializa los campos del formulario

        Exhibe_grid()                                        'Llena el grid de la forma
        Procesa_grid()

        ' The catalog is loaded only when this flag is "1", and it is loaded after the first
        ' filtering. PLU lookups made during initialization therefore find an empty catalog view.
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If

        Cursor.Current = Cursors.Default
        Dim resize As New claseResizeForm
        resize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        resize.ResizeGrid()

        Me.CenterToScreen()


        Dim logo As New claseLogoSierra
        logo.clase_ExhibeLogo()
        ' Failures to load the logo or icon are ignored so that the form still opens.
        Try
            Me.PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception
        End Try

        txtMro.Focus()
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

    Private Sub txtMro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged
        ' Right-pads the typed number to four characters, for example "12" becomes "12  ".
        ' Math.Max keeps the pad count from going negative when more than four characters are
        ' typed.
        strNumMro = txtMro.Text.Trim & StrDup(Math.Max(0, 4 - Len(txtMro.Text)), " ")
        Asignar_nombreCompletoMro()
        Procesa_grid()
        lblNombre.Text = strNomMro
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Right-pads to five characters, for example "123" becomes "123  ", to match the fixed
        ' five-character PLU in the catalog's aPlu and in the first columns of the CSV lines.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        Procesa_grid()
        lblDescripcion.Text = strNomPlu
    End Sub

    Private Sub cmnuMro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMro.Click
        ' The lookup dialog returns its choice in modClave, and empty means nothing was chosen.
        ' Assigning txtMro.Text fires TextChanged, which looks up the name and refilters; the
        ' label is then overwritten with modNoc.
        frmConsultaMro.ShowDialog()

        If modClave = "" Then
            txtMro.Focus()
            Exit Sub
        End If

        txtMro.Text = modClave
        lblNombre.Text = modNoc

    End Sub

    Private Sub cmnuPlu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuPlu.Click
        ' Same pattern as the waiter lookup, but the description label takes modNol from the
        ' dialog.
        frmConsultaPlu.ShowDialog()

        If modClave = "" Then
            txtPlu.Focus()
            Exit Sub
        End If

        txtPlu.Text = modClave
        lblDescripcion.Text = modNol

    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()                                    'Obtiene los datos en el datview
        grdVenta.DataSource = davVenta                       'Actualiza el grid

    End Sub

    Private Sub Ejecuta_Proceso()

        ' Creación del filtro
        strFilMro = "(aMro = " & PreparaStr(txtMro.Text) & ")"
        ' Appending * turns the clause into a prefix match. Typing "12" yields (aPlu LIKE '12*'),
        ' which matches 12, 120, 1234 and so on. EscapaLike is applied to the typed text before
        ' the wildcard is added.
        strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' Both ends are inclusive and compare aFec against the pickers' short date strings, not
        ' the yyyyMMdd strings built just above.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        ' The date clause is always present, and the waiter and PLU clauses are added only when
        ' their boxes are non-blank. For example, waiter "7" with no PLU gives "(aMro = '7') AND
        ' (aFec >= ... AND aFec <= ...)".
        If txtMro.Text = "" Then
            If txtPlu.Text = "" Then
                strFiltro = strFilFecha
            Else
                strFiltro = strFilPlu & " AND " & strFilFecha
            End If
        Else
            If txtPlu.Text = "" Then
                strFiltro = strFilMro & " AND " & strFilFecha
            Else
                strFiltro = strFilMro & " AND " & strFilPlu & " AND " & strFilFecha
            End If
        End If

        ' Applies the filter only when rows are loaded, so modStrFiltro keeps the last filter
        ' actually applied.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro   'para los reportes
        End If
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' Keeps the first ten characters of each picker's text for the report headings.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)           ' para reportes
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Asignar_nombreCompletoMro()

        strNomMro = ""                                          'Prepara la cadena del nombre completo

        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV       'Conecta con la bd de anv
            cnnBDAnvMro.Open()                                  'Abre la base de datos anv
            strMro = "SELECT * FROM vwMros WHERE aMro = @aMro"
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnvMro)
            ' A blank number is sent as DBNull, and "= NULL" matches no row in SQL, so the name
            ' stays empty.
            cmdDatos.Parameters.AddWithValue("@aMro", If(strNumMro.Trim = "", CObj(DBNull.Value), strNumMro.Trim))
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    ' Takes the name from column 1 and falls back to column 2 when column 1 is
                    ' empty. Exit Sub inside the Try still runs Finally, which closes the reader
                    ' and connection.
                    strNomMro = darDatos.GetString(1)
                    If Len(strNomMro) = 0 Then strNomMro = darDatos.GetString(2)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
            cnnBDAnvMro.Close()
            cnnBDAnvMro.Dispose()
        End Try

    End Sub

    Private Sub Asignar_nombreCompleto()

        Dim ex1, ex2, ex3 As Exception
        strNomPlu = ""

        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""
            modNoc = ""

            For intI = 0 To davCatPlu.Count - 1
                ' Compares the padded number with each catalog row's aPlu in turn and stops at the
                ' first match.
                If strNumPlu = davCatPlu(intI)("aPlu") Then
                    Try
                        ' A null aNol or aNoc makes the late-bound Trim throw, and each handler
                        ' turns that case into an empty string.
                        modNol = davCatPlu(intI)("aNol").Trim
                    Catch ex1
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu(intI)("aNoc").Trim
                    Catch ex2
                        modNoc = ""
                    End Try
                    lblDescripcion.Text = modNol
                    strNomPlu = modNol
                    Exit Sub

                End If
            Next
        Else
            Try
                ' Reads the CSV as fixed-width text using file number 5. Columns 1–5 hold the PLU,
                ' 7–18 the short name and 20–43 the description.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        ' A matching line with a blank description is skipped, and the scan
                        ' continues looking for a later line with the same PLU.
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea += 1
                End While
            Catch ex3
                MessageBox.Show(ex3.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(5)
            End Try

        End If

    End Sub

    Private Sub Calcula_totales()

        Inicializa_tot()
        ' The count of rows visible after the filter is what lblDias shows.
        intJ = Val(davVenta.Count.ToString)

        ' With no data loaded the totals stay at zero from Inicializa_tot.
        If datVenta.Rows.Count = 0 Then Exit Sub

        Try
            ' Compute evaluates the filter on the table on its own, independent of the view. When
            ' no row matches, SUM returns DBNull, the conversion throws, and the empty catch
            ' leaves the remaining totals at zero.
            decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)    'Importe
            decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)    'Iva
            decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)    'Total
            decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)    'Plus
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Exhibe_Totales()

        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString      'importe
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString          'iva
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString     'total
        lblPlus.Text = Format(decTot(4), "##0").ToString      'plus
        ' Average per unit is total divided by quantity, for example 1,500.00 over 30 units shows
        ' 50.00. It is left blank when the quantity is zero, because Decimal division by zero
        ' would throw.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString   'total/plus
        Else
            lblPplu.Text = ""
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
            cnnBDANV.ConnectionString = modstrcnnBDANV           'Conecta con la bd de anv
            cnnBDANV.Open()                                      'Abre la base de datos de anv

            ' The whole view is read once here, and all later filtering and totals work in memory
            ' on this table.
            strVenta = "SELECT * FROM vwAnvVtaMroPlu"             'Selecciona la informacion de la tabla
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet                               'Dataset necesario para el manejo en disconnected mode
            dapVenta.Fill(dasVenta, "tblVenta")                 'Llena el dataset con la informacion dela tabla
            datVenta = dasVenta.Tables("tblVenta")

            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                ' Uses the table's DefaultView, so the RowFilter set in Ejecuta_Proceso filters
                ' this same view bound to the grid.
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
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

    Private Sub Inicializar_campos()

        txtMro.Text = ""
        txtPlu.Text = ""
        lblNombre.Text = ""
        lblDescripcion.Text = ""
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Limits both pickers to the earliest and latest AnvVtaTot_Fecha, then sets the start picker
    ''' to the earliest date and the end picker to the latest so every row is shown at first. If
    ''' either query fails or returns null, that end becomes today.
    ''' </summary>
    Private Sub Limite_Fechas()

        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            'Precarga la fecha minima 
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            'Precarga la fecha maxima 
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
        Next
    End Sub

    ''' <summary>
    ''' Blank input becomes NULL. Otherwise single quotes are doubled and the trimmed value is
    ''' quoted, so O'Neil becomes 'O''Neil', which keeps the typed text from breaking the filter
    ''' expression.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Cargar_CatPlus() 'administra plus

        Try
            ' Reuses the cnnBDANV object that Exhibe_grid closed and disposed, setting its
            ' connection string again before opening it.
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strCatPlu = "SELECT * FROM vwCatPlu" 'administra Plus
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")
            If Not dasCatPlu Is Nothing Then 'Plus
                davCatPlu = New DataView
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatPlu.Dispose()
            dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Resets the boxes and restores the full date range, then refilters the already loaded
        ' rows without querying them again.
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try

            ' The report number and the current filtered view are handed to the report form
            ' through module variables. After the dialog closes, the action is recorded by
            ' Registra_seguridad with type "R".
            modRep = 23
            modDataView = davVenta
            Dim frm As New frmAnv_ImpReportes
            frm.ShowDialog()
            frm.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Ventas de empleados por plu"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
