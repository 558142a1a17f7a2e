''' <summary>
''' A Windows form that reports sales per PLU category over a date range. It loads the whole sales
''' view once into a DataTable and, if the module flag allows, a PLU catalog. After that, each
''' change to the PLU box or either date picker only rebuilds a RowFilter and recomputes the summary
''' labels from the in-memory table. The date pickers are bounded by the earliest and latest dates
''' in AnvVtaTot. The filtered view is handed to the shared report form for printing.
''' </summary>
Public Class frmAnv_PlusCat
    Private cnnBDANV As New SqlClient.SqlConnection
    Private cnnBDAnvfac As New SqlClient.SqlConnection
    Private frmConsulta As New frmAnv_ConsultarCat
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlClient.SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable

    Private dapCatPlu As New SqlClient.SqlDataAdapter
    Private dasCatPlu As New DataSet
    Private cmdCatPlu As New SqlClient.SqlCommand
    Private strCatPlu As String
    Private davCatPlu As New DataView
    Private datCatPlu As New DataTable
    Private cnnBDAnvFec As New SqlClient.SqlConnection
    Private cmdAnv As SqlClient.SqlCommand
    Private strAnv As String
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private strFiltro As String
    Private intI As Integer
    Private intJ As Integer
    ''' <summary>
    ''' Row, column and sort fields below carry -1 as "nothing selected".
    ''' </summary>
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1  'columna selecionada
    Private intColAnt As Integer = -1  'columna anterior seleccionada
    Private strColSort As String
    ''' <summary>
    ''' Slots 1 to 8 hold the eight summed columns; slot 0 is never written or read.
    ''' </summary>
    Private decTot(8) As Decimal
    Private intMax As Integer = 8
    Private intLinea As Integer
    'Filtros del grid
    'Filtro general
    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strFilPlu As String
    'Variables para filtros de proveedor
    Private strImpIni As String
    Private strImpFin As String
    Private strFacIni As String
    Private strFacFin As String
    Private strLoc As String
    Private strLineaAsc As String
    Private strPlux As String
    Private strNomPlu As String
    Private strNumPlu As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strNcoPlu As String
    Private strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Folder on the current drive that holds the PLU CSV file, e.g. current directory C:\Apps
    ''' gives C:\TrfAnv.
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir(), 1, 2) & "\" & "TrfAnv"

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    Private Sub frmAnv_PlusCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' Date limits are set before the table is filled, so at this point Ejecuta_Proceso finds
        ' datVenta empty and sets no row filter.
        Inicializar_campos()
        Exhibe_grid()
        'pone a cero los totales con iva
        If mPre = 1 Then
            With Me
                For .intI = 0 To davVenta.Count - 1
                    davVenta(.intI).Item("acVen") = 0
                    davVenta(.intI).Item("acIva") = 0
                    davVenta(.intI).Item("acTot") = 0
                    davVenta(.intI).Item("acPpl") = 0
                    davVenta(.intI).Item("acCai") = 0
                Next
            End With
        End If


        Procesa_grid()
        ' Character 14 of modVecRep marks the categories report as installed; only then is the
        ' catalog loaded, and Asignar_nombreCompleto checks the same flag to pick catalog or CSV.
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If
        Cursor.Current = Cursors.Default

        Cursor.Current = Cursors.Default
        'Redimensiona el formulario
        Dim b As New claseResizeForm
        b.ResizeForm(Me, mWidht, mHeight)
        'Redimensiona la grid
        mGrd = grdVenta
        b.ResizeGrid()
        Me.CenterToScreen()
        'Exhibe Logo 
        Dim a As New claseLogoSierra
        a.clase_ExhibeLogo()
        ' A missing logo or icon is ignored and the form keeps its designer image and icon.
        Try
            PicLogo.Image = a.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = a.clase_icon
        Catch ex As Exception
        End Try

        Me.txtPlu.Focus()


    End Sub
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick


        ' Selects the whole current row so a click highlights the row instead of a single cell.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then grdVenta.Select(grdVenta.CurrentRowIndex) 'seleccionar renglón

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()

    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()

    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged

        ' Pads the PLU to five characters so it can match the catalog aPlu value and the first
        ' five columns of each CSV line, e.g. "12" becomes "12" plus three spaces.
        strNumPlu = txtPlu.Text.Trim + StrDup((5 - Len(txtPlu.Text)), " ")
        Asignar_nombreCompleto()
        Procesa_grid()
        ' Set after Procesa_grid because Inicializa_Totales inside it clears lblDescripcion.
        lblDescripcion.Text = strNomPlu


    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            ' Assigning the key raises txtPlu_TextChanged, which refilters the grid before the
            ' label is set below.
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

