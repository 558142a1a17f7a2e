Imports System.Data.SqlClient

Public Class frmAnv_VentasHoraLoc
    Inherits System.Windows.Forms.Form

    'Declaraciones
    Dim cnnBDANV As New SqlConnection            'Conexión 
    Dim cnnBDAnvMro As New SqlConnection         'Conexión 
    Dim cnnBDAnvFac As New SqlConnection         'Conexión 
    Dim frmConsulta As New frmAnv_ConsultaMeseros

    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable

    Dim cmdDatos As New SqlCommand               'Comando 
    Dim darDatos As SqlDataReader                'Reader 
    Dim strMro As String

    Dim strNomLar As String                      'Nombre largo
    Dim strNomCor As String                      'Nombre corto
    Dim strHor As String

    Dim cnnBDAnvFec As New SqlConnection         'Conexión 
    Dim cmdAnv As SqlCommand                     'Comando 
    Dim strAnv As String                         'String de la tabla Anverso 
    Dim datFecha1 As Date                        'Fecha mínima de venta
    Dim datFecha2 As Date                        'Fecha máxima de venta

    Dim strFiltro As String                      'String para el filtro
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1              'Renglon 
    Dim intCol As Integer = -1                   'Número de columna
    Dim intColAnt As Integer = -1
    Dim strColSort As String                     'Columna de ordenamiento
    ''' <summary>
    ''' Indexes 1 to 8 are used, and index 0 is never filled. intMax must match the upper bound.
    ''' </summary>
    Dim decTot(8) As Decimal
    Dim intMax As Integer = 8

    Dim intLinea As Integer                  'Linea del archivo PLUtoCSV a manejar
    Dim strFilFecha As String                'Filtro de la fecha
    Dim strFilLoc As String                  'Filtro de la localización
    Dim strFilTipo As String                 'Filtro del tipo
    Dim strFilPlu As String                  'Filtro del número del plu que se va a buscar
    Dim strFilMro As String                  'Filtro del mesero
    Dim strFilHor As String                  'Filtro de la hora
    Dim strImpIni As String                  'Importe inicial
    Dim strImpFin As String                  'Importe final
    Dim strFacIni As String                  'Factura inicial
    Dim strFacFin As String                  'Factura final
    Dim strLoc As String                     'Localización
    Dim strLineaAsc As String                'Linea del archivo ascii
    Dim strPlux As String                    'Plu del archivo ascii
    Dim strNomPlu As String                  'Nombre del plu, contenido en el archivo PLUtoCSV
    Dim strNumPlu As String                  'Número del plu, para buscar en el archivo PLUtoCSV

    Dim strNomMro As String                  'Nombre del mesero
    Dim strNumMro As String                  'Numero del mesero
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' The first two characters of the current directory are its drive, for example "C:" gives
    ''' "C:\TrfAnv".
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmAnv_VentasHora_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim objLogo As claseLogoSierra

        'Variables
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        strLoc = ""
        cmbLoc.SelectedIndex = 0

        ' Inicializar_campos sets the combos and date limits before Exhibe_grid has loaded data.
        ' The change events it raises then run Procesa_grid on an empty table, where the filter
        ' and sums are skipped.
        Inicializar_campos()
        Exhibe_grid()                                     'Exhibe el grid 
        ' Runs once more now that the data is loaded, so the filter and totals reflect the initial
        ' date range.
        Procesa_grid()
        Cursor.Current = Cursors.Default

        Cursor.Current = Cursors.Default

        Dim objFormResize As New claseResizeForm
        objFormResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        objFormResize.ResizeGrid()
        Me.CenterToScreen()

        'Llena el logo
        objLogo = New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) = -1 Then                   'Si no hay un renglon seleccionado 
            Exit Sub
        End If
        ' Selects the whole row, because the cells are read-only and take no active cell.
        grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub cmbHora_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHora.SelectedIndexChanged
        ' The hour filter reads cmbHora.Text directly in Ejecuta_Proceso.
        strHor = cmbHora.Text.ToString                   'Asigna la hora seleccionada
        Procesa_grid()
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        Me.grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()

        Select Case cmbLoc.SelectedIndex
            ' Index 0 to 9 lines up with the items "0" to "9", so its own text is the location
            ' code. Indexes 10 to 15 hold the letters A to F, so they are mapped here. The Integer
            ' index is compared with String case values through Option Strict Off conversion.
            Case "10"
                strLoc = "A"
            Case "11"
                strLoc = "B"
            Case "12"
                strLoc = "C"
            Case "13"
                strLoc = "D"
            Case "14"
                strLoc = "E"
            Case "15"
                strLoc = "F"
            Case Else
                strLoc = cmbLoc.SelectedIndex.ToString
        End Select
        'Filtro de Localización
        strFilLoc = "(aLoc = " & PreparaStr(strLoc) & ")"
        'Filtro de Hora
        strFilHor = "(aHor = " & PreparaStr(cmbHora.Text) & ")"

        'Fechas en formato año, mes, día
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        'Filtro por las fechas
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        ' Index 0 is the "0" item, which the tooltip gives as all locations, so no location filter
        ' is added.
        Select Case cmbLoc.SelectedIndex.ToString
            Case "0"
                strFiltro = strFilFecha
            Case Else
                strFiltro = strFilLoc & " AND " & strFilFecha
        End Select

        ' Item 0 of cmbHora is the blank entry, meaning any hour. Because of this check,
        ' PreparaStr never turns the blank hour into a NULL comparison.
        If Me.cmbHora.SelectedIndex <> 0 Then
            strFiltro = strFilHor & " AND " & strFiltro
        End If

        ' Before Exhibe_grid loads data, the table is empty and the filter is not applied. The
        ' previous modStrFiltro is then kept for printing.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro                             'Asigna la variable global para impresiones 
        End If

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' The first ten characters of each picker's text are kept for the printed report header.
        modFec1 = Mid(Me.dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(Me.dtpFechaFin.Text, 1, 10)

    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()  'Inicializa arreglo de totales

        ' Number of rows left in the filtered view, shown under "Regs".
        intJ = CInt(Val(davVenta.Count.ToString))
        If datVenta.Rows.Count <> 0 Then
            Try
                ' The same filter string as the view is used, so the labels add up the rows shown
                ' in the grid. When no row matches, SUM gives DBNull and CDec throws. The catch
                ' then leaves the totals at zero.
                decTot(1) = CDec(datVenta.Compute("SUM(aImp)", strFiltro))
                decTot(2) = CDec(datVenta.Compute("SUM(aIva)", strFiltro))
                decTot(3) = CDec(datVenta.Compute("SUM(aTot)", strFiltro))
                decTot(4) = CDec(datVenta.Compute("SUM(aUni)", strFiltro))
                decTot(5) = CDec(datVenta.Compute("SUM(aPrp)", strFiltro))
                decTot(6) = CDec(datVenta.Compute("SUM(aCta)", strFiltro))
                decTot(7) = CDec(datVenta.Compute("SUM(aNot)", strFiltro))
                decTot(8) = CDec(datVenta.Compute("SUM(aPer)", strFiltro))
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

        ' Average per plu is the total with iva divided by the units, for example 1,150.00 / 46 =
        ' 25.00. With zero units the label stays blank, as Inicializa_Totales left it.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If

        lblCta.Text = Format(decTot(6), "##0").ToString
        lblNot.Text = Format(decTot(7), "##0").ToString
        lblCli.Text = Format(decTot(8), "##0").ToString
    End Sub

    Private Sub Inicializa_Totales()
        'Inicializa los totales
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
            cnnBDANV.ConnectionString = modstrcnnBDANV              'Asigna la cadena de conexión a la base
            cnnBDANV.Open()                                  'Abre la conexión
            ' Each row's aPrp divides by units + .0001, so a row with zero units does not fail
            ' with a division error. Instead it shows about the total times 10,000. With one unit
            ' and 115.00, it gives 114.99.
            strVenta = "SELECT AnvVtaHorLoc_Fecha AS aFec, AnvVtaHorLoc_Hora AS aHor, AnvVtaHorLoc_Importe AS aImp, " & _
                "AnvVtaHorLoc_Iva AS aIva, " & _
                    "AnvVtaHorLoc_Importe + AnvVtaHorLoc_Iva AS aTot, " & _
                    "AnvVtaHorLoc_Unidades AS aUni, AnvVtaHorLoc_Cuentas AS aCta, " & _
                    "AnvVtaHorLoc_Notas AS aNot, AnvVtaHorLoc_Personas AS aPer, (AnvVtaHorLoc_Importe + " & _
                    "AnvVtaHorLoc_Iva) / (AnvVtaHorLoc_Unidades + .0001) AS aPrp, " & _
                    "AnvVtaHorLoc_Loc AS aLoc FROM AnvVtaHorLoc"

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            ' The table name must stay "tblVenta" to match DataGridTableStyle1.MappingName.
            ' Otherwise the column formats and headers are not applied.
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then                   'Si se encontró la consulta 
                davVenta = New DataView                       'Inicializando la vista 
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta                'Asigna el data view al grid
            End If
        Catch ex As Exception                                'Atrapa errores 
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()                            'Libera recursos
            cnnBDANV.Close()                              'Cierra la conexión 
            cnnBDANV.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_campos()
        'Inicializa campos

        cmbLoc.SelectedIndex = 0
        cmbHora.SelectedIndex = 0

        Limite_Fechas()

    End Sub

    Private Sub Limite_Fechas()

        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV            'Conexión a la base
            cnnBDAnvFec.Open()                                'Abre la conexión
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"     'Obtiene mínima fecha
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)              'Inicializando el comando 
            Try
                ' On an empty AnvVtaTot, MIN returns DBNull and CDate throws. Both limits then
                ' fall back to today.
                datFecha1 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"     'Obtiene máxima fecha
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)              'Inicializando el comando 
            Try
                datFecha2 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha2 = Today
            End Try
            ' MinDate is set before MaxDate. Setting the limits or Text can raise ValueChanged,
            ' which calls Procesa_grid again.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Starts with the whole range of sales dates selected.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception                                 'Atrapa errores 
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Sub Inicializa_tot()
        'Inicializa arreglo de totales

        For intI = 1 To intMax
            decTot(intI) = 0
        Next

    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        'Prepara el valor a ser evaluado en el filtro 

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")  'Agrega el escape para apostrofe
            Return "'" + strValor.Trim + "'"
        End If

    End Function

    Private Sub Asignar_nombreCompleto()
        'Asigna el nombre completo del articulo que está en el plu

        strNomPlu = ""                               'Inicializa el nombre del plu a vacío
        Try
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)             'Abre archivo PLUtoCSV

            Do While Not EOF(5)                      'Recorre el archivo hasta el  final
                strLineaAsc = LineInput(5)             'Lee la linea del archivo
                strPlux = Mid(strLineaAsc, 1, 5)       'Obtiene el plu de la linea ascii
                If strPlux = strNumPlu Then            'Si se encontró el plu 
                    If Mid(strLineaAsc, 20, 24).Trim <> "" Then 'Si el nombre completo no está en blanco 
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim 'Si se ha encontrado el plu asigna el nombre completo
                        Dim Res(0) As Integer
                        Res(0) = 5
                        FileClose(Res)
                        Exit Sub
                    End If
                End If
                intLinea = intLinea + 1
            Loop
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Dim Res(0) As Integer
            Res(0) = 5
            FileClose(Res)
        End Try

    End Sub


    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        Procesa_grid()
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Resetting the combos and dates raises their change events. This restores all locations,
        ' all hours and the full date range before the final refresh.
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            modRep = 26
            If cmbLoc.SelectedIndex = 0 Then
                ' An empty mLoc means no location line on the report when all locations are shown.
                mLoc = ""
            Else
                mLoc = "Localización: " & cmbLoc.SelectedItem
            End If
            ' The report receives the view with its current RowFilter, so it prints the same rows
            ' as the grid.
            modDataView = davVenta
            Dim strForma As New frmAnv_ImpReportes 'Declara la forma 
            strForma.ShowDialog()                       'Exhibe la forma 
            strForma.Dispose()
            strTipo = "R" 'Reportes
            strActividad = "Reporte: Ventas por hora"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class
