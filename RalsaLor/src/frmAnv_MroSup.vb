' Shows sales per employee and super-category from the view vwAnvVtaMroSup, which is read once
' into memory; every later change only refilters that cached table. On load, Inicializar_campos
' clears the boxes and bounds the date pickers, Exhibe_grid fills datVenta/davVenta, and
' Procesa_grid builds a RowFilter and recomputes the totals labels. Each change of a date picker,
' employee box or PLU box reruns Procesa_grid, and the text boxes also look up a name for their
' label. The employee name comes from vwMros; the PLU name comes from the cached vwCatPlu or a
' fixed-width CSV file, chosen by modVecRep. Module variables (modStrFiltro, modClave, modNol,
' modDataView, modFec1/2) carry the filter and selections to and from the query and report forms.
Imports System.Data.SqlClient

Public Class frmAnv_MroSup
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Shared by Exhibe_grid and Cargar_CatPlus; each sets the connection string, opens it and
    ''' closes it again.
    ''' </summary>
    Dim cnnBDANV As New SqlConnection

    Private cnnBDAnvfac As New SqlClient.SqlConnection
    Private cnnBDAnvMro As New SqlClient.SqlConnection
    Private frmConsultaMro As New frmAnv_ConsultaMeseros
    Private frmConsultaPlu As New frmAnv_ConsultarSup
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
    Private cmdDatos As New SqlClient.SqlCommand
    Private darDatos As SqlClient.SqlDataReader
    Private cnnBDAnvFec As New SqlClient.SqlConnection
    Private cmdAnv As SqlClient.SqlCommand
    Private strAnv As String
    Private datFecha1, datFecha2 As Date
    Private strFiltro As String
    Private intI, intJ As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    ''' <summary>
    ''' Slots 1 to 4 hold net sales (aImp), IVA (aIva), gross total (aTot) and quantity (aCan); slot
    ''' 0 is not used, and Inicializa_tot clears 1 through intMax.
    ''' </summary>
    Private decTot(4) As Decimal
    Private intMax As Integer = 4
    Private intLinea As Integer
    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strFilPlu As String
    Private strFilMro As String
    Private strNumMro As String
    Private strNomMro As String
    Private strMro As String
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
    ''' Drive of the current directory plus \TrfAnv, e.g. a current directory of C:\App gives
    ''' C:\TrfAnv; the PLU CSV is read from here.
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"

    Private Sub frmAnv_MroSup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        Call Inicializar_campos()
        Call Exhibe_grid()
        Call Procesa_grid()
        ' A "1" in position 14 of modVecRep means PLU names come from the database catalog, so it
        ' is cached now; otherwise Asignar_nombreCompleto reads the CSV file on every lookup.
        If Mid(modVecRep, 14, 1) = "1" Then
            Call Cargar_CatPlus()
        End If
        Cursor.Current = Cursors.Default
        Cursor.Current = Cursors.Default
        'rutina que ajusta el tamaño de la forma y del grid
        Dim X As claseLogoSierra
        Dim objResize As New claseResizeForm
        objResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        objResize.ResizeGrid()
        Me.CenterToScreen()
        ' Creo el objeto de la clase clase_LogoSierra
        X = New claseLogoSierra
        X.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed so the form still opens without them.
        Try
            Me.PicLogo.Image = X.clase_picLogo1c
        Catch Excep As Exception
        End Try
        Try
            Me.Icon = X.clase_icon
        Catch Excep As Exception
        End Try
        ' FIN Creo el objeto de la clase clase_LogoSierra
        txtMro.Focus()
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Call Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Call Procesa_grid()
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the code to five characters so it can equal aPlu and the first five characters of a
        ' CSV line; "12" becomes "12" plus three spaces.
        strNumPlu = Me.txtPlu.Text.Trim & StrDup(Math.Max(0, 5 - Len(Me.txtPlu.Text)), " ")
        Call Asignar_nombreCompleto()
        Call Procesa_grid()
        ' Runs after Procesa_grid, so the label ends up with the name found by
        ' Asignar_nombreCompleto, blank when nothing matched.
        Me.lblDescripcion.Text = strNomPlu
    End Sub

    Private Sub txtMro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged
        strNumMro = Me.txtMro.Text.Trim & StrDup(Math.Max(0, 4 - Len(Me.txtMro.Text)), " ")
        Call Asignar_nombreCompletoMro()
        Call Procesa_grid()
        Me.lblNombre.Text = strNomMro
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' The query dialog returns its choice in modClave and modNol; an empty modClave means
        ' nothing was picked.
        Me.frmConsultaMro.ShowDialog()
        If modClave = "" Then
            Me.txtPlu.Focus()
        Else
            ' Setting Text fires txtMro_TextChanged, which refilters and writes the looked-up
            ' name; the next line then overwrites the label with modNol from the dialog.
            Me.txtMro.Text = modClave
            Me.lblNombre.Text = modNol
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.frmConsultaPlu.ShowDialog()
        If modClave = "" Then
            Me.txtPlu.Focus()
        Else
            Me.txtPlu.Text = modClave
            Me.lblDescripcion.Text = modNol
        End If
    End Sub

    Private Sub Procesa_grid()
        Cursor.Current = Cursors.WaitCursor
        Call Ejecuta_Proceso()
        Me.grdVenta.DataSource = davVenta
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Ejecuta_Proceso()
        ' Employee must match exactly, while the super-category is a prefix match ending in the *
        ' wildcard; a blank box would give the literal NULL, so the branches below leave blank
        ' criteria out.
        strFilMro = "(aMro = " & PreparaStr(Me.txtMro.Text) & ")"
        strFilPlu = "(aSup LIKE " & PreparaStr(EscapaLike(Me.txtPlu.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both date bounds are inclusive and written as quoted short-date strings in the current
        ' culture.
        strFilFecha = "(aFec >= " & Me.PreparaStr(Me.dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & Me.PreparaStr(Me.dtpFechaFin.Value.ToShortDateString) & ")"
        If Me.txtMro.Text.Trim = "" Then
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
        ' The filter is applied only once the table has rows; date pickers can fire ValueChanged
        ' while Inicializar_campos runs, before Exhibe_grid has loaded anything.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            ' Published so the report form can reuse the same criteria.
            modStrFiltro = strFiltro
        End If
        Call Inicializa_Totales()
        Call Calcula_totales()
        Call Exhibe_Totales()
        modFec1 = Mid(Me.dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(Me.dtpFechaFin.Text, 1, 10)
    End Sub

    Private Sub Asignar_nombreCompletoMro()
        strNomMro = ""
        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            strMro = "SELECT * FROM vwMros WHERE aMro = @aMro"
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnvMro)
            ' A blank number is sent as NULL, and under the default ANSI_NULLS setting "aMro =
            ' NULL" matches no row, so the name stays empty.
            If strNumMro.Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@aMro", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@aMro", strNumMro.Trim)
            End If
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read Then
                    ' Takes column 1 as the name and falls back to column 2 when column 1 is
                    ' empty.
                    strNomMro = darDatos.GetString(1)
                    If Len(strNomMro) = 0 Then
                        strNomMro = darDatos.GetString(2)
                    End If
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
            cnnBDAnvMro.Close()
            cnnBDAnvMro.Dispose()
        End Try
    End Sub

    Private Sub Calcula_totales()
        ' A C U M U L A   T O T A L E S 
        Call Inicializa_tot()
        ' Count of rows visible after the filter, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' Sums use the same strFiltro as the view so totals match the grid; when no row
                ' matches, SUM returns DBNull, the assignment throws, and the catch leaves every
                ' total at the zero set by Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)
            Catch Excep As Exception

            End Try
        End If
    End Sub

    Private Sub Exhibe_Totales()
        Me.lblDias.Text = Format(intJ, "###0").ToString
        Me.lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        Me.lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        Me.lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        Me.lblPlus.Text = Format(decTot(4), "##0").ToString
        ' Average per unit is gross total divided by quantity, e.g. 1,500.00 over 12 gives 125.00;
        ' with zero quantity the label stays blank from Inicializa_Totales.
        If decTot(4) <> 0 Then
            Me.lblPplu.Text = Format((decTot(3) / decTot(4)), "#,##0.00").ToString
        End If
    End Sub

    Private Sub Inicializa_Totales()
        Me.lblDias.Text = ""
        Me.lblVtaNeta.Text = ""
        Me.lblIva.Text = ""
        Me.lblVtaBruta.Text = ""
        Me.lblPlus.Text = ""
        Me.lblPplu.Text = ""
    End Sub

    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' Loads the whole view once; filtering and totals afterwards work only on this
            ' in-memory copy, so new database rows appear only when the form is reopened.
            strVenta = "SELECT * FROM vwAnvVtaMroSup"
            dapVenta.SelectCommand = New SqlClient.SqlCommand(Me.strVenta, cnnBDANV)
            dasVenta = New DataSet()
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView()
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                Me.grdVenta.DataSource = davVenta
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapVenta.Dispose()
            Me.dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        lblDescripcion.Text = ""
        txtMro.Text = ""
        lblNombre.Text = ""
        Call Limite_Fechas()
    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            ' Earliest and latest sale dates bound both pickers, and the pickers start at those
            ' ends so the first filter covers the whole range.
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' An empty table returns NULL, the conversion throws, and today's date is used
                ' instead; the same applies to the maximum below.
                datFecha1 = CType(cmdAnv.ExecuteScalar(), Date)
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = CType(cmdAnv.ExecuteScalar(), Date)
            Catch ex As Exception
                datFecha2 = Today
            End Try
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            Me.dtpFechaIni.Text = datFecha1.ToShortDateString
            Me.dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch Excep As Exception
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
    ''' Turns text into a quoted filter literal, doubling apostrophes and trimming; O'Neil becomes
    ''' 'O''Neil', and blank text becomes NULL.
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
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""
            modNoc = ""
            ' Linear scan of the cached catalog using the padded code; aNol (long name) and aNoc
            ' (short name) go to module variables, and a missing or null column leaves them empty.
            For intI = 0 To davCatPlu.Count - 1
                If strNumPlu = davCatPlu(intI)("aPlu") Then
                    Try
                        modNol = davCatPlu(intI)("aNol").Trim
                    Catch Excep As Exception
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu(intI)("aNoc").Trim
                    Catch Excep As Exception
                        modNoc = ""
                    End Try
                    Me.lblDescripcion.Text = modNol
                    strNomPlu = modNol
                    Exit For
                End If
            Next
        Else
            Try
                ' The CSV is fixed-width: characters 1 to 5 hold the code, 7 to 18 the short name
                ' and 20 to 43 the name.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
                Do Until EOF(5)
                    strLineaAsc = LineInput(5)
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        ' A line whose name field is blank does not end the search; the loop moves
                        ' on to later lines with the same code.
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            ' Closes before the early exit; the Finally also calls FileClose(5) on
                            ' every path.
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea += 1
                Loop
            Catch Excep As Exception
                MessageBox.Show(Excep.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(5)
            End Try
        End If
    End Sub

    Private Sub Cargar_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' Runs only at load when modVecRep selects the database catalog, so davCatPlu stays
            ' empty otherwise.
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(Me.strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet()
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")
            If Not dasCatPlu Is Nothing Then
                davCatPlu = New DataView()
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
            End If
        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapCatPlu.Dispose()
            Me.dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Resets the boxes and date bounds and refilters the cached data; it does not reload from
        ' the database.
        Me.Inicializar_campos()
        Me.Procesa_grid()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' Report 20 is printed from the currently filtered view handed over in modDataView.
            modRep = 20
            modDataView = davVenta
            Dim f As New frmAnv_ImpReportes

            f.ShowDialog()
            f.Dispose()
            ' After the report dialog closes, the printout is recorded through Registra_seguridad
            ' with activity type "R".
            strTipo = "R"
            strActividad = "Reporte: Ventas de empleados por supercategoría"
            Call Registra_seguridad()

        Catch Excep As Exception
            MessageBox.Show(Excep.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
