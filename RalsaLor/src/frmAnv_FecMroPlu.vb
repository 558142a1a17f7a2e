' Shows sales totals by employee and PLU for a chosen date range, with optional narrowing by
' employee, PLU prefix and PLU group. Every refresh runs in the same order: Exhibe_grid (or
' Exhibe_GridGpo) fetches rows from a stored procedure into davVenta and binds the grid, then
' Procesa_grid applies the PLU filter, sums the columns and fills the total labels. Employee and
' PLU names come from the database or, depending on a flag in modVecRep, from a fixed-width CSV
' file. Module-level mod* variables carry the current dates, keys, names, filter and view to the
' lookup and report forms, so they must be set before those forms open.
Option Explicit On 

Imports System.Data.SqlClient
Imports vb = Microsoft.VisualBasic

Imports ControlTextBox
Public Class frmAnv_FecMroPlu

    ''' <summary>
    ''' Each database method sets ConnectionString again before Open, so these shared connection
    ''' fields can be reused on later calls even though each caller closes and disposes them at the
    ''' end.
    ''' </summary>
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDANV5 As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection
    Dim cnnBDAnvMro As New SqlConnection
    Dim cnnBDGpo As New SqlConnection
    Dim dapGpo As New SqlDataAdapter
    Dim dasGpo As New DataSet
    Dim darGpo As SqlDataReader
    Dim cmdGpo As New SqlCommand
    Dim strGpo As String
    Dim davGpo As New DataView
    Dim datGpo As New DataTable
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim datVenta As New DataTable
    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    Dim dapVenta5 As New SqlDataAdapter
    Dim dasVenta5 As New DataSet
    Dim cmdVenta5 As New SqlCommand
    Dim strVenta5 As String
    Dim davVenta5 As New DataView
    Dim datVenta5 As New DataTable
    Dim dapCatPlu As New SqlDataAdapter
    Dim dasCatPlu As New DataSet
    Dim cmdCatPlu As New SqlCommand
    Dim strCatPlu As String
    Dim davCatPlu As New DataView
    Dim datCatPlu As New DataTable

    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFiltro As String
    Dim strSup As String
    Dim strTip As String
    Dim intSup As Integer
    Dim intTip As Integer
    Dim intLmro As Integer
    Dim strFechaIni As String
    Dim strFechaFin As String
    Dim strFecha As String

    ''' <summary>
    ''' Stays False until the first successful fetch, so the pickers' ValueChanged events raised
    ''' while Limite_Fechas sets their ranges and values do not start a query.
    ''' </summary>
    Dim bolFecha As Boolean = False
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    ''' <summary>
    ''' Only indexes 1 to intMax are used: 1 net amount (aImp), 2 tax (aIva), 3 gross (aTot), 4
    ''' quantity (aCan), 5 the aPrp column. Index 0 is never touched.
    ''' </summary>
    Dim decTot(5) As Decimal
    Dim intMax As Integer = 5
    Dim ctrStrTot(5) As String

    Dim strFilFecha As String
    Dim strFilPlu As String
    Dim strFilMro As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strNumMro As String
    Dim strNomMro As String
    Dim strNcoMro As String
    Dim strMro As String

    Dim strLineaAsc As String
    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNcoPlu As String
    Dim strNumPlu As String
    Dim strPlu As String
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Drive letter of the current directory plus TrfAnv; for a current directory of C:\Data this
    ''' gives C:\TrfAnv. The PLU name file is read from this folder.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir, 1, 2) & "\" & "TrfAnv"
    Dim intLinea As Integer
    ''' <summary>
    ''' Read only by the group menu handler, which fetches fresh rows only when this is False, that
    ''' is, after Load has finished.
    ''' </summary>
    Dim bLoad As Boolean = True

    ''' <summary>
    ''' Shared filter, sort and invoice state is cleared first, so a report opened from this form
    ''' never sees values left by another form.
    ''' </summary>
    Private Sub frmAnv_FecMroPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        bLoad = True
        Inicializar_campos()
        bLoad = False
        ' The fetch must run before Procesa_grid, because the filter and the totals act on the
        ' davVenta that Exhibe_grid has just built.
        Exhibe_grid()
        Procesa_grid()
        ' When position 14 of modVecRep is "1", PLU names come from the vwCatPlu view, loaded once
        ' here. Otherwise Asignar_nombreCompleto reads the CSV file on every lookup.
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If

        'Para ajustes de pantalla
        Dim objResize As New claseResizeForm
        objResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        objResize.ResizeGrid()
        Me.CenterToScreen()

        'Exhibir logo
        Dim objLogoSierra As claseLogoSierra
        objLogoSierra = New claseLogoSierra()
        objLogoSierra.clase_ExhibeLogo()
        ' Logo and icon are each set in their own empty Try, so a missing image leaves the form's
        ' default in place instead of stopping the load.
        Try
            PicLogo.Image = objLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLogoSierra.clase_icon
        Catch ex As Exception
        End Try

        txtMro.Focus()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
        End If
    End Sub

    ''' <summary>
    ''' Any change to either date reruns the full fetch and total cycle, but only after the first
    ''' fetch has set bolFecha.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bolFecha = True Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bolFecha = True Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub txtMro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged
        ' Pads the key to four characters, so "12" becomes "12  ". ParametroStr trims it again, so
        ' the name query sees the unpadded key.
        strNumMro = txtMro.Text.Trim & StrDup(4 - Len(txtMro.Text), " ")

        Asignar_nombreCompletoMro()

        ' The employee filter is applied in the stored procedure call, so each keystroke runs a
        ' new database fetch.
        Exhibe_grid()
        Procesa_grid()
        lblNombre.Text = strNomMro

    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads to five characters, so "123" becomes "123  ". This is the width of the catalog's
        ' aPlu values and of the first five characters of each CSV line, which is what the name
        ' lookup compares against.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")

        Asignar_nombreCompleto()

        Exhibe_grid()
        Procesa_grid()
        lblDescripcion.Text = strNomPlu
        ' The bar chart is offered only when no PLU filter is typed.
        If txtPlu.Text = "" Then
            GraficaBarrasToolStripButton.Enabled = True
        Else
            GraficaBarrasToolStripButton.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The employee dialog returns its choice through modClave. An empty value means nothing was
    ''' picked, and the current employee is kept.
    ''' </summary>
    Private Sub cmnuMro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMro.Click
        Dim frmAnv_ConsultaMeseros As New frmAnv_ConsultaMeseros

        frmAnv_ConsultaMeseros.ShowDialog()
        frmAnv_ConsultaMeseros.Dispose()

        If modClave = "" Then
            txtMro.Focus()
            Exit Sub
        End If

        ' Assigning Text raises TextChanged whenever the value changes, and that handler already
        ' reloads the grid. The lines below repeat the name lookup so the label is set even when
        ' the text did not change.
        txtMro.Text = modClave
        strNumMro = txtMro.Text.Trim & StrDup(4 - Len(txtMro.Text), " ")

        Asignar_nombreCompletoMro()

        lblNombre.Text = strNomMro

    End Sub

    Private Sub cmnuPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPlu.Click
        Dim frmAnv_ConsultarPlus As New frmAnv_ConsultarPlus

        frmAnv_ConsultarPlus.ShowDialog()
        frmAnv_ConsultarPlus.Dispose()
        If modClave = "" Then
            txtPlu.Focus()
            Exit Sub
        End If

        ' Same pattern as the employee menu: setting Text triggers the TextChanged reload, and the
        ' name lookup is repeated afterwards.
        txtPlu.Text = modClave
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")

        Asignar_nombreCompleto()

        lblDescripcion.Text = strNomPlu

    End Sub

    ''' <summary>
    ''' The grid is rebound after filtering and totalling so that it shows the view in its final
    ''' state.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta

    End Sub

    Private Sub Ejecuta_Proceso()

        ' Builds a prefix match: the escaped PLU text followed by the * wildcard. With an empty
        ' box the pattern is only "*", because PreparaStr returns NULL only for blank input.
        strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"

        ' The filter goes onto the view only when a PLU is typed. With an empty box, the view that
        ' Exhibe_grid has just created carries no filter, so every row is shown.
        If txtPlu.Text <> "" Then
            strFiltro = strFilPlu
            davVenta.RowFilter = strFiltro
        End If
        ' The pattern is stored for the report form even when it was not applied to the view.
        strFiltro = strFilPlu
        modStrFiltro = strFiltro

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' The first ten characters of each picker's displayed text become the date range printed
        ' in the report heading.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    ''' <summary>
    ''' Looks up the employee in vwMros. Column 1 holds the long name and column 2 the short name.
    ''' When the long name is an empty string, the short name is used in its place.
    ''' </summary>
    Private Sub Asignar_nombreCompletoMro()
        strNomMro = ""
        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            strMro = "SELECT * FROM vwMros" & " WHERE aMro = @Mro"
            cmdDatos = New SqlCommand(strMro, cnnBDAnvMro)
            ' ParametroStr sends DBNull for a blank key, and that matches no row, so the name
            ' stays empty.
            cmdDatos.Parameters.AddWithValue("@Mro", ParametroStr(strNumMro))
            darDatos = cmdDatos.ExecuteReader()

            If darDatos.HasRows Then
                If darDatos.Read() Then
                    strNomMro = darDatos.GetString(1)
                    strNcoMro = darDatos.GetString(2)
                    If Len(strNomMro) = 0 Then
                        strNomMro = darDatos.GetString(2)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure, such as a NULL name column that makes GetString throw, shows a message
            ' and leaves strNomMro empty.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Reader and connection are closed in Finally, so a failed lookup does not keep the
            ' connection open for the next call.
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
            cnnBDAnvMro.Close()
            cnnBDAnvMro.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the PLU's long name and short name. The catalog branch scans every row of davCatPlu
    ''' for an exact match with the padded key. The file branch reads PLUtoCSV.csv line by line from
    ''' the start.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        If Mid(modVecRep, 14, 1) = "1" Then
            modNolPlu = ""
            modNocPlu = ""
            For intI = 0 To davCatPlu.Count - 1
                If strNumPlu = davCatPlu.Item(intI).Item("aPlu") Then
                    Try
                        ' A NULL name makes Trim fail, and the Catch turns that into an empty
                        ' string instead of ending the search.
                        modNolPlu = davCatPlu.Item(intI).Item("aNol").Trim
                    Catch ex As Exception
                        modNolPlu = ""
                    End Try
                    Try
                        modNocPlu = davCatPlu.Item(intI).Item("aNoc").Trim
                    Catch ex As Exception
                        modNocPlu = ""
                    End Try
                    lblDescripcion.Text = modNolPlu
                    strNomPlu = modNolPlu
                    Exit For
                End If
            Next
        Else
            Try
                ' File number 5 is reserved here and closed again in Finally, so an exception
                ' while reading does not leave the file open.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    ' The line layout is fixed width: PLU in characters 1 to 5, short name in 7 to
                    ' 18, long name in 20 to 43.
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        ' A matching line with a blank long name is skipped and the search goes
                        ' on, so a later line for the same PLU can still supply the names.
                        If Mid(strLineaAsc, 20, 24).Trim = "" Then

                        Else
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea = intLinea + 1
                Loop
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(5)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Walks every row of the view by moving the grid's current row and reading the value at that
    ''' index, so the grid must already be bound to davVenta. With 3 rows, indexes 0, 1 and 2 are
    ''' visited.
    ''' </summary>
    Private Sub Calcula_totales()

        Inicializa_tot()

        ' The row count is kept in intJ, and Exhibe_Totales shows it in the days label.
        intJ = Val(davVenta.Count.ToString)

        For intI = 1 To intJ
            Try
                ' Moving the current row selects it, and UnSelect clears that highlight so the
                ' whole grid is not left marked.
                grdVenta.CurrentRowIndex = intI - 1
                grdVenta.UnSelect(grdVenta.CurrentRowIndex)
            Catch ex As Exception
            End Try
            Try
                ' Each column is summed inside its own Try, so a NULL or non-numeric value skips
                ' only that field of that row. For aImp values of 10.50 and 4.50 the total is
                ' 15.00.
                decTot(1) += CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("aImp").ToString)
            Catch ex As Exception
            End Try

            Try
                decTot(2) += CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("aIva").ToString)
            Catch ex As Exception
            End Try

            Try
                decTot(3) += CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("aTot").ToString)
            Catch ex As Exception
            End Try

            Try
                decTot(4) += CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("aCan").ToString)
            Catch ex As Exception
            End Try

            Try
                decTot(5) += CDec(davVenta.Item(grdVenta.CurrentRowIndex).Item("aPrp").ToString)
            Catch ex As Exception
            End Try
        Next
        ' Puts the selection back on the first row when the list is not empty.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.CurrentRowIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Prints the sums with thousands separators and two decimals. Quantity is shown with no
    ''' decimals.
    ''' </summary>
    Private Sub Exhibe_Totales()

        lblDias.Text = Format(intJ, "###0").ToString()
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString()
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString()
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString()
        lblPlus.Text = Format(decTot(4), "##0").ToString()
        ' The average price is gross divided by quantity. For a gross of 300.00 and a quantity of
        ' 4 it shows 75.00. With zero quantity the label stays blank from Inicializa_Totales.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString()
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

    ''' <summary>
    ''' Fetches the unfiltered result for the chosen dates and employee, and publishes the current
    ''' keys and names in the mod* variables the report form reads.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try

            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' Dates are passed to the procedures as yyyyMMdd text. Only the date part of each
            ' picker is used.
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            modFechaIni = strFechaIni
            modFechaFin = strFechaFin
            modMro = txtMro.Text
            modNol = strNomMro
            modNoc = strNcoMro
            modPlu = txtPlu.Text
            modNolPlu = strNomPlu
            modNocPlu = strNcoPlu
            If txtPlu.Text = "" Then
                modNolPlu = "TODOS LOS PLUS"
                modNocPlu = ""
            End If
            ' The length of the trimmed employee key picks the procedure. A length of 0 runs
            ' sp_FecMroPlu for everyone. Otherwise sp_FecMroPlu2 receives the key as @Mro plus its
            ' length, so "12" passes 2.
            intLmro = Val(Len(txtMro.Text.Trim))
            If intLmro = 0 Then
                modPlu = ""
                modNol = "TODOS LOS EMPLEADOS"
                modNoc = ""
                ' SQL Server runs a batch that starts with a procedure name as a call to that
                ' procedure, so this text works as an ordinary command.
                strVenta = "sp_FecMroPlu " & PreparaStr(strFechaIni) & "," & PreparaStr(strFechaFin)
            Else
                strVenta = "sp_FecMroPlu2 " & PreparaStr(strFechaIni) & "," & PreparaStr(strFechaFin) & ",@Mro," & PreparaStr(intLmro)
            End If
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            ' @Mro is always added. It is referenced only in the sp_FecMroPlu2 text, and it
            ' becomes DBNull when the box is blank.
            dapVenta.SelectCommand.Parameters.AddWithValue("@Mro", ParametroStr(txtMro.Text))
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            If dasVenta Is Nothing = False Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                ' From here on, date changes reload the grid.
                bolFecha = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

        ' Runs after every fetch, so the zeroing option also applies to freshly loaded rows.
        Validar_PrecioCero()
    End Sub

    ''' <summary>
    ''' When position 87 of modOpciones is "1", amounts, tax, gross and aPrp are set to zero in the
    ''' in-memory rows, so the grid, the totals and the reports show no money values. Quantities are
    ''' kept.
    ''' </summary>
    Private Sub Validar_PrecioCero()
        If Mid(modOpciones, 87, 1) = "1" Then
            For intI = 0 To davVenta.Count - 1
                davVenta(intI).Item("aImp") = 0
                davVenta(intI).Item("aIva") = 0
                davVenta(intI).Item("aTot") = 0
                davVenta(intI).Item("aPrp") = 0
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clearing the text boxes can raise their TextChanged handlers. Limite_Fechas then resets both
    ''' pickers to the full available range.
    ''' </summary>
    Private Sub Inicializar_campos()
        txtMro.Text = ""
        txtPlu.Text = ""
        lblCveGpo.Text = ""
        lblGpo.Text = ""
        lblNombre.Text = ""
        lblDescripcion.Text = ""
        modPlu = ""
        modNol = ""
        modNoc = ""
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Limits both pickers to the first and last dates present in AnvVtaTot. If either scalar
    ''' cannot become a Date, for example on an empty table, that bound falls back to today.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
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

            ' Failures while setting the ranges or the values reach the empty outer Catch and are
            ' ignored.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            ' Start is set to the earliest date and end to the latest, so the first fetch covers
            ' every stored day.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Clears slots 1 to intMax before summing, so totals never carry over between refreshes.
    ''' </summary>
    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Builds an inline SQL literal. Blank text becomes NULL without quotes, and embedded quotes
    ''' are doubled, so O'Neil becomes 'O''Neil'. Trimming happens after the quotes are doubled.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return "'" & strValor.Trim & "'"
        End If

    End Function

    ''' <summary>
    ''' Parameter value for commands: trimmed text, or DBNull when blank.
    ''' </summary>
    Private Function ParametroStr(ByVal strValor As String) As Object

        If strValor.Trim = "" Then
            Return DBNull.Value
        Else
            Return strValor.Trim
        End If

    End Function

    ''' <summary>
    ''' Loads the whole PLU catalog once into davCatPlu, where the name lookup scans it.
    ''' </summary>
    Private Sub Cargar_CatPlus()

        Try

            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlCommand(strCatPlu, cnnBDANV)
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

    ''' <summary>
    ''' Resets keys, labels and date range, then filters and re-totals the current view.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Procesa_grid()
        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds the report heading from the stored dates and, if a group is chosen, adds the group
    ''' code and name. It then fills in the "all" captions for an empty PLU or employee, hands
    ''' davVenta to the report form, and logs the action.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            modFechas = "Ventas Del " & modFec1 & " al " & modFec2
            If lblCveGpo.Text <> "" Then
                modFechas = modFechas & "  -  Gpo:" & lblCveGpo.Text & " " & lblGpo.Text
            End If
            If txtPlu.Text = "" Then
                modNolPlu = "TODOS LOS PLUS"
                modNocPlu = ""
            End If
            Try
                intLmro = Val(Len(txtMro.Text.Trim))
            Catch ex As Exception
                intLmro = 0
            End Try
            If intLmro = 0 Then
                modPlu = ""
                modNol = "TODOS LOS EMPLEADOS"
                modNoc = ""
            End If
            ' The report form reads the report number from modRep and the rows from modDataView.
            ' Here 24 is passed for the table report.
            modRep = 24
            modDataView = davVenta
            Dim frmAnv_ImpReportes As New frmAnv_ImpReportes
            frmAnv_ImpReportes.ShowDialog()
            frmAnv_ImpReportes.Dispose()

            ' Registra_seguridad records the action, with strTipo and strActividad set first.
            strTipo = "R"
            strActividad = "Reporte: Ventas por empleado - plu"
            Call Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        ' After printing, the grid is fetched and totalled again, so any group rebuild is replaced
        ' by the plain procedure result.
        Exhibe_grid()
        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Same hand-off as printing, with report number 25 for the bar chart. Unlike printing, the
    ''' grid is not reloaded afterwards.
    ''' </summary>
    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Try
            modRep = 25
            modDataView = davVenta
            Dim frmAnv_ImpReportes As New frmAnv_ImpReportes
            frmAnv_ImpReportes.ShowDialog()
            frmAnv_ImpReportes.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por empleado-plu - Barras"
            Call Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Lists the PLUs of the group whose code is in lblCveGpo by joining group headers,
    ''' group-to-PLU links and the PLU catalog. Asignar_Sta compares against davGpo's aPlu column.
    ''' </summary>
    Private Sub Carga_Gpo()


        Try

            cnnBDGpo.ConnectionString = modstrcnnBDANV
            cnnBDGpo.Open()

            strGpo = "SELECT AnvGpoPdv.AnvGpoPdv_Cve AS aGpo, AnvGpoPdv.AnvGpoPdv_Des AS aDes, " & _
            "AnvGplPdv.AnvGplPdv_Plu AS aPlu, AnvCatPlu.AnvCat_Nol AS aNol, AnvCatPlu.AnvCat_Noc AS aNoc " & _
            "FROM   AnvGpoPdv INNER JOIN AnvGplPdv ON AnvGpoPdv.AnvGpoPdv_Cve = AnvGplPdv.AnvGplPdv_Gpo " & _
            "INNER JOIN AnvCatPlu ON AnvGplPdv.AnvGplPdv_Plu = AnvCatPlu.AnvCat_Plu " & _
            "WHERE AnvGpoPdv.AnvGpoPdv_Cve = @Gpo"
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDGpo)
            dapGpo.SelectCommand.Parameters.AddWithValue("@Gpo", ParametroStr(lblCveGpo.Text))
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tblGpo")
            datGpo = dasGpo.Tables("tblGpo")

            If dasGpo Is Nothing = False Then
                davGpo = New DataView
                davGpo = dasGpo.Tables("tblGpo").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDGpo.Close()
            cnnBDGpo.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The group dialog returns the group code in modClave and its name in modNol. An empty code
    ''' means nothing was picked and the current view is kept.
    ''' </summary>
    Private Sub ConsultarGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripMenuItem.Click
        Dim frmAnv_ConsultarGruposPdv As New frmAnv_ConsultarGruposPdv
        frmAnv_ConsultarGruposPdv.ShowDialog()
        frmAnv_ConsultarGruposPdv.Dispose()

        If modClave = "" Then
            Exit Sub
        End If

        lblCveGpo.Text = modClave
        lblGpo.Text = modNol
        ' bLoad is False once loading has finished, so picking a group fetches fresh rows before
        ' marking them.
        If bLoad = False Then
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Exhibe_GridGpo()
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
        ' Marking and rebuilding must come before Procesa_grid, so that the filter and the totals
        ' act on the rebuilt view.
        Asignar_Sta()
        Procesa_grid()

    End Sub

    ''' <summary>
    ''' Runs the same fetch as Exhibe_grid, so group marking starts from the plain procedure result
    ''' for the current dates and employee.
    ''' </summary>
    Private Sub Exhibe_GridGpo()

        Try

            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            modFechaIni = strFechaIni
            modFechaFin = strFechaFin
            modMro = txtMro.Text
            modNol = strNomMro
            modNoc = strNcoMro
            modPlu = txtPlu.Text
            modNolPlu = strNomPlu
            modNocPlu = strNcoPlu
            If txtPlu.Text = "" Then
                modNolPlu = "TODOS LOS PLUS"
                modNocPlu = ""
            End If
            Try
                intLmro = Val(Len(txtMro.Text.Trim))
            Catch ex As Exception
                intLmro = 0
            End Try
            If intLmro = 0 Then
                modPlu = ""
                modNol = "TODOS LOS EMPLEADOS"
                modNoc = ""
                strVenta = "sp_FecMroPlu " & PreparaStr(strFechaIni) & "," & PreparaStr(strFechaFin)
            Else
                strVenta = "sp_FecMroPlu2 " & PreparaStr(strFechaIni) & "," & PreparaStr(strFechaFin) & ",@Mro," & PreparaStr(intLmro)
            End If
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dapVenta.SelectCommand.Parameters.AddWithValue("@Mro", ParametroStr(txtMro.Text))
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            If dasVenta Is Nothing = False Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                bolFecha = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

        Validar_PrecioCero()

    End Sub
    ''' <summary>
    ''' Sets aSta to "1" on rows whose PLU is in the chosen group and "0" on every other row. It
    ''' then keeps only the marked rows, by moving them into a holding view, replacing davVenta and
    ''' copying them back.
    ''' </summary>
    Private Sub Asignar_Sta()

        ' Every row is reset first, so marks from an earlier group do not survive.
        For intI = 0 To davVenta.Count - 1
            davVenta.Item(intI).Item("aSta") = "0"
        Next

        'Carga grupo(s)
        Carga_Gpo()
        If strGpo <> "" Then
            For intI = 0 To davVenta.Count - 1
                Try
                    strPlu = davVenta.Item(intI).Item("aPlu")
                Catch ex As Exception
                    strPlu = ""
                End Try
                If strPlu <> "" Then
                    ' Each sales row is checked against every PLU in the group. The comparison is
                    ' exact, so padding must match on both sides.
                    For intJ = 0 To davGpo.Count - 1
                        If strPlu = davGpo.Item(intJ).Item("aPlu") Then
                            davVenta.Item(intI).Item("aSta") = "1"
                            Exit For
                        End If
                    Next
                End If
            Next
        End If

        ' Both connections are opened here because Inicia_DavVenta5 and Inicia_DavVenta1 fill
        ' through them without opening them.
        cnnBDANV.ConnectionString = modstrcnnBDANV
        cnnBDANV.Open()
        cnnBDANV5.ConnectionString = modstrcnnBDANV
        cnnBDANV5.Open()

        ' Creates the holding view with the AnvMroPluFec column layout. The marked rows must be
        ' copied into it before davVenta is replaced.
        Inicia_DavVenta5()

        For intI = 0 To davVenta.Count - 1
            If davVenta.Item(intI).Item("aSta") = "1" Then
                Try
                    ' Only the nine listed columns are copied. Any other column of the new row
                    ' keeps its default.
                    Dim NewRow5 As DataRowView = davVenta5.AddNew
                    NewRow5.BeginEdit()
                    NewRow5.Item("aPlu") = davVenta.Item(intI).Item("aPlu")
                    NewRow5.Item("aNol") = davVenta.Item(intI).Item("aNol")
                    NewRow5.Item("aNoc") = davVenta.Item(intI).Item("aNoc")
                    NewRow5.Item("aCan") = davVenta.Item(intI).Item("aCan")
                    NewRow5.Item("aImp") = davVenta.Item(intI).Item("aImp")
                    NewRow5.Item("aIva") = davVenta.Item(intI).Item("aIva")
                    NewRow5.Item("aTot") = davVenta.Item(intI).Item("aTot")
                    NewRow5.Item("aSta") = davVenta.Item(intI).Item("aSta")
                    NewRow5.Item("aPrp") = davVenta.Item(intI).Item("aPrp")
                    NewRow5.EndEdit()
                Catch ex As Exception
                End Try
            End If
        Next

        ' Replaces davVenta with a freshly queried view of the same layout. The held rows are then
        ' appended to it.
        Inicia_DavVenta1()

        For intI = 0 To davVenta5.Count - 1
            Try
                Dim NewRow5 As DataRowView = davVenta.AddNew
                NewRow5.BeginEdit()
                NewRow5.Item("aPlu") = davVenta5.Item(intI).Item("aPlu")
                NewRow5.Item("aNol") = davVenta5.Item(intI).Item("aNol")
                NewRow5.Item("aNoc") = davVenta5.Item(intI).Item("aNoc")
                NewRow5.Item("aCan") = davVenta5.Item(intI).Item("aCan")
                NewRow5.Item("aImp") = davVenta5.Item(intI).Item("aImp")
                NewRow5.Item("aIva") = davVenta5.Item(intI).Item("aIva")
                NewRow5.Item("aTot") = davVenta5.Item(intI).Item("aTot")
                NewRow5.Item("aSta") = davVenta5.Item(intI).Item("aSta")
                NewRow5.Item("aPrp") = davVenta5.Item(intI).Item("aPrp")
                NewRow5.EndEdit()
            Catch ex As Exception
            End Try
        Next
        ' Rebinding shows the rebuilt view. A binding error is ignored.
        Try
            grdVenta.DataSource = davVenta
        Catch ex As Exception
        End Try


        cnnBDANV.Close()
        cnnBDANV.Dispose()

        cnnBDANV5.Close()
        cnnBDANV5.Dispose()

    End Sub

    Private Sub Inicia_DavVenta()
        Try
            strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " & _
            "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 5) AS aCat, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) " & _
            "AS aSub, AnvVtaPluLoc_NombLar AS aNol,AnvVtaPluLoc_NombCor AS aNoc,SUM(AnvVtaPluLoc_VtaImporte) " & _
            "AS aImp,SUM(AnvVtaPluLoc_Iva) AS aIva,SUM(AnvVtaPluLoc_VtaUnidades) AS aCan,SUM(AnvVtaPluLoc_CancImporte) AS " & _
            "aCai,SUM(AnvVtaPluLoc_CancUnidades) AS aCau,SUM(AnvVtaPluLoc_CancRegs) AS aCar,SUM(AnvVtaPluLoc_VtaImporte + " & _
            "AnvVtaPluLoc_Iva) AS aTot,AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) " & _
            "AS aPrp,'-' AS aNSup,'-' AS aNCat,'-' AS aNSub,0.0000 AS aExt,0.0000 AS aUti,0.0000 AS aCto,0.0000 AS aPre," & _
            "0.0000 AS aDif,0.0000 AS aRea,0.0000 AS aIde,0 as aSta,'-' AS aTip,'' AS aLoc,'' AS aNomLoc,0 as aSta2 " & _
            "FROM AnvVtaPluLoc WHERE AnvVtaPluLoc_PLU = 'xxxxx' " & _
            " GROUP BY AnvVtaPluLoc_Plu,AnvVtaPluLoc_NombLar,AnvVtaPluLoc_NombCor "
        Catch ex As Exception
        End Try
        Try
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If dasVenta Is Nothing = False Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                bolFecha = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the holding view from AnvMroPluFec, using the dates saved by the last fetch and a
    ''' fixed employee key. It relies on cnnBDANV5 already being open.
    ''' </summary>
    Private Sub Inicia_DavVenta5()

        Try
            strVenta5 = "SELECT AnvMroPluFec_Fec AS aFec, AnvMroPluFec_Mro AS aMro, AnvMroPluFec_NolMro AS aNomMro, AnvMroPluFec_Plu AS aPlu, AnvMroPluFec_NolPlu AS aNol, AnvMroPluFec_NocPlu AS aNoc, AnvMroPluFec_Can AS aCan, AnvMroPluFec_Imp AS aImp, AnvMroPluFec_Iva AS aIva, AnvMroPluFec_Imp + AnvMroPluFec_Iva AS aTot, 0 AS aSta, 0.0000 AS aPrp FROM AnvMroPluFec WHERE (AnvMroPluFec_Mro = " & PreparaStr("xxxx") & ") AND (AnvMroPluFec_Fec >= CONVERT(DATETIME, " & PreparaStr(strFechaIni) & ", 102)) AND (AnvMroPluFec_Fec <= CONVERT(DATETIME, " & PreparaStr(strFechaFin) & ", 102))"
        Catch ex As Exception

        End Try

        Try
            dapVenta5.SelectCommand = New SqlCommand(strVenta5, cnnBDANV5)
            dasVenta5 = New DataSet
            dapVenta5.Fill(dasVenta, "tblVenta5")
            datVenta5 = dasVenta.Tables("tblVenta5")
            If dasVenta5 Is Nothing = False Then
                davVenta5 = New DataView
                davVenta5 = dasVenta.Tables("tblVenta5").DefaultView
                bolFecha = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta5.Dispose()
            dasVenta5.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same query as Inicia_DavVenta5, but through cnnBDANV into davVenta, which replaces the view
    ''' the grid was bound to.
    ''' </summary>
    Private Sub Inicia_DavVenta1()
        Try
            strVenta = "SELECT AnvMroPluFec_Fec AS aFec, AnvMroPluFec_Mro AS aMro, AnvMroPluFec_NolMro AS aNomMro, AnvMroPluFec_Plu AS aPlu, AnvMroPluFec_NolPlu AS aNol, AnvMroPluFec_NocPlu AS aNoc, AnvMroPluFec_Can AS aCan, AnvMroPluFec_Imp AS aImp, AnvMroPluFec_Iva AS aIva, AnvMroPluFec_Imp + AnvMroPluFec_Iva AS aTot, 0 AS aSta, 0.0000 AS aPrp FROM AnvMroPluFec WHERE (AnvMroPluFec_Mro = " & PreparaStr("xxxx") & ") AND (AnvMroPluFec_Fec >= CONVERT(DATETIME, " & PreparaStr(strFechaIni) & ", 102)) AND (AnvMroPluFec_Fec <= CONVERT(DATETIME, " & PreparaStr(strFechaFin) & ", 102))"
        Catch ex As Exception
        End Try
        Try
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If dasVenta Is Nothing = False Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                bolFecha = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
        End Try
    End Sub

End Class
