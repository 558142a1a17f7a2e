' Shows waiters' sales, cancellations and tips for a date range, and prints reports from them.
' Exhibe_grid reads the whole vwAnvVtaMro view once into datVenta. After that, each change to the
' waiter box or either date picker runs Procesa_grid, which sets a RowFilter on davVenta and
' recomputes the totals labels from the same filter string. Printing either sends davVenta as
' report 19, or builds report 96 from vwVod, filling in names from the PLU and employee catalogs.
' The report number, filter, dates and data view reach the report forms through module-level
' variables.
Imports System.IO
Imports System.Data.SqlClient
Public Class frmAnv_MeseroCancPro

    Public Sub New()
        MyBase.New()
        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The same connection object is reused by Exhibe_grid, Carga_Cancelaciones, Carga_Emp and
    ''' Carga_CatPlus. Each of them sets the connection string again before opening it and closes it
    ''' in Finally.
    ''' </summary>
    Private cnnBDANV As New SqlClient.SqlConnection 'Conexión a la base de ventas por PLU del PC
    Private cnnBDAnvMro As New SqlClient.SqlConnection 'Conexión a la base de descripción de meseros del PC
    Private cnnBDAnvFac As New SqlClient.SqlConnection 'Conexión a la base de datos de facturas del PC
    Private frmConsulta As New frmAnv_ConsultaMeseros
    'Datasets para exhibir en el grid
    Private dapVenta As New SqlClient.SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable
    'Datasets para reportes
    Private dapPlu As New SqlClient.SqlDataAdapter
    Private dasPlu As New DataSet
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private datPlu As New DataTable
    Private dapVod As New SqlClient.SqlDataAdapter
    Private dasVod As New DataSet
    Private cmdVod As New SqlCommand
    Private strVod As String
    Private davVod As New DataView
    Private datVod As New DataTable
    Private dapCatPlu As New SqlClient.SqlDataAdapter
    Private dasCatPlu As New DataSet
    Private cmdCatPlu As New SqlCommand
    Private strCatPlu As String
    Private davCatPlu As New DataView
    Private datCatPlu As New DataTable
    Private dapEmp As New SqlClient.SqlDataAdapter
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private cmdDatos As New SqlCommand
    Private darDatos As SqlDataReader
    Private strMro As String
    Private strNomLar, strNomCor As String
    Private cnnBDAnvFec As New SqlClient.SqlConnection 'Conexión a la base de fechas  del pc
    Private cmdAnv As SqlCommand
    Private strAnv As String
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private strFiltro As String
    Private intI, intJ As Integer
    ''' <summary>
    ''' intRenglon, intCol, intColAnt and strColSort are declared here, but no code in this class
    ''' reads them.
    ''' </summary>
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1 'Columna del DataGrid en la que se dio el clic
    Private intColAnt As Integer = -1 'Columna actual en el DataGrid
    Private strColSort As String 'String del ordenamiento
    ''' <summary>
    ''' Declared as (10), so VB gives indices 0 to 10. Only 1 to intMax are used: Inicializa_tot,
    ''' Calcula_totales and Exhibe_Totales each address exactly those ten slots.
    ''' </summary>
    Private decTot(10) As Decimal 'Arreglo de totales
    Private intMax As Integer = 10 'Número de totales
    Private intLinea As Integer
    Private intMaxP As Integer
    'Variables para impresión
    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strFilPlu As String
    Private strFilMro As String
    Private strImpIni As String
    Private strImpFin As String
    Private strFacIni As String
    Private strFacFin As String
    Private strLoc As String
    Private strFecha1 As String
    Private strFecha2 As String
    Private strLineaAsc, strPlux, strNomPlu, strNumPlu As String
    Private strNomMro, strNumMro As String
    Private strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Takes the drive of the current directory. For example, a current directory of C:\Apps\Anv
    ''' gives "C:" and a path of C:\TrfAnv.
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir, 1, 2) & "\" & "TrfAnv"
    Private strFechag As String

    Private Sub frmAnv_MeseroCancPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clears the shared filter, sort and invoice values before anything else runs, so they
        ' start empty for this form.
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' The order matters. Inicializar_campos sets the picker limits, and those changes can
        ' already fire Procesa_grid while datVenta is still empty. Ejecuta_Proceso skips the
        ' RowFilter in that case. Exhibe_grid then loads the rows, and the explicit Procesa_grid
        ' applies the first real filter and totals.
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        Cursor.Current = Cursors.Default
        Dim oLogo As claseLogoSierra
        Dim oResize As New claseResizeForm
        oResize.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is set to this grid just before ResizeGrid, which takes no argument.
        mGrd = Me.grdVenta
        oResize.ResizeGrid()
        Me.CenterToScreen()
        'Asigno logo y forma
        oLogo = New claseLogoSierra
        oLogo.clase_ExhibeLogo()
        ' If the logo or icon cannot be read, the empty Catch blocks leave the form's default
        ' picture and icon in place.
        Try
            Me.PicLogo.Image = oLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = oLogo.clase_icon
        Catch ex As Exception
        End Try
        Me.txtMro.Focus()
    End Sub
    Private Sub grdventa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' -1 means the grid has no current row.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(Me.grdVenta) <> -1 Then
            ' Selects the whole current row. Both single and double clicks come here.
            Me.grdVenta.Select(Me.grdVenta.CurrentRowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Loads vwVod for the chosen dates into davVod for the manager report. The dates are written
    ''' as eight-digit yyyyMMdd text, so comparing them as strings in SQL matches their order in
    ''' time. The rows are ordered by aGer first, so each manager's rows come out together.
    ''' </summary>
    Private Sub Carga_Cancelaciones()
        Try
            strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
            strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(aFec >= " & PreparaStr(strFecha1) & _
                       " AND " & "aFec <= " & PreparaStr(strFecha2) & ")"
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strVod = "SELECT * FROM vwVod WHERE " & strFilFecha & " ORDER BY aGer, aFec, aHor, aMea"
            dapVod.SelectCommand = New SqlClient.SqlCommand(strVod, cnnBDANV)
            dasVod = New DataSet
            dapVod.Fill(dasVod, "tabVod")
            datVod = dasVod.Tables("tabVod")
            If dasVod Is Nothing = False Then
                davVod = New DataView
                davVod = dasVod.Tables("tabVod").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVod.Dispose()
            dasVod.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Loads the employee catalog into davEmp, ordered by aCve. The name lookup in
    ''' ImprimirToolStripButton1_Click stops early and depends on that ascending order.
    ''' </summary>
    Private Sub Carga_Emp()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strEmp = "SELECT AnvEmpCat_Cve AS aCve, AnvEmpCat_Nom AS aNom, AnvEmpCat_Aut AS aAut FROM AnvEmpCat ORDER BY aCve"
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDANV)
            dasEmp = New DataSet
            dapEmp.Fill(dasEmp, "tabEmp")
            datEmp = dasEmp.Tables("tabEmp")
            If dasEmp Is Nothing = False Then
                davEmp = New DataView
                davEmp = dasEmp.Tables("tabEmp").DefaultView
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
            dasEmp.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' A date change refilters and retotals the grid at once. Setting the picker's Text in
    ''' Limite_Fechas also comes through here.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub
    Private Sub txtMro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged
        ' Builds a five-character waiter number. For example, "12" becomes "12" plus three spaces.
        ' The lookup below trims it again before querying.
        strNumMro = txtMro.Text.Trim & StrDup(5 - Len(txtMro.Text), " ")
        Asignar_nombreCompletoMro()
        Procesa_grid()
        ' This must run after Procesa_grid. Inicializa_Totales clears lblDescripcion during that
        ' call, so setting the label earlier would be wiped out.
        lblDescripcion.Text = strNomMro
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The lookup dialog returns its choice in modClave and modNoc. An empty modClave means
        ' nothing was picked, so the box is left as it was.
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtMro.Focus()
            Exit Sub
        End If
        ' Setting the text fires txtMro_TextChanged, which refilters and fills the label. The next
        ' line then replaces the label with the name the dialog returned.
        txtMro.Text = modClave
        lblDescripcion.Text = modNoc
    End Sub
    'Rutina para obtener el nombre completo del mesero en la vista vwMros de la base de datos
    Private Sub Asignar_nombreCompletoMro()
        strNomMro = ""
        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            strMro = "SELECT * FROM vwMros WHERE aMro = @aMro"
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnvMro)
            ' A blank number is sent as NULL. "aMro = NULL" never matches a row, so strNomMro
            ' stays empty.
            If strNumMro.Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@aMro", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@aMro", strNumMro.Trim)
            End If
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                ' Only the first matching row is used. Column 1 holds the name, and column 2 is
                ' the fallback when column 1 is an empty string. A NULL in column 1 makes
                ' GetString throw, and the Catch reports it.
                If darDatos.Read() Then
                    strNomMro = darDatos.GetString(1)
                    If Len(strNomMro) = 0 Then
                        strNomMro = darDatos.GetString(2)
                    End If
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
    ''' <summary>
    ''' Rebinds the grid to davVenta after filtering, because Exhibe_grid may have replaced the view
    ''' object.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub
    Private Sub Ejecuta_Proceso()
        ' The trailing * makes this a prefix match in DataColumn expression syntax. Typing "12"
        ' keeps every waiter number that starts with 12.
        strFilMro = "(aMro LIKE " & PreparaStr(EscapaLike(txtMro.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & _
                    " AND " & "aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFiltro = strFilFecha
        ' With an empty box, only the date range filters the rows.
        If txtMro.Text = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilMro & " AND " & strFilFecha
        End If
        ' Setting a RowFilter on the view of an unloaded table is skipped. modStrFiltro keeps the
        ' last filter that was actually applied.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' Keeps the first ten characters of each picker's displayed text as the shared report
        ' dates.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub
    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Number of rows that pass the current RowFilter, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' Uses the same strFiltro as the RowFilter, so these sums match the rows visible
                ' in the grid. If no row matches, SUM returns DBNull. Converting that to Decimal
                ' throws, and the empty Catch leaves this total and all later ones at the zeros
                ' set by Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aCai)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aCau)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aCar)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aTai)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(aPro)", strFiltro)
                decTot(9) = datVenta.Compute("SUM(aTar)", strFiltro)
                decTot(10) = datVenta.Compute("SUM(aPrn)", strFiltro)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblCanc.Text = Format(decTot(4), "#,##0.00").ToString
        lblPluCanc.Text = Format(decTot(5), "##0").ToString
        lblNumCanc.Text = Format(decTot(6), "##0").ToString
        lblTarj.Text = Format(decTot(7), "#,##0.00").ToString
        lblProp.Text = Format(decTot(8), "#,##0.00").ToString
        ' Skipped when there are no card sales, to avoid dividing by zero. Inicializa_Totales
        ' clears this label beforehand, so it stays blank. Example: 150 in tips over 1,000 in
        ' cards shows 15.0%.
        If decTot(7) <> 0 Then
            lblPropPorc.Text = Format(decTot(8) / decTot(7), "##0.0%").ToString
        End If
        lbltarjNum.Text = Format(decTot(9), "##0").ToString
        lblPropNum.Text = Format(decTot(10), "##0").ToString
        ' Same guard for the second ratio. For example, 3 over 12 shows 25.0%.
        If decTot(9) <> 0 Then
            lblPropPorcV.Text = Format(decTot(10) / decTot(9), "##0.0%").ToString
        End If
    End Sub
    ''' <summary>
    ''' Blanks every totals label, including both percentage labels and lblDescripcion.
    ''' Exhibe_Totales fills each percentage label only when its divisor is non-zero.
    ''' </summary>
    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblIva.Text = ""
        lblVtaBruta.Text = ""
        lblCanc.Text = ""
        lblPluCanc.Text = ""
        lblNumCanc.Text = ""
        lblTarj.Text = ""
        lblProp.Text = ""
        lbltarjNum.Text = ""
        lblPropNum.Text = ""
        lblPropPorc.Text = ""
        lblPropPorcV.Text = ""
        lblDescripcion.Text = ""
    End Sub
    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' Reads the whole view with no WHERE clause. All date and waiter filtering happens
            ' later in memory, through davVenta.RowFilter and DataTable.Compute.
            strVenta = "SELECT * FROM vwAnvVtaMro"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If dasVenta Is Nothing = False Then
                davVenta = New DataView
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
    ''' Limits both pickers to the first and last AnvVtaTot_Fecha, then opens them at the full
    ''' range. If either scalar query fails, including when a NULL result cannot be converted to
    ''' Date, that end of the range falls back to today. Any other error is swallowed and the
    ''' pickers keep their previous limits.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar()
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Setting Text moves the picker's Value, which fires ValueChanged and so runs
            ' Procesa_grid.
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
    ''' Turns text into a quoted filter literal. Single quotes are doubled, so O'Hara becomes
    ''' 'O''Hara'. Blank or whitespace-only input becomes the bare word NULL.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        strValor = Replace(strValor, "'", "''")
        PreparaStr = "'" & strValor.Trim & "'"
    End Function
    ''' <summary>
    ''' Finds the name of PLU strNumPlu in the TrfAnv\PLUtoCSV.csv file. Each line's first five
    ''' characters are compared with strNumPlu. On a match, 24 characters starting at position 20
    ''' are taken as the name. A match whose name field is blank is skipped, and the search
    ''' continues with the next line.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        Try
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(5)
                strLineaAsc = LineInput(5)
                strPlux = Mid(strLineaAsc, 1, 5)
                If strPlux = strNumPlu Then
                    If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        FileClose(5)
                        Exit Sub
                    End If
                End If
                intLinea = intLinea + 1
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Also runs after the early Exit Sub, so file number 5 is closed on every path.
            FileClose(5) ' close file.
        End Try
    End Sub
    ''' <summary>
    ''' Loads the PLU catalog ordered by aPlu. The long-name lookup in
    ''' ImprimirToolStripButton1_Click depends on that order.
    ''' </summary>
    Private Sub Carga_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strCatPlu = "SELECT * FROM vwCatPlu ORDER BY aPlu"
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")
            If dasCatPlu Is Nothing = False Then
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
    Private Sub chkCancGte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCancGte.CheckedChanged
        ' Unchecking the manager option also clears chkLar, so the long-name choice cannot stay on
        ' while it is hidden.
        Select Case chkCancGte.Checked
            Case False
                chkLar.Checked = False
                chkLar.Visible = False
            Case True
                chkLar.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Callers must set intMaxP first. The bar advances one step per row, so it reaches Maximum
    ''' after intMaxP calls to PerformStep.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        Me.PBar1.Visible = True
        Me.PBar1.Minimum = 0
        Me.PBar1.Maximum = intMaxP
        Me.PBar1.Value = 0
        Me.PBar1.Step = 1
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Select Case chkCancGte.Checked
            Case False
                Try
                    ' This path prints the rows currently visible in the grid, already filtered by
                    ' waiter prefix and dates.
                    modRep = 19 'Reporte de cancelaciones y propinas por mesero
                    modDataView = davVenta
                    Dim frmRep As New frmAnv_ImpReportes
                    frmRep.ShowDialog()
                    frmRep.Dispose()
                    strTipo = "R"
                    strActividad = "Reporte: Cancelaciones y propinas por empleado"
                    Call Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case True
                Try
                    Carga_Cancelaciones()
                    ' The manager report matches aGer exactly, unlike the grid's prefix match.
                    ' With an empty box, all managers in the date range are kept.
                    strFilMro = "(aGer = " & PreparaStr(txtMro.Text) & ")"
                    If txtMro.Text <> "" Then
                        davVod.RowFilter = strFilMro
                    End If
                    Carga_Emp()
                    If chkLar.Checked = True Then
                        Carga_CatPlus()
                        intMaxP = davVod.Count
                        Parametros_ProgressBar()
                        ' Replaces each row's aNoc with the catalog's long name. The write goes
                        ' through the view into the underlying table, so the report shows the
                        ' changed value.
                        For intI = 0 To davVod.Count - 1
                            Me.PBar1.PerformStep()
                            strPlu = davVod.Item(intI)("aPlu")
                            For intJ = 0 To davCatPlu.Count - 1
                                ' Carga_CatPlus selects vwCatPlu ordered by aPlu. The early exit
                                ' below relies on the rows coming in ascending aPlu
                                ' order.
                                If strPlu = davCatPlu.Item(intJ)("aPlu") Then
                                    strNomLar = davCatPlu.Item(intJ)("aNol").Trim
                                    davVod.Item(intI)("aNoc") = strNomLar
                                    Exit For
                                End If
                                If davCatPlu.Item(intJ)("aPlu") > strPlu Then
                                    Exit For
                                End If
                            Next
                        Next
                        Me.PBar1.Visible = False
                    End If
                    intMaxP = davVod.Count
                    Parametros_ProgressBar()
                    For intI = 0 To davVod.Count - 1
                        Me.PBar1.PerformStep()
                        ' Fills aNomGte for each row from the employee catalog. This uses the same
                        ' early exit as the PLU loop, relying on aCve ascending. Rows with no
                        ' match keep their original aNomGte.
                        strEmp = davVod.Item(intI)("aGer")
                        For intJ = 0 To davEmp.Count - 1
                            If strEmp = davEmp.Item(intJ)("aCve") Then
                                strNomMro = davEmp.Item(intJ)("aNom").Trim
                                davVod.Item(intI)("aNomGte") = strNomMro
                                Exit For
                            End If
                            If davEmp.Item(intJ)("aCve") > strEmp Then
                                Exit For
                            End If
                        Next
                    Next
                    Me.PBar1.Visible = False
                    ' The header text for the report takes the form "Del <start> al <end>".
                    modFechas = "Del " & dtpFechaIni.Value.Date.ToShortDateString & " al " & dtpFechaFin.Value.Date.ToShortDateString
                    modRep = 96
                    modDataView = davVod
                    Dim frmRep As New frmAnv_ImpReportes
                    frmRep.ShowDialog()
                    frmRep.Dispose()
                    strTipo = "R"
                    strActividad = "Reporte: Cancelaciones por gerente por PLU del " & dtpFechaIni.Value.Date.ToShortDateString & " al " & dtpFechaFin.Value.Date.ToShortDateString
                    Call Registra_seguridad()
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Opens the corrections form with modRep 1 and mTipRep 7. Afterwards modRep goes back to 19,
    ''' the value the plain print path uses.
    ''' </summary>
    Private Sub CorrecionesToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CorrecionesToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 1
        mTipRep = 7
        Dim frmReport As New frmAnv_Correcciones
        frmReport.ShowDialog()
        frmReport.Dispose()
        modRep = 19
        Cursor.Current = Cursors.Default
    End Sub

End Class
