Public Class frmAnv_FecSup
    Inherits System.Windows.Forms.Form
    Dim cnnBDANV As New SqlClient.SqlConnection
    Dim cnnBDAnvfac As New SqlClient.SqlConnection
    Private frmConsulta As New RalsaLor.frmAnv_ConsultarSup
    'VENTA
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet                                                     'dataset para lea tabla
    Private cmdVenta As New SqlClient.SqlCommand                                        'Objeto comando
    Private strVenta As String                                    'Instrucción SQL
    Private davVenta As New DataView                                                    'Dataview para lectura de datos
    Private datVenta As New DataTable
    '----------------catalogo de plus
    Private dapCatPlu As New SqlClient.SqlDataAdapter
    Private dasCatPlu As New DataSet                                                     'dataset para lea tabla
    Private cmdCatPlu As New SqlClient.SqlCommand                                        'Objeto comando
    Private strCatPlu As String                                    'Instrucción SQL
    Private davCatPlu As New DataView                                                    'Dataview para lectura de datos
    Private datCatPlu As New DataTable

    Private cnnBDAnvFec As New SqlClient.SqlConnection
    Private cmdAnv As SqlClient.SqlCommand                                                'objeto comando

    Private strAnv As String                                                                'instruccion SQL
    Private datFecha1 As Date    'Fecha minima de la tabla de ventas
    Private datFecha2 As Date    'Fecha maxima de la tabla

    Private strFiltro As String                                                           'para filtrar el dataview

    Private intI As Integer                                                               'apuntador arreglo clave primaria
    Private intJ As Integer                                                               'apuntador arreglo clave primaria

    Private intRenglon As Integer = -1                                                    'Renglon de celda del grid
    Private intCol As Integer = -1                                                        'columna de celda del grid
    Private intColAnt As Integer = -1                                                     'columna anterior de celda del grid
    Private strColSort As String                                                          'columna a ordenar

    Private strFechaIni As String   'Determina la fecha inicial para presentar los datos
    Private strFechaFin As String   'Determina la fecha final para presentar los datos 
    Private strFecha As String      'Determina la fecha con el campo fecha

    ''' <summary>
    ''' Indexes 1 to 8 hold the totals. Index 0 is never used, and Inicializa_tot clears only 1 to
    ''' intMax.
    ''' </summary>
    Private decTot(8) As Decimal                                                         'Acumulador de totales
    Private intMax As Integer = 8

    Private strLoc As String                                                            'determina si es local o diferente de nacional
    Private intLinea As Integer                                                          'renglon para leer el archivo ascii 

    Private strFilFecha As String   'filtro por fecha
    Private strFilLoc As String     'filtro por local    
    Private strFilTipo As String    'filtro por tipo    
    Private strFilPlu As String     'filtro por plu

    Private strImpIni As String     'factura inicial   
    Private strImpFin As String     'factura final   
    Private strFacIni As String     'factura inicial   
    Private strFacFin As String     'factura final

    Private strNcoPlu As String                                                          'nombre corto del plu
    Private strLineaAsc As String                                                       'almacena cada linea del archivo *.asc
    Private strPlux As String                                                            'almacena el numero plu del archivo asc   

    Private strNomPlu As String                                                        'busca nombre del plu                                       
    Private strNumPlu As String                                                         'numero del plu a buscar

    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' The first two characters of the current directory, normally the drive, e.g. "C:\TrfAnv".
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"       'archivo donde se almacenon los datos de pluesmart

    Private bolFecha As Boolean = False

    Private Sub frmAnv_FecSup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        If Mid(modVecRep, 14, 1) = "1" Then Cargar_CatPlus()

        Dim resize As New claseResizeForm

        ' The form is resized before CenterToScreen, so centering uses the final size.
        resize.ResizeForm(Me, mWidht, mHeight)  'Modifica el tamaño de los objetos del formulario
        mGrd = grdVenta                         'Modifica las propiedades del grid
        resize.ResizeGrid()

        Me.CenterToScreen()

        Dim logo As New claseLogoSierra

        logo.clase_ExhibeLogo() 'Icono y logo de SIE y empresa

        Try
            PicLogo.Image = logo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = logo.clase_icon
        Catch ex As Exception
        End Try

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default      'Presenta el indicador del sistema
        txtPlu.Focus()

    End Sub
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick

        ' CurrentRowIndex is -1 when the grid has no rows. Select then highlights the whole
        ' current row.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then                                          'determina el renglon de la celda del grid
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged

        ' bolFecha stays False until the first successful fill. This stops the date changes made
        ' by Limite_Fechas during Load from each running the query. Afterwards, every date change
        ' reloads the grid.
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If

    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged

        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If

    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged

        ' Pads the key to five characters so it can be compared with the five-character codes in
        ' the catalog and the file. txtPlu holds at most one character, so "3" becomes "3" plus
        ' four spaces.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        Exhibe_grid()
        Procesa_grid()
        ' This must follow Procesa_grid, because Inicializa_Totales blanks lblDescripcion. Without
        ' this line the name found by Asignar_nombreCompleto would be lost.
        lblDescripcion.Text = strNomPlu

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click

        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            ' Setting Text fires txtPlu_TextChanged, which reloads the grid and blanks the
            ' description. The next line then writes the name returned by the dialog.
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If

    End Sub

    Private Sub Procesa_grid()

        ' Runs before the totals are computed in Ejecuta_Proceso and before the view is bound to
        ' the grid.
        Verifica_ImporteCero()
        Ejecuta_Proceso()                                                      'Determina el filtro
        grdVenta.DataSource = davVenta

    End Sub
    Private Sub Ejecuta_Proceso()

        If txtPlu.Text <> "" Then                                                       'filtro por plu
            ' Prefix match on the code. With "3" the filter is (aPlu LIKE '3*'). PreparaStr never
            ' returns NULL here because "*" is always appended.
            strFilPlu = "(aPlu LIKE " + PreparaStr(EscapaLike(txtPlu.Text) + "*") + ")"
            strFiltro = strFilPlu
            ' The else branch leaves RowFilter alone. It relies on Exhibe_grid having just built a
            ' fresh view with no filter, which every caller of Procesa_grid does first.
            If datVenta.Rows.Count <> 0 Then davVenta.RowFilter = strFiltro             'verifica si se asignó un valor al filtro
        Else
            strFiltro = ""
        End If

        Inicializa_Totales()                                                    'pone en blanco los total
        Calcula_totales()                                                       'Determina los totales
        Exhibe_Totales()

        ' The first ten characters of the pickers' short-date text are kept for the report forms.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)

    End Sub

    Private Sub Calcula_totales()

        Inicializa_tot()
        ' Counts only the rows left after the filter is applied, so it must run after the
        ' RowFilter is set in Ejecuta_Proceso.
        intJ = Val(davVenta.Count.ToString)

        If datVenta.Rows.Count <> 0 Then                                        'determina si hay registros en el dataview   
            Try
                ' Totals use the same filter as the view, so they match the rows shown. When no
                ' row matches, Compute returns DBNull and the cast throws. The remaining totals
                ' then stay at zero from Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)            'venta neta
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)            'iva
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)            'venta con iva
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)            'plus vendidos
                decTot(5) = datVenta.Compute("SUM(aPrp)", strFiltro)            'promedio por plu
                decTot(6) = datVenta.Compute("SUM(aCai)", strFiltro)            'importe cancelado
                decTot(7) = datVenta.Compute("SUM(aCau)", strFiltro)            'unidades canceladas
                decTot(8) = datVenta.Compute("SUM(aCar)", strFiltro)            'registros cancelados
            Catch ex As Exception

            End Try

        End If

    End Sub

    Private Sub Exhibe_Totales()

        lblDias.Text = Format(intJ, "###0").ToString                            'Número de días
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString                'venta neta
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString                    'Ventas iva
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString              'venta con iva
        lblPlus.Text = Format(decTot(4), "##0").ToString                        'plus vendidos
        ' When no units were sold, lblPplu stays blank instead of dividing by zero. The average
        ' uses the amount with tax, e.g. 1,500.00 / 300 = 5.00.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString     'promedio por plu   
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString              'importe cancelado
        lblCancPlus.Text = Format(decTot(7), "##0").ToString                    'plus cancelados
        lblCancRegs.Text = Format(decTot(8), "##0").ToString                    'cancelaciones por registro de pago

    End Sub

    Private Sub Inicializa_Totales()

        lblDias.Text = ""        'Número de días
        lblVtaNeta.Text = ""        'venta neta
        lblIva.Text = ""             'iva
        lblVtaBruta.Text = ""             'Importe Total con iva
        lblPlus.Text = ""
        lblPplu.Text = ""             'promedio por plu
        lblCancImp.Text = ""        'importe cancelado
        lblCancPlus.Text = ""
        lblCancRegs.Text = ""
        lblDescripcion.Text = ""

    End Sub


    Private Sub Exhibe_grid()                  'presenta datos general dos fechas

        Try
            ' ConnectionString is set again before every Open, because the Finally block disposes
            ' this same connection object.
            cnnBDANV.ConnectionString = modstrcnnBDANV                                  'carga configuración de carpetas
            cnnBDANV.Open()

            ' Only the date part is sent, as an eight-digit yyyyMMdd string. The pickers' time of
            ' day never reaches the query.
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString           'Fecha de reporte inicial
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString           'Fecha final del reporte

            modFechaIni = strFechaIni
            modFechaFin = strFechaFin

            strVenta = "sp_AnvFecSup @FechaIni, @FechaFin"                    'Forma la instruccion SQL para traer la tabla de ventas
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)       'Trae datos de tabla de ventas
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaIni", strFechaIni)
            dapVenta.SelectCommand.Parameters.AddWithValue("@FechaFin", strFechaFin)
            dasVenta = New DataSet

            ' The table name must stay "tblVenta". The grid's table style maps by that name, and
            ' its column widths and formats apply only when the names match.
            dapVenta.Fill(dasVenta, "tblVenta")                                         'Crea la tabla de ventas en memoria
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView                      'Almacena tabla en memoria
                grdVenta.DataSource = davVenta                                          'Presenta información en el grid  
                bolFecha = True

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
        Limite_Fechas()               'limita el rango de fechas

    End Sub
    Private Sub Limite_Fechas()

        Try

            cnnBDAnvFec.ConnectionString = modstrcnnBDANV                                                       'carga configuración de carpetas
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"                                    'Busca la fecha mas pequeña de la tabla de ventas
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)

            Try
                ' MIN returns DBNull on an empty table, the cast to Date throws, and Today is
                ' used. With an empty table both limits become Today.
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"                                    'Busca la fecha mas grande de la tabla de ventas
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)

            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try

            ' MinDate is set before MaxDate. A new minimum above the current MaxDate throws, and
            ' the outer Catch then keeps the previous limits without a message.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Setting Text fires ValueChanged on both pickers. It also relies on ToShortDateString
            ' matching the culture the picker parses.
            dtpFechaIni.Text = datFecha1.ToShortDateString                                                       'presenta la fecha 1 como limite inferior
            dtpFechaFin.Text = datFecha2.ToShortDateString                                                        'fecha rango superior
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try

    End Sub

    Private Sub Inicializa_tot()                   'pone en cero los totales del arreglo

        For intI = 1 To intMax
            decTot(intI) = 0
        Next

    End Sub

    ''' <summary>
    ''' Blank input gives the bare word NULL, without quotes. Otherwise single quotes are doubled
    ''' and the value is wrapped, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")                               'poner comillas al string 
        Return "'" & strValor.Trim & "'"

    End Function

    Private Sub Asignar_nombreCompleto()

        strNomPlu = ""

        ' This flag is the same one Load checks before calling Cargar_CatPlus. davCatPlu is filled
        ' only when this branch is taken.
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""                                                                     'nombre largo del plu
            modNoc = ""                                                                     'nombre corto del plu
            For intI = 0 To davCatPlu.Count - 1                                             'recorre el catalogo
                ' Catalog codes in aPlu must carry the same five-character padding as strNumPlu,
                ' or no row ever matches and the name stays blank.
                If strNumPlu = davCatPlu.Item(intI).Item("aPlu") Then
                    Try
                        modNol = davCatPlu.Item(intI).Item("aNol").Trim                     'busca y asigna el nombre largo
                    Catch ex As Exception
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu.Item(intI).Item("aNoc").Trim                     'busca y asigna el nombre corto
                    Catch ex As Exception
                        modNoc = ""
                    End Try
                    lblDescripcion.Text = modNol                                              'presenta el nombre del plu
                    strNomPlu = modNol
                    Exit For
                End If
            Next
        Else
            Try
                FileOpen(5, strPathTrf + "\" + strPluToCsv, OpenMode.Input)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)                                                          'Cuando apunta a  la localidad de encabezado
                    ' Fixed layout: columns 1-5 hold the code, 7-18 the short name and 20-43 the
                    ' long name. A matching line with a blank long name is skipped and the search
                    ' goes on. No match leaves strNomPlu empty.
                    strPlux = Mid(strLineaAsc, 1, 5)                                                   'tomar el codigo del plu
                    If strPlux = strNumPlu Then
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea += 1
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)

            Finally
                FileClose(5)
            End Try
        End If

    End Sub

    Private Sub Cargar_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV                                  'carga configuración de carpetas
            cnnBDANV.Open()

            strCatPlu = "SELECT * FROM vwCatPlu"                                                   'instruccion sql
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(strCatPlu, cnnBDANV)       'Trae datos de vwCatPlu
            dasCatPlu = New DataSet

            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")                                                'Crea tabla en memoria
            datCatPlu = dasCatPlu.Tables("tblCatPlu")

            If Not dasCatPlu Is Nothing Then
                davCatPlu = New DataView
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

    Private Sub Verifica_ImporteCero()

        If mPre = 1 Then
            For intI = 0 To davVenta.Count - 1
                ' Writes go through the view into the table rows, so only rows that pass the
                ' current filter are zeroed. The next Exhibe_grid replaces them with fresh data.
                davVenta.Item(intI).Item("aImp") = 0
                davVenta.Item(intI).Item("aIva") = 0
                davVenta.Item(intI).Item("aCai") = 0
                davVenta.Item(intI).Item("aTot") = 0
                davVenta.Item(intI).Item("aPrp") = 0
            Next

        End If

    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor  'Presenta el indicador del sistema
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default      'Presenta el indicador del sistema

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Try
            ' Report 31 prints the current filtered view handed over in modDataView.
            modRep = 31                                                                     'reporte
            modDataView = davVenta

            Dim frmimpresion As New frmAnv_ImpReportes
            frmimpresion.ShowDialog()                                                    'formulario con los reportes
            frmimpresion.Dispose()

            'Registro en seguridad
            strTipo = "R"     'Reportes
            strActividad = "Reporte: Ventas por supercategoría resúmen"
            ' The audit entry is written only after the dialog closes without an exception. Any
            ' failure skips it and shows the error message.
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click

        Try
            ' Report 32 charts the same view as bars.
            modRep = 32                                                                     'reporte
            modDataView = davVenta

            Dim frmimpresion As New frmAnv_ImpReportes
            frmimpresion.ShowDialog()                                                    'formulario con los reportes
            frmimpresion.Dispose()

            'Registro en seguridad
            strTipo = "R"     'Reportes
            strActividad = "Reporte: Gráfica de ventas por supercategoría resúmen - Barras"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click

        Try
            ' Report 33 charts the same view as a pie.
            modRep = 33                                                                     'reporte
            modDataView = davVenta

            Dim frmimpresion As New frmAnv_ImpReportes
            frmimpresion.ShowDialog()                                                    'formulario con los reportes
            frmimpresion.Dispose()

            'Registro en seguridad
            strTipo = "R"     'Reportes
            strActividad = "Reporte: Gráfica de ventas por supercategoría resúmen - Pastel"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
