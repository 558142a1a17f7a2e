''' <summary>
''' Shows sales totals by product type over a date range: it loads a database view once into a
''' table, shows it in a grid, and sends either that grid's rows or a second date-bounded query to a
''' report window. After the first load, changing the type combo or either date only rebuilds a
''' RowFilter on the shared DataView and recomputes the summary labels from the same table with
''' Compute, so no new query runs until reset or print. Limite_Fechas runs before Exhibe_grid so
''' both date pickers are bounded to the dates present in AnvVtaTot. The filter, the dates and the
''' view to print are passed to the report form through module-level variables.
''' </summary>
Public Class frmAnv_Tipo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used by both Exhibe_grid and Exhibe_grid2; each call sets its connection string, opens it,
    ''' and closes and disposes it in Finally.
    ''' </summary>
    Private cnnBDANV As New SqlClient.SqlConnection
    Private cnnBDAnvfac As New SqlClient.SqlConnection
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlClient.SqlCommand
    Private strVenta As String
    ''' <summary>
    ''' DefaultView of tblVenta; it is the grid's source and carries the type/date RowFilter that
    ''' Ejecuta_Proceso builds.
    ''' </summary>
    Private davVenta As New DataView
    ''' <summary>
    ''' Full unfiltered result of vwVtaTipTot; Compute totals read this table and apply strFiltro
    ''' themselves.
    ''' </summary>
    Private datVenta As New DataTable
    Private dapVenta2 As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Holds only vwClaTot rows for the "type of sale" report; these rows are never shown in the
    ''' grid.
    ''' </summary>
    Private dasVenta2 As New DataSet
    Private cmdVenta2 As New SqlClient.SqlCommand
    Private strVenta2 As String
    Private davVenta2 As New DataView
    Private datVenta2 As New DataTable


    Private cnnBDAnvFec As New SqlClient.SqlConnection
    Private cmdAnv As SqlClient.SqlCommand
    Private strAnv As String
    Private datFecha1 As Date
    Private datFecha2 As Date

    Private strFiltro As String
    Private strSup As String
    Private strTip As String
    Private intSup As Integer
    Private intTip As Integer
    Private intI As Integer
    Private intJ As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    ''' <summary>
    ''' Only slots 1 to 5 are used: net sales, tax, gross, PLU count and the atiPrp sum; slot 0 is
    ''' never read.
    ''' </summary>
    Private decTot(5) As Decimal
    ''' <summary>
    ''' Upper bound for the reset loop in Inicializa_tot; it must match the top index of decTot.
    ''' </summary>
    Private intMax As Integer = 5
    Private ctrStrTot(5) As String
    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strImpIni As String
    Private strImpFin As String
    Private strFacIni As String
    Private strFacFin As String

    Private strLoc As String
    Private strFecha1 As String
    Private strFecha2 As String

    Private decSubCalc As Decimal
    Private decIvaCalc As Decimal
    Private decIepsCalc As Decimal
    Private decDscCalc As Decimal

    Private Sub frmAnv_Tipo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Limpia variables globales para reportes
        modStrFiltro = ""     'Para filtro de reportes
        modStrSort = ""       'Para columna a ordenar en reportes
        modStrFactura = ""     'Para Detelle del rubro facturas

        ' Setting the combo and the date pickers can fire their change handlers before any data is
        ' loaded; Ejecuta_Proceso skips the filter while datVenta is empty, so those early calls
        ' only show blank or zero totals.
        Inicializar_campos()
        cmbTipVta.SelectedIndex = 0
        Limite_Fechas()
        Exhibe_grid()
        ' Runs again after the load so the filter and totals use the real rows and the dates
        ' Limite_Fechas set.
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = Cursors.Default


        System.Windows.Forms.Cursor.Current = Cursors.Default
        Dim objResizeForm As New claseResizeForm         'Objeto redimensionamiento
        objResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdVenta
        objResizeForm.ResizeGrid()
        Me.CenterToScreen()

        Dim objLogoSierra As New claseLogoSierra
        objLogoSierra.clase_ExhibeLogo()

        ' A missing logo or icon is ignored so the form still opens.
        Try
            PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch excp As Exception

        End Try

        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch excp As Exception

        End Try

    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Selects the whole row. CurrentRowIndex is -1 when the grid has no rows.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Not Renglon_Actual(grdVenta) = -1 Then grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' Rebinds the grid each time because Exhibe_grid replaces the davVenta object.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub
    Private Sub Ejecuta_Proceso()
        ' SelectedIndex is an Integer here, so each Case string is converted before it is
        ' compared; index 3 still sets "O", but that type code is dropped from the filter below.
        intTip = cmbTipo.SelectedIndex          '0= Alimentos, 1=Bebidas, 2=Otros, 3=Todo
        'Seleccionar del combo
        Select Case intTip
            Case "0"
                strTip = "A"            'alimentos
            Case "1"
                strTip = "B"            'bebidas
            Case "2"
                strTip = "O"            'otros
            Case Else
                strTip = "O"
        End Select
        strFilTipo = "(" & "atiTip" & " = " & PreparaStr(strTip) & ")"
        ' The yyyyMMdd forms are stored but not used here; the grid filter compares atiFec against
        ' the pickers' short-date text in the current culture's format.
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(" & "atiFec" & " >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND " & _
                              "atiFec" & " <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' Example: index 1 with both pickers on the same day gives "(atiTip = 'B') AND (atiFec >=
        ' 'd' AND atiFec <= 'd')", where d is that day's short-date text; index 3 keeps only the
        ' date part.
        If cmbTipo.SelectedIndex.ToString = "3" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilTipo & " AND " & _
                        strFilFecha
        End If
        ' On an empty table no filter is applied, and modStrFiltro keeps its earlier value.
        If Not datVenta.Rows.Count = 0 Then     'tiene datos
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' The report gets the first ten characters of each picker's displayed text.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)

    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' intJ is the number of rows left in the filtered view, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If Not datVenta.Rows.Count = 0 Then     'tiene datos
            ' When no row matches, SUM returns DBNull, the assignment to Decimal throws, and the
            ' catch leaves that total and every later one at zero.
            Try
                decTot(1) = datVenta.Compute("SUM(atiVen)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(atiIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(atiTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(atiPlu)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(atiPrp)", strFiltro)
            Catch excp As Exception
            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        ' Average per PLU is gross over count, e.g. 1,500.00 / 300 = 5.00; with a zero count the
        ' label stays blank, since Inicializa_Totales cleared it.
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
            ' Reads the whole view with no WHERE clause; all narrowing happens later in the
            ' DataView.
            strVenta = "SELECT * FROM vwVtaTipTot"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                ' The grid binding is set here so the rows show even when Procesa_grid is not
                ' called afterward.
                grdVenta.DataSource = davVenta
            End If
        Catch excp As Exception
            MessageBox.Show(excp.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_grid2()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            ' Unlike the grid, this query is bounded on the server, using yyyyMMdd strings passed
            ' as VarChar parameters.
            strFilFecha = "(" & "aFec" & " >= @Fecha1 AND " & _
                                  "aFec" & " <= @Fecha2)"
            strVenta2 = "SELECT * FROM vwClaTot WHERE " & strFilFecha
            dapVenta2.SelectCommand = New SqlClient.SqlCommand(strVenta2, cnnBDANV)
            dapVenta2.SelectCommand.Parameters.Add("@Fecha1", SqlDbType.VarChar).Value = strFecha1
            dapVenta2.SelectCommand.Parameters.Add("@Fecha2", SqlDbType.VarChar).Value = strFecha2
            dasVenta2 = New DataSet
            dapVenta2.Fill(dasVenta2, "tblVenta2")
            datVenta2 = dasVenta2.Tables("tblVenta2")
            If Not dasVenta2 Is Nothing Then
                davVenta2 = New DataView
                davVenta2 = dasVenta2.Tables("tblVenta2").DefaultView
            End If
        Catch excp As Exception
            MessageBox.Show(excp.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta2.Dispose()
            dasVenta2.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_campos()
        ' Index 3 means all types, so Ejecuta_Proceso filters by date only.
        cmbTipo.SelectedIndex = 3   'Todos los tipos
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            ' On an empty table MIN and MAX return DBNull; converting that to Date throws, and the
            ' inner catches fall back to today.
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch excp As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch excp As Exception
                datFecha2 = Today
            End Try
            ' Both pickers share the same bounds, so neither can leave the range of stored sale
            ' dates.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Setting Text moves each picker to the earliest and latest date, which fires
            ' ValueChanged and reruns Procesa_grid.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch excp As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub
    Private Sub Inicializa_tot()
        ' Starts at 1 because slot 0 of decTot is unused.
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the unquoted word NULL, not an empty quoted string.
        If strValor.Trim = "" Then                          'Manda NULL Si no hay valor
            PreparaStr = "NULL"
            Exit Function
        End If
        ' Example: O'Neil becomes 'O''Neil', so the apostrophe stays part of the literal instead
        ' of ending it.
        strValor = Replace(strValor, "'", "''")           'Duplica apostrofes internos( ' ) para reconocer apostrofe en el string
        PreparaStr = "'" & strValor.Trim & "'"            'Encierra entre apostrofes
    End Function

    Private Sub cmbTipVta_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipVta.SelectedIndexChanged
        ' This combo only chooses which report Print produces; it does not change the grid.
        Select Case cmbTipVta.SelectedIndex
            Case 0
                ImprimirToolStripButton1.ToolTipText = "Imprimir tipo (Alimentos, bebidas, otros)"
            Case 1
                ImprimirToolStripButton1.ToolTipText = "Imprimir tipo de venta (Comedor, p/llevar, etc)"
        End Select
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Refilters the table already in memory with all types and the full date range; it does
        ' not query the view again.
        Inicializar_campos()
        cmbTipVta.SelectedIndex = 0
        Limite_Fechas()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Select Case cmbTipVta.SelectedIndex
            Case 0
                Try
                    'REPORTES
                    mTipRep = 0             'Corresponde al tipo de detalle(arts, reps, plus, clave)
                    modRep = 5              'ventas por tipo (Alimentos, bebidas, otros)

                    ''------------------------------------
                    modDataView = davVenta          'va cargado desde grid
                    ''------------------------------------

                    Dim fm As New frmAnv_ImpReportes 'Window
                    fm.ShowDialog()
                    fm.Dispose()
                    ' Set just before Registra_seguridad, which takes no arguments, to describe
                    ' the action being logged.
                    strTipo = "R"   '(R=Reportes, A=Archivos, T=Tablas)
                    strActividad = "Reporte: Ventas por clasificación"
                    Registra_seguridad()
                Catch excp As Exception
                    MessageBox.Show(excp.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try

            Case 1
                Try
                    mTipRep = 1             'Corresponde al detalle(arts, reps, plus, clave)
                    modRep = 5              'ventas por tipo 

                    '*** Preparar lo que se va a enviar al exporte
                    Exhibe_grid2()

                    ''------------------------------------
                    modDataView = davVenta2          'va cargado desde grid
                    ''------------------------------------

                    Dim fm As New frmAnv_ImpReportes 'Window
                    fm.ShowDialog()
                    fm.Dispose()
                    strTipo = "R"   '(R=Reportes, A=Archivos, T=Tablas)
                    strActividad = "Reporte: Ventas por tipo de venta"
                    Registra_seguridad()
                Catch excp As Exception
                    MessageBox.Show(excp.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

                End Try
                ' After this report the type combo goes back to all types, and the grid is
                ' reloaded from the database and refiltered for the current dates; option 0 leaves
                ' the grid as it was.
                Inicializar_campos()
                Exhibe_grid()
                Procesa_grid()

        End Select
    End Sub
End Class
