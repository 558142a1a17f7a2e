' Shows sales rows by employee and category from vwAnvVtaMroCat in a grid, filtered in memory by
' employee code, category prefix and date range, with totals recomputed on every change. On load
' the date pickers are limited to the smallest and largest dates in AnvVtaTot, the whole view is
' read once into datVenta, and its default view davVenta is bound to the grid. Each text or date
' change rebuilds strFiltro, applies it as the view's RowFilter and passes the same text to
' DataTable.Compute, so the totals always describe the visible rows. Employee names come from
' vwMros, while category names come either from vwCatPlu held in memory or from a fixed-width CSV
' file, chosen by a flag character in modVecRep. The filter, dates and view reach other forms
' through shared module variables.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient


Public Class frmAnv_MroCat
    Inherits System.Windows.Forms.Form

    '* * * V E N T A   E M P L E A D O   X   C A T E G O R I A * * *
    '- Nueva columna Promedio por Plu - Dic/2020
    '==============================================================
    Private cnnBDANV As New SqlConnection
    Private cnnBDAnvfac As New SqlConnection
    Private cnnBDAnvMro As New SqlConnection
    Private frmConsultaMro As New frmAnv_ConsultaMeseros()
    Private frmConsultaPlu As New frmAnv_ConsultarCat()

    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable

    Private dapCatPlu As New SqlDataAdapter
    Private dasCatPlu As New DataSet
    Private cmdCatPlu As New SqlCommand
    Private strCatPlu As String
    Private davCatPlu As New DataView
    Private datCatPlu As New DataTable

    Private cmdDatos As New SqlCommand
    Private darDatos As SqlDataReader
    Private cnnBDAnvFec As New SqlConnection
    Private cmdAnv As SqlCommand
    Private strAnv As String
    Private datFecha1 As Date
    Private datFecha2 As Date

    Private strFiltro As String
    Private intI As Integer
    Private intJ As Integer

    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    ''' <summary>
    ''' Slots 1 to 4 hold net sales, tax, gross sales and quantity; slot 0 is never used, and intMax
    ''' bounds the reset loop.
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
    ''' Built from the drive part of the current directory, so a current directory of "C:\Apps"
    ''' gives "C:\TrfAnv".
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir, 1, 2) + "\" + "TrfAnv"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Order matters: Inicializar_campos sets the picker dates and clears the text boxes, and their
    ''' change events run Procesa_grid while datVenta is still empty, so no filter is applied yet;
    ''' Exhibe_grid then loads the data and the next Procesa_grid filters it.
    ''' </summary>
    Private Sub frmAnv_MroCat_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()

        ' When the fourteenth character of modVecRep is "1", the category catalog is loaded into
        ' memory once; otherwise each category lookup reads the CSV file again.
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If

        Cursor.Current = Cursors.Default

        Dim objclaseResizeForm As New claseResizeForm
        objclaseResizeForm.ResizeForm(Me, mWidht, mHeight)

        mGrd = grdVenta
        objclaseResizeForm.ResizeGrid()

        Me.CenterToScreen()

        Dim objLogo As New claseLogoSierra
        objLogo.clase_ExhibeLogo()

        ' A missing logo or icon is ignored so the form still opens.
        Try
            Me.PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try

        txtMro.Focus()

    End Sub
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' CurrentRowIndex is -1 when the grid has no current row.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) = -1 Then Exit Sub
        grdVenta.Select(grdVenta.CurrentRowIndex)
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the code to five characters to match the padded aPlu values and the first five
        ' characters of each CSV line, so "12" becomes "12" followed by three spaces.
        strNumPlu = (txtPlu.Text.Trim) & Strings.StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        Procesa_grid()
        lblDescripcion.Text = strNomPlu

    End Sub

    Private Sub txtMro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged

        ' Pads to four characters; Math.Max keeps the repeat count from going negative when more
        ' than four characters are typed, and the padding is trimmed again before the query.
        strNumMro = (txtMro.Text.Trim) & Strings.StrDup(Math.Max(0, 4 - Len(txtMro.Text)), " ")
        Asignar_nombreCompletoMro()
        Procesa_grid()
        lblNombre.Text = strNomMro

    End Sub

    ''' <summary>
    ''' The lookup dialog returns the chosen code in modClave, and an empty value means nothing was
    ''' chosen; setting txtMro.Text raises TextChanged, which refilters the grid.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        frmConsultaMro.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
            Exit Sub
        End If
        txtMro.Text = modClave
        lblNombre.Text = modNol
    End Sub

    ''' <summary>
    ''' Same pattern as the employee lookup, filling the category box instead.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        frmConsultaPlu.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
            Exit Sub
        End If
        txtPlu.Text = modClave
        lblDescripcion.Text = modNol
    End Sub

    Private Sub Procesa_grid()

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
        Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub Ejecuta_Proceso()


        ' Builds clauses in DataView expression syntax; for example employee "15" gives "(aMro =
        ' '15')" and category "AB" gives a prefix match "(aCat LIKE 'AB*')".
        strFilMro = "(aMro = " & PreparaStr(txtMro.Text) & ")"
        strFilPlu = "(aCat LIKE " & PreparaStr(EscapaLike(txtPlu.Text) + "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")
        ' Both date bounds are inclusive and are compared as short date strings.
        strFilFecha = "(aFec >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) & " AND aFec <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"
        ' An empty box drops its clause, so the date clause is the only one present in all four
        ' combinations.
        If txtMro.Text = "" Then
            If txtPlu.Text = "" Then
                strFiltro = strFilFecha
            Else
                strFiltro = strFilPlu & " AND " & strFilFecha
            End If

        Else
            If txtPlu.Text = "" Then
                strFiltro = strFilMro & " AND " & strFilFecha
            Else
                strFiltro = strFilMro & " AND " & strFilPlu & " AND " & strFilFecha

            End If
        End If


        ' Skipped while the table is empty, as during the first call on load; modStrFiltro shares
        ' the active filter with other forms.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' Shares the first ten characters of each picker's text with other forms.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    ''' <summary>
    ''' Looks up the employee name in vwMros, using the second column and falling back to the third
    ''' when that is empty; a blank code is sent as DBNull, and "aMro = NULL" matches no row under
    ''' default ANSI null handling, so the name stays empty.
    ''' </summary>
    Private Sub Asignar_nombreCompletoMro()
        strNomMro = ""
        Try
            ' The connection is closed and disposed in Finally, so each call sets the connection
            ' string and opens it again.
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            strMro = "SELECT * FROM vwMros WHERE aMro = @aMro"
            cmdDatos = New SqlCommand(strMro, cnnBDAnvMro)
            If strNumMro.Trim = "" Then
                cmdDatos.Parameters.AddWithValue("@aMro", DBNull.Value)
            Else
                cmdDatos.Parameters.AddWithValue("@aMro", strNumMro.Trim)
            End If
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read = True Then
                    strNomMro = darDatos.GetString(1)
                    If Len(strNomMro) = 0 Then strNomMro = darDatos.GetString(2)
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
    Private Sub Calcula_totales()
        Inicializa_tot()
        ' Counts the rows left visible by the current filter; Exhibe_Totales shows this count in
        ' lblDias.
        intJ = Val(davVenta.Count.ToString)

        If datVenta.Rows.Count <> 0 Then
            Try
                ' Compute returns DBNull when no rows match, so the assignment throws and the
                ' catch leaves the totals at the zeros set by Inicializa_tot.
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)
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
        ' The average per unit is gross over quantity, for example 1,500.00 over 12 units shows
        ' 125.00; with zero quantity the label stays blank from Inicializa_Totales.
        If decTot(4) <> 0 Then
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
    ''' <summary>
    ''' Reads the whole view once; every later filter and total works on this in-memory copy without
    ''' going back to the database.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strVenta = "SELECT * FROM vwAnvVtaMroCat"

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")

            If Not dasVenta Is Nothing Then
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
        txtPlu.Text = ""
        lblDescripcion.Text = ""

        txtMro.Text = ""
        lblNombre.Text = ""

        Limite_Fechas()

    End Sub
    ''' <summary>
    ''' Sets both pickers to the full range of dates found in AnvVtaTot; if either query fails,
    ''' including when an empty table returns NULL, that bound falls back to Today.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)

            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try

            ' Both limits are set before the text so the assigned dates fall within range;
            ' assigning the text raises ValueChanged and so runs Procesa_grid.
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
    ''' A blank value yields the unquoted word NULL; otherwise apostrophes are doubled and the
    ''' trimmed value is quoted, so "O'Ryan " becomes 'O''Ryan'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then Return "NULL"
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function
    ''' <summary>
    ''' Finds the category name for strNumPlu, either by scanning the in-memory catalog or by
    ''' reading the CSV file, and leaves strNomPlu empty when no match is found.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""
            modNoc = ""
            ' Linear scan for the padded code; the matching row's aNol goes to modNol and
            ' strNomPlu and its aNoc to modNoc, with an empty string when a value cannot be
            ' trimmed.
            For intI = 0 To davCatPlu.Count - 1
                If strNumPlu = davCatPlu(intI)("aPlu") Then
                    Try
                        modNol = davCatPlu(intI)("aNol").Trim
                    Catch ex As Exception
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu(intI)("aNoc").Trim
                    Catch ex As Exception
                        modNoc = ""
                    End Try
                    lblDescripcion.Text = modNol
                    strNomPlu = modNol
                    Exit For
                End If
            Next intI

        Else
            Try
                ' Fixed-width lines: characters 1-5 hold the code, 7-18 the short name kept in
                ' strNcoPlu, and 20-43 the description; a matching line with a blank description
                ' is passed over and the search goes on.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)
                While Not EOF(5)
                    strLineaAsc = LineInput(5)

                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            FileClose(5)
                            Exit While
                        End If
                    End If
                    intLinea += 1
                End While
                Exit Sub

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            Finally
                ' Closes file number 5 on every path, including after the early close on a match.
                FileClose(5)
            End Try
        End If
        Return
    End Sub
    ''' <summary>
    ''' Loads vwCatPlu into davCatPlu for lookups in Asignar_nombreCompleto; it is called only when
    ''' the modVecRep flag is set.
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

            If Not dasCatPlu Is Nothing Then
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
    ''' Clears both boxes and resets the dates to the full range, then refilters and recomputes the
    ''' totals.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Inicializar_campos()
        Procesa_grid()

        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' The report number and the filtered view are passed to the print form through shared
            ' variables, so the printout matches the grid; after the dialog closes, the action is
            ' recorded by Registra_seguridad with type "R".
            modRep = 21
            modDataView = davVenta
            Dim frmImprimir As New frmAnv_ImpReportes
            frmImprimir.ShowDialog()
            frmImprimir.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Ventas de empleados por categotia"
            Registra_seguridad()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
