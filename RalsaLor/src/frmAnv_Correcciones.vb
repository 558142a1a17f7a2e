' Loads every row of the vwVcr view once into an in-memory table and then narrows it on the
' client, by a prefix on aGer taken from txtMro and by a date range on aFec picked with two date
' pickers. The pickers' limits come from the earliest and latest dates in AnvVtaTot. Any change to
' the code box or to either date reruns Procesa_grid, which rebuilds the row filter, recomputes
' the sums and labels, and rebinds the grid. The print button hands the filtered view to the
' report form through module-level variables, then records the activity.
Imports System.Data.SqlClient
Public Class frmAnv_Correcciones
    Inherits System.Windows.Forms.Form

#Region "Variables"
    Private cnnBDANV As New SqlConnection
    Private cnnBDAnvMro As New SqlConnection
    Private cnnBDAnvFac As New SqlConnection
    Private frmConsulta As New frmAnv_ConsultaMeseros
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable
    Private cmdDatos As New SqlCommand
    Private darDatos As SqlDataReader
    Private strMro, strNomLar, strNomCor As String
    Private cnnBDAnvFec As New SqlConnection
    Private cmdAnv As SqlCommand
    Private strAnv As String
    Private datFecha1, datFecha2 As Date
    Private strFiltro As String
    Private intI, intJ As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    ''' <summary>
    ''' Slots 1 to 10 hold the filtered column sums, and slot 0 is never used; intMax is the upper
    ''' bound Inicializa_tot clears to.
    ''' </summary>
    Private decTot(10) As Decimal
    Private intMax As Integer = 10
    Private intLinea As Integer
    Private strFilFecha, strFilLoc, strFilTipo, strFilPlu As String
    Private strFilMro As String
    Private strImpIni, strImpFin, strFacIni, strFacFin, strLoc, strFecha1, strFecha2 As String
    Private strLineaAsc As String
    Private strPlux, strNomPlu, strNumPlu, strNomMro, strNumMro As String
    Private strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Takes the first two characters of the current directory (the drive, such as "C:") and
    ''' appends \TrfAnv, which gives "C:\TrfAnv".
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    Private decVenta As Decimal
    Private intPlus As Integer
#End Region

#Region " Código generado por el Diseñador de Windows Forms "

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

    End Sub

#End Region

    Private Sub frmAnv_MeseroCancPro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' Runs before Exhibe_grid. Setting the picker dates fires ValueChanged and so
        ' Procesa_grid, but datVenta is still an empty table then, so no filter is applied.
        Inicializar_campos()
        Exhibe_grid()
        ' The sort is set only after Exhibe_grid has replaced davVenta with the table's default
        ' view, so it lands on the bound view.
        davVenta.Sort = "aGer, aFec"
        Procesa_grid()

        Dim f As claseLogoSierra
        Dim obj As New claseResizeForm
        obj.ResizeForm(Me, mWidht, mHeight)

        ' The shared grid reference is assigned before ResizeGrid is called.
        mGrd = grdVenta
        obj.ResizeGrid()
        CenterToScreen()

        f = New claseLogoSierra
        f.clase_ExhibeLogo()

        ' The empty handlers let the form finish loading when the logo or icon cannot be obtained.
        Try
            Me.PicLogo.Image = f.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = f.clase_icon
        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default
        txtMro.Focus()
    End Sub

    Private Sub grdventa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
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
        ' Pads the code to five characters, so "12" becomes "12" followed by three spaces; the
        ' lookup trims it again before querying.
        strNumMro = txtMro.Text.Trim & StrDup(5 - Len(txtMro.Text), " ")
        ' Runs before Procesa_grid because Ejecuta_Proceso clears lblDescripcion through
        ' Inicializa_Totales. That is why the name is written back to the label afterwards.
        Asignar_nombreCompletoMro()
        Procesa_grid()
        lblDescripcion.Text = strNomMro
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The lookup dialog returns its choice in modClave and modNoc, and an empty modClave means
        ' nothing was picked.
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtMro.Focus()
            Exit Sub
        Else
            ' Setting the text fires txtMro_TextChanged, which refilters the grid; the next line
            ' then replaces the label with the name the dialog returned.
            txtMro.Text = modClave
            lblDescripcion.Text = modNoc
        End If
    End Sub

    'Nombre de meseros
    Private Sub Asignar_nombreCompletoMro()
        strNomMro = ""
        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            strMro = "SELECT * FROM vwMros WHERE aMro = @aMro"
            cmdDatos = New SqlCommand(strMro, cnnBDAnvMro)
            ' A blank code is sent as DBNull, and "aMro = NULL" matches no rows, so strNomMro
            ' stays empty.
            If strNumMro.Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@aMro", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@aMro", strNumMro.Trim)
            End If
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    ' Uses the second column, or the third when the second is an empty string. A
                    ' database null in either column makes GetString throw, and the handler below
                    ' shows that error.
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

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
        ' Select(0) runs only when the grid has a current row, i.e. the view is not empty.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(0)
        End If
    End Sub


    Private Sub Ejecuta_Proceso()
        ' With "12" typed, this builds (aGer LIKE '12*'), a prefix match on the typed code.
        strFilMro = "(aGer LIKE " & PreparaStr(EscapaLike(txtMro.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both ends are inclusive, and both dates go into the expression as quoted short-date
        ' text.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        strFiltro = strFilFecha
        ' An empty code box filters by date only.
        If txtMro.Text = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilMro & " AND " & strFilFecha
        End If
        'necesitamos validar si vamos a poner filtro, debido a que si no hay reg
        'al poner filtro nos marca error
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            ' The filter is also kept in a module variable so other code can reuse it.
            modStrFiltro = strFiltro
        End If
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' Keeps the first ten characters of each picker's displayed text.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try 'es para que no marque error aqui
                ' Each SUM uses the same filter as the view. When no row matches, Compute returns
                ' DBNull and the assignment throws. The empty handler then leaves that slot and
                ' every later one at the zero set by Inicializa_tot.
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
        'Exhibe estos totales en la parte de abajo
        Try
            lblReg.Text = davVenta.Count.ToString
            decVenta = datVenta.Compute("SUM(aImp)", "")
            intPlus = datVenta.Compute("SUM(aCan)", "")
            decVenta = 0
            intPlus = 0
            ' The record count, net sale and item count all come from the rows visible through the
            ' filtered view. If a row holds a null aImp or aCan, the loop stops and both labels
            ' stay blank.
            For intI = 0 To davVenta.Count - 1
                decVenta = decVenta + davVenta.Item(intI).Item("aImp")
                intPlus = intPlus + davVenta.Item(intI).Item("aCan")
            Next
            ' For example, 1234.5 is shown as "1,234.50".
            lblVtaNeta.Text = Format(decVenta, "#,##0.00").ToString
            lblPlus.Text = Format(intPlus, "##0").ToString
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Inicializa_Totales()
        lblReg.Text = ""
        lblVtaNeta.Text = ""
        lblPlus.Text = ""
        lblDescripcion.Text = ""
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' The whole view is read once here. Later date or code changes only refilter this copy
            ' and do not query the server again.
            strVenta = "SELECT * FROM vwVcr"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                ' The table's default view is used, so the RowFilter and Sort set elsewhere apply
                ' to the same object the grid and the totals read.
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
                If Renglon_Actual(grdVenta) <> -1 Then
                    grdVenta.Select(0)
                End If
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
    ''' Limits both pickers to the span of dates in AnvVtaTot and selects that full span. Assigning
    ''' Text fires ValueChanged, which reruns Procesa_grid.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            'Toma el mínimo
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' If MIN returns a database null, for example on an empty table, the conversion to
                ' Date throws and today's date is used instead.
                datFecha1 = cmdAnv.ExecuteScalar
            Catch exp As Exception
                datFecha1 = Today
            End Try
            'Toma el máximo
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch exp As Exception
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
    ''' Turns a value into a quoted literal for a filter expression. A blank value becomes NULL, and
    ''' O'Hara becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            ' Single quotes are doubled before the value is wrapped, so a quote inside the value
            ' cannot end the literal early.
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If
    End Function

    'Nombre completo del plu
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        Try
            ' Reads a fixed-width text file through file number 5. The first five characters of
            ' each line are the key, and 24 characters from position 20 are the name.
            FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
            While Not EOF(5)
                strLineaAsc = LineInput(5)
                strPlux = Mid(strLineaAsc, 1, 5)
                ' A key match with a blank name does not stop the scan, so a later line with the
                ' same key can still supply the name.
                If strPlux = strNumPlu Then
                    If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                        strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                        FileClose(5)
                        Exit Sub
                    End If
                End If
                ' Counts the lines passed over, and it is not reset between calls.
                intLinea = intLinea + 1
            End While
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            FileClose(5)
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Restores an empty code and the full date span without reloading data from the server.
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            'Asignación de variables públicas
            modRep = 1
            mTipRep = 7
            'elaboramos cadena de fechas
            mFecha = "Ventas del  " & dtpFechaIni.Value.ToShortDateString & "  al  " & Me.dtpFechaFin.Value.ToShortDateString
            'Enviamos un dataview
            modDataView = davVenta
            Dim pantalla As New frmAnv_ImpReportes
            pantalla.ShowDialog()
            pantalla.Dispose()
            'Regla de seguridad
            strTipo = "R"
            strActividad = "Reporte: Correcciones"
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
