' Shows sales per employee for a date range, with totals, in a grid and labels. On load the form
' sets the date pickers to the bounds of the sales table, loads the whole sales view once, then
' filters it in memory. Each change to the employee code or either date runs Procesa_grid, which
' rebuilds the row filter, recomputes the totals and rebinds the grid. The filter, the dates and
' the view are left in module variables so the print form can rebuild the same report.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Public Class frmAnv_Mesero

#Region " SQL y VARIABLES "

    'configuracion TABLA VENTAS
    Dim cnnBDANV As New SqlConnection
    'configuracion TABLA CATALOGO DE EMPLEADOS
    Dim cnnBDAnvMro As New SqlConnection
    Dim cnnBDAnvFac As New SqlConnection
    Dim frmConsulta As New frmAnv_ConsultaMeseros
    'configuracion TABLA 1
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable
    'DATOS VARIOS SQL
    Dim cmdDatos As New SqlCommand()
    Dim darDatos As SqlDataReader
    Dim strMro As String
    Dim strNomLar As String
    Dim strNomCor As String
    Dim cnnBDAnvFec As New SqlConnection
    Dim cmdAnv As SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date

    'DECLARACIÓN DE VARIABLES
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
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strLineaAsc As String
    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNumPlu As String
    Dim strNomMro As String
    Dim strNumMro As String
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive letter and colon, so a current directory of
    ''' C:\App\Bin gives C:\TrfAnv.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmAnv_Mesero_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim frmLogoSierra As claseLogoSierra
        Dim frmClaseResizeForm As claseResizeForm
        'Cargar logotipo
        Try
            PicLogo.Image = Image.FromFile(modPathImag & "\sierra1x.png")
        Catch ex As Exception
        End Try
        'configurando filtros y sort
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""


        ' Date limits come first, so the pickers' ValueChanged events fire while datVenta is still
        ' empty and the filter is skipped. Exhibe_grid then loads the rows, and Procesa_grid
        ' applies the filter to them.
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        Cursor.Current = Cursors.Default

        'COLOCANDO TAMAÑO INICIAL DE LA FORMA PARA MANDARLA A LA FORMA DE RESIZE
        frmClaseResizeForm = New claseResizeForm
        frmClaseResizeForm.ResizeForm(Me, mWidht, mHeight)  'Para que mida el tamaño de la Form principal
        mGrd = grdVenta  'mandar solo grid para saber que columnas mas anchas ajustar
        frmClaseResizeForm.ResizeGrid()
        Me.CenterToScreen()

        'LOGOTIPO E ICONO QUE APARECERAN EN LA FORM
        frmLogoSierra = New claseLogoSierra
        frmLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = frmLogoSierra.clase_picLogo1c
        Catch ex2 As Exception
        End Try
        Try
            Me.Icon = frmLogoSierra.clase_icon
        Catch ex3 As Exception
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
        ' Pads the code to five characters, so "12" becomes "12   ". The lookup below trims it
        ' again, so the padding does not reach the query.
        strNumMro = txtMro.Text.Trim & StrDup(5 - Len(txtMro.Text), " ")
        Asignar_nombreCompletoMro()
        Procesa_grid()
        ' Set after Procesa_grid because Inicializa_Totales clears lblDescripcion on every
        ' recalculation.
        lblDescripcion.Text = strNomMro

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The query dialog returns its choice through modClave and modNoc. An empty modClave means
        ' no employee was chosen.
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtMro.Focus()
        Else
            ' Assigning the text raises TextChanged, which requeries and refilters. The line after
            ' that overwrites the label with the name the dialog returned.
            txtMro.Text = modClave
            lblDescripcion.Text = modNoc

        End If
    End Sub


    Private Sub Asignar_nombreCompletoMro()
        strNomMro = ""
        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            strMro = "SELECT * FROM vwMros WHERE aMro = @aMro"
            cmdDatos = New SqlCommand(strMro, cnnBDAnvMro)
            If strNumMro.Trim = "" Then
                ' An empty code is sent as NULL. In SQL, aMro = NULL matches no row, so the name
                ' stays empty.
                cmdDatos.Parameters.AddWithValue("@aMro", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@aMro", strNumMro.Trim)
            End If
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows AndAlso darDatos.Read Then
                ' Column 1 holds the preferred name. When it is empty, column 2 is used instead.
                strNomMro = darDatos.GetString(1)  'asignar nombre si cumple condiciones
                If Len(strNomMro) = 0 Then
                    strNomMro = darDatos.GetString(2)  'asignar nombre si cumple condiciones
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If Not darDatos Is Nothing Then
                darDatos.Close()
            End If
            cnnBDAnvMro.Close()
            cnnBDAnvMro.Dispose()
        End Try
    End Sub


    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta  'Llenando datagrid con la venta
    End Sub


    Private Sub Ejecuta_Proceso()
        'DEFINICIÓN FECHAS
        strFilMro = "(aMro LIKE " & PreparaStr(EscapaLike(txtMro.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Compares aFec with the pickers' short-date text, in the current culture's format. It is
        ' not the yyyyMMdd strings built above.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        'APLICACIÓN DE FILTROS
        strFiltro = strFilFecha   'filtro de fechas
        ' With no employee code, only the date range filters the rows.
        If txtMro.Text = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilMro & " AND " & strFilFecha
        End If

        'PREPARANDO EL DATAVIEW PARA MOSTRAR EL GRID
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            'se pasa el valor a la variable pública para que se mande a la forma de impresión
            modStrFiltro = strFiltro
        End If
        'CALCULO DE TOTALES GENERALES 
        Inicializa_Totales() 'Inicializando efecto visual de totales
        Calcula_totales()
        Exhibe_Totales()

        'TOMANDO FECHAS PARA IMPRESION DE REPORTES
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)

    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' intJ is the number of rows visible through the filtered view. It is shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' Compute uses the same filter as the view, so the sums match the rows in the
                ' grid. If no row matches, a sum comes back as DBNull and the assignment throws.
                ' The catch then leaves that total and every later one at the zero set by
                ' Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aUni)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aPpl)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aCta)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aNot)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(aPer)", strFiltro)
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
        ' Average per unit is gross total divided by units. For example, 1,500.00 over 60 units
        ' gives 25.00. When units are zero, lblPplu stays blank from Inicializa_Totales.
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
        lblDescripcion.Text = ""
    End Sub

    ''' <summary>
    ''' The full view is read once. Every later date or employee change filters these rows in memory
    ''' without going back to the server.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            'ESTABLECIENDO LA CONEXION CON LA BASE DE DATOS
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strVenta = "SELECT * FROM vwAnvVtaMro"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                'ENVIANDO DEFAULT VIEW AL DATAGRID
                davVenta = New DataView
                ' The grid is bound to the table's DefaultView. That is the same view whose
                ' RowFilter Ejecuta_Proceso changes later.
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
        lblDescripcion.Text = ""
        Limite_Fechas()
    End Sub


    ''' <summary>
    ''' Limits both pickers to the oldest and newest dates in AnvVtaTot and selects the whole range.
    ''' When a query fails or the table is empty, CDate fails and that bound falls back to today.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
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
            ' Setting Text fires ValueChanged on each picker, and each event calls Procesa_grid
            ' again.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub


    Private Sub Inicializa_tot()
        ' Index 0 is never set or read. Totals occupy positions 1 through intMax.
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub


    ''' <summary>
    ''' An empty value becomes the unquoted word NULL. Any other value has its single quotes
    ''' doubled, is trimmed and is wrapped in quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Scans a fixed-width text file. Columns 1 to 5 hold the PLU number, and 24 characters from
    ''' column 20 hold its name. The first line whose number equals strNumPlu and whose name is not
    ''' blank sets strNomPlu.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        Try
            ' File number 5 is used for the whole scan. The Finally block closes it whether or not
            ' a match was found.
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            Do While Not EOF(5)
                strLineaAsc = LineInput(5)
                strPlux = Mid(strLineaAsc, 1, 5)
                If strPlux = strNumPlu AndAlso Mid(strLineaAsc, 20, 24).Trim <> "" Then
                    strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                    FileClose(5)
                    Exit Sub
                End If
                intLinea = intLinea + 1
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Clears the employee code and resets both pickers to the full date range. Procesa_grid
        ' then shows every row again.
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' The print form takes the report number and the filtered view from module variables,
            ' so both must be set before ShowDialog.
            modRep = 18
            modDataView = davVenta
            Dim printForm As frmAnv_ImpReportes
            printForm = New frmAnv_ImpReportes()
            printForm.ShowDialog()
            printForm.Dispose()

            'LLAMADA A LA CLASE DE SEGURIDAD Y JUSTIFICACION 
            strTipo = "R"
            strActividad = "Reporte: Ventas por empleado"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