#Region " Rutinas"

    Private Sub Procesa_grid()
        Ejecuta_Proceso() 'Ejecuta proceso completo
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()

        ' Arma strFiltro
        strFilPlu = "(acCat LIKE " & PreparaStr(EscapaLike(Me.txtPlu.Text) + "*") & ")"
        strFecha1 = Format(Me.dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(Me.dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Dates go into the filter as short date strings in the current culture, quoted by
        ' PreparaStr.
        strFilFecha = "(acFec >= " & PreparaStr(Me.dtpFechaIni.Value.ToShortDateString) & " AND acFec <= " & PreparaStr(Me.dtpFechaFin.Value.ToShortDateString) & ")"
        If Me.txtPlu.Text = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilPlu & " AND " & strFilFecha
        End If

        ' RowFilter is applied only when data was loaded; with an empty table the previous filter
        ' stays in place.
        If datVenta.Rows.Count <> 0 Then
            'Aplica filtros y orden
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
        Inicializa_Totales()
        Calcula_totales() ' calcula totales generales
        Exhibe_Totales() 'Exhibe totales en controles
        'Asigna fechas minima y máxima para filtro
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)


    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Counts the rows visible through the filtered view; the label shows this number as the
        ' number of days.
        intJ = Val(davVenta.Count.ToString) 'Llena intJ con el número de fechas de la consulta

        'Calcula totales
        If datVenta.Rows.Count <> 0 Then
            ' Compute is run on the table with the same filter string, not on the view. When no
            ' row matches, SUM returns DBNull and the conversion throws; the Catch leaves that
            ' total and all later ones at zero.
            Try
                decTot(1) = datVenta.Compute("SUM(acVen)", strFiltro) 'venta neta
                decTot(2) = datVenta.Compute("SUM(acIva)", strFiltro) ' iva
                decTot(3) = datVenta.Compute("SUM(acTot)", strFiltro) ' venta neta mas iva
                decTot(4) = datVenta.Compute("SUM(acUni)", strFiltro) 'Plus
                decTot(5) = datVenta.Compute("SUM(acPpl)", strFiltro) 'Promedio por plu
                decTot(6) = datVenta.Compute("SUM(acCai)", strFiltro) 'Importe cancelaciones
                decTot(7) = datVenta.Compute("SUM(acCau)", strFiltro)  'Plus cancelados
                decTot(8) = datVenta.Compute("SUM(acCar)", strFiltro)  'Registros cancelados


            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        Me.lblDias.Text = Format((intJ), "###0").ToString 'Exhibe Días
        Me.lblVtaNeta.Text = Format((decTot(1)), "#,##0.00").ToString 'Exhibe venta neta
        Me.lblIva.Text = Format((decTot(2)), "#,##0.00").ToString
        Me.lblVtaBruta.Text = Format((decTot(3)), "#,##0.00").ToString
        Me.lblPlus.Text = Format((decTot(4)), "##0").ToString
        ' With zero PLUs the average label keeps the blank set by Inicializa_Totales, avoiding a
        ' division by zero.
        If decTot(4) = 0 Then
        Else 'si plus no son ceros
            ' Average per PLU is gross sales over units, e.g. 1,500.00 / 60 gives 25.00.
            Me.lblPplu.Text = Format((decTot(3) / decTot(4)), "#,##0.00").ToString
        End If
        Me.lblCancImp.Text = Format((decTot(6)), "#,##0.00").ToString
        Me.lblCancPlus.Text = Format((decTot(7)), "##0").ToString
        Me.lblCancRegs.Text = Format((decTot(8)), "##0").ToString ' cancelaciones

    End Sub

    Private Sub Inicializa_Totales()
        Me.lblDias.Text = ""
        Me.lblVtaNeta.Text = ""
        Me.lblIva.Text = ""
        Me.lblVtaBruta.Text = ""
        Me.lblPlus.Text = ""

        Me.lblPplu.Text = ""

        Me.lblCancImp.Text = ""
        Me.lblCancPlus.Text = ""
        Me.lblCancRegs.Text = "" ' cancelaciones
        ' Also clears the PLU description, so any caller must set it again after recalculating.
        Me.lblDescripcion.Text = ""
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' Ordering by acFec keeps the grid and the report in date order.
            strVenta = "SELECT * FROM vwAnvVtaPluCat " & _
                            "ORDER BY acFec"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet()

            dapVenta.Fill(dasVenta, "tblVenta")

            datVenta = dasVenta.Tables("tblVenta")

            If Not dasVenta Is Nothing Then 'Creamos tabla
                davVenta = New DataView
                ' The table's DefaultView becomes the view that the filters, totals and report all
                ' share.
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is closed and disposed whether or not the fill worked; datVenta and
            ' davVenta still point at the filled table afterwards.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        lblDescripcion.Text = ""
        ' Resets the date range to the full span of stored dates.
        Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        'Asigna fecha mínima y máxima de acuerdo a las fechas en la tabla AnvVtaTot
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' An empty table gives DBNull, which fails the Date conversion, so the picker
                ' limit falls back to today.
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
            'Asigna limites de fechas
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
        'inicializa variables
        With Me
            ' Starts at 1 to match the slots Calcula_totales fills.
            For .intI = 1 To intMax
                decTot(.intI) = 0
            Next
        End With
    End Sub

    ''' <summary>
    ''' Quotes a value for a RowFilter expression: blank input gives NULL, and embedded quotes are
    ''' doubled, e.g. O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        If Mid(modVecRep, 14, 1) = "1" Then 'Si se tiene instalado el reporte de categorías
            'Asigna descriptor al inventario
            modNol = ""
            modNoc = ""
            With Me
                ' Linear search of the catalog view; the first row whose aPlu equals the padded
                ' number wins.
                For .intI = 0 To davCatPlu.Count - 1
                    If strNumPlu = davCatPlu(.intI).Item("aPlu") Then ' compara nombre del inventario
                        ' A null or missing name column makes Trim fail, so the name is left
                        ' empty.
                        Try
                            modNol = davCatPlu(.intI).Item("aNol").Trim
                        Catch ex As Exception
                            modNol = ""
                        End Try
                        Try
                            modNoc = davCatPlu(.intI).Item("aNoc").Trim
                        Catch ex As Exception
                            modNoc = ""
                        End Try
                        lblDescripcion.Text = modNol
                        strNomPlu = modNol
                        Exit For
                    End If
                Next
            End With
        Else
            'Asigna descriptor al inventario de acuerdo a base de datos y abre archivo si existe *.asc
            Try
                ' Fixed-column file: columns 1 to 5 hold the PLU, 7 to 18 the short name and 20 to
                ' 43 the full name; lines with a blank full name are skipped.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then ' compara nombre del inventario
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then 'Asigna nombre
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            ' Exit Sub leaves the loop at the first usable match; the Finally
                            ' block still runs.
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea += 1
                Loop
            Catch ex As Exception
                ' A missing file or read error shows a message and leaves the name empty.
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(5)
            End Try
        End If
    End Sub

    Private Sub Cargar_CatPlus()
        Try
            ' The shared connection is disposed at the end of Exhibe_grid, so its connection
            ' string is set again before reopening.
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet()

            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")

            datCatPlu = dasCatPlu.Tables("tblCatPlu")

            If Not dasCatPlu Is Nothing Then
                davCatPlu = New DataView
                ' Kept only as a lookup source for Asignar_nombreCompleto; it is never bound to
                ' the grid.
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

#End Region

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        ' Clearing the PLU and resetting the dates both refilter the grid; a final Procesa_grid
        ' makes sure totals match the reset state.
        Cursor.Current = Cursors.WaitCursor
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Dim frmImprimir As RalsaLor.frmAnv_ImpReportes = Nothing
        Try
            ' Report number 12 and the shared view tell the print form what to render; the view
            ' carries the current filter.
            RalsaLor.modRep = 12
            modDataView = davVenta
            frmImprimir = New RalsaLor.frmAnv_ImpReportes
            frmImprimir.ShowDialog()
            frmImprimir.Dispose()
            'Graba en caja negra
            strTipo = "R"
            strActividad = "Reporte: Ventas por categoría"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If frmImprimir IsNot Nothing Then frmImprimir.Dispose()
        End Try

    End Sub
End Class
