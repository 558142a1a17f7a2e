Public Class frmAnv_FecCat
    Inherits System.Windows.Forms.Form
    Dim cnnBDANV As New SqlClient.SqlConnection
    Private frmConsulta As New RalsaLor.frmAnv_ConsultarCat
    'VENTA
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet                                                     'dataset para lea tabla
    Private strVenta As String                                                          'Instrucción SQL
    Private davVenta As New DataView                                                    'Dataview para lectura de datos
    Private datVenta As New DataTable

    Private cnnBDAnvFec As New SqlClient.SqlConnection
    Private cmdAnv As SqlClient.SqlCommand                                              'objeto comando
    Private strAnv As String                                                            'instruccion SQL
    Private datFecha1 As Date    'Fecha minima de la tabla de ventas
    Private datFecha2 As Date    'Fecha maxima de la tabla

    Private strFiltro As String                                                         'para filtrar el dataview
    Private intI As Integer
    Private intJ As Integer
    Private decTot(8) As Decimal                                                        'Acumulador de totales (1 a 8)
    Private intMax As Integer = 8
    Private bolFecha As Boolean = False

    Private Sub frmAnv_FecCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()

        Dim resize As New claseResizeForm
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
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then                                          'determina el renglon de la celda del grid
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        'El resumen se suma por periodo: otro rango se vuelve a leer (no durante la carga)
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        Exhibe_grid()
        Procesa_grid()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()                                                      'Determina el filtro
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()

        If txtPlu.Text <> "" Then                                                       'filtro por categoría
            strFiltro = "(aPlu LIKE " + PreparaStr(EscapaLike(txtPlu.Text) + "*") + ")"
            If datVenta.Rows.Count <> 0 Then davVenta.RowFilter = strFiltro             'verifica si se asignó un valor al filtro
        Else
            strFiltro = ""
        End If

        Inicializa_Totales()                                                    'pone en blanco los total
        Calcula_totales()                                                       'Determina los totales
        Exhibe_Totales()

        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)

    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then                                        'determina si hay registros en el dataview
            Try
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
        lblDias.Text = Format(intJ, "###0").ToString                            'Renglones
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString                'venta neta
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString                    'Ventas iva
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString               'venta con iva
        lblPlus.Text = Format(decTot(4), "##0").ToString                        'plus vendidos
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString   'promedio por plu
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString                'importe cancelado
        lblCancPlus.Text = Format(decTot(7), "##0").ToString                    'plus cancelados
        lblCancRegs.Text = Format(decTot(8), "##0").ToString                    'cancelaciones por registro de pago
        'Con una sola categoría a la vista se muestra su nombre
        If davVenta.Count = 1 AndAlso txtPlu.Text <> "" Then lblDescripcion.Text = davVenta(0)("aNol").ToString.Trim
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

    Private Sub Exhibe_grid()                  'presenta datos general dos fechas
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV                                  'carga configuración de carpetas
            cnnBDANV.Open()

            'Venta por categoría entre las dos fechas, con las columnas de sp_AnvFecSup
            strVenta = "SELECT AnvVtaPlu_Cat AS aPlu, MIN(AnvVtaPlu_NomCat) AS aNol, SUM(AnvVtaPlu_VtaImporte) AS aImp, SUM(AnvVtaPlu_Iva) AS aIva, " & _
                       "SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot, SUM(AnvVtaPlu_VtaUnidades) AS aCan, " & _
                       "AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) / (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp, SUM(AnvVtaPlu_CancImporte) AS aCai, " & _
                       "SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar FROM AnvVtaPlu " & _
                       "WHERE AnvVtaPlu_Fecha >= @FechaIni AND AnvVtaPlu_Fecha <= @FechaFin GROUP BY AnvVtaPlu_Cat ORDER BY AnvVtaPlu_Cat"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dapVenta.SelectCommand.Parameters.Add("@FechaIni", SqlDbType.DateTime).Value = dtpFechaIni.Value.Date
            dapVenta.SelectCommand.Parameters.Add("@FechaFin", SqlDbType.DateTime).Value = dtpFechaFin.Value.Date
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")                                         'Crea la tabla de ventas en memoria
            datVenta = dasVenta.Tables("tblVenta")
            Verifica_ImporteCero()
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
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"                       'Busca la fecha mas pequeña de la tabla de ventas
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"                       'Busca la fecha mas grande de la tabla de ventas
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
            dtpFechaIni.Text = datFecha1.ToShortDateString                              'presenta la fecha 1 como limite inferior
            dtpFechaFin.Text = datFecha2.ToShortDateString                              'fecha rango superior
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

    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")                               'poner comillas al string
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub Verifica_ImporteCero()
        'Usuario sin acceso a importes: sólo ve unidades
        If mPre = 1 Then
            For Each dr As DataRow In datVenta.Rows
                dr("aImp") = 0
                dr("aIva") = 0
                dr("aCai") = 0
                dr("aTot") = 0
                dr("aPrp") = 0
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
        Imprime(34, "Reporte: Ventas por categoría resúmen")
    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Imprime(35, "Reporte: Gráfica de ventas por categoría resúmen - Barras")
    End Sub

    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        Imprime(36, "Reporte: Gráfica de ventas por categoría resúmen - Pastel")
    End Sub

    Private Sub Imprime(ByVal intRep As Integer, ByVal strAct As String)
        Try
            modRep = intRep                                                                 'reporte
            modDataView = davVenta
            Dim frmimpresion As New frmAnv_ImpReportes
            frmimpresion.ShowDialog()                                                       'formulario con los reportes
            frmimpresion.Dispose()
            strTipo = "R"     'Reportes
            strActividad = strAct
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
