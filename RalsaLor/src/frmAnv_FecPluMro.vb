' Shows sales for a date range, optionally narrowed to one PLU and to waiters whose code starts
' with the typed text, with column totals underneath. Each change of date, PLU or waiter reloads
' the data with Exhibe_grid, then calls Procesa_grid to filter by waiter, recompute the totals and
' rebind the grid. Typing a PLU or waiter code also looks up its name: the name comes from the PLU
' catalog view or a fixed-width text file, and from the waiter view. The date pickers are limited
' to the first and last dates in AnvVtaTot. Module-level variables carry the dates, filter and
' current view to the report form opened by the print and chart buttons.
#Region "Imports"
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Math
#End Region

Partial Public Class frmAnv_FecPluMro

#Region "Declaraciones"

    ''' <summary>
    ''' Lookup dialogs that are built once and reused on every menu click, so each dialog is shown
    ''' again rather than rebuilt.
    ''' </summary>
    Private frmConsultaMro As New frmAnv_ConsultaMeseros
    Private frmConsultaPlu As New frmAnv_ConsultarPlus

    Private cnnBDANV As New SqlConnection
    Private cnnBDAnvfac As New SqlConnection
    Private cnnBDAnvMro As New SqlConnection
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    ''' <summary>
    ''' Current view bound to grdVenta; Exhibe_grid replaces it with the DefaultView of each newly
    ''' loaded table, so any earlier RowFilter is dropped on reload.
    ''' </summary>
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
    Private cmdAnv As New SqlCommand
    Private strAnv As String
    Private datFecha1 As Date
    Private datFecha2 As Date
    Private strFiltro As String
    Private strSup As String
    Private strTip As String
    Private intSup As Integer
    Private intTip As Integer
    Private intLplu As Integer

    Private strFechaIni As String
    Private strFechaFin As String
    Private strFecha As String
    ''' <summary>
    ''' Stays False until the first successful load, so the ValueChanged events raised while
    ''' Limite_Fechas sets the pickers do not trigger a query.
    ''' </summary>
    Private bolFecha As Boolean = False
    Private intI As Integer
    Private intJ As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    ''' <summary>
    ''' Totals indexed 1 to 5 (net, VAT, gross, quantity, average); index 0 is never written.
    ''' </summary>
    Private decTot(5) As Decimal

    ''' <summary>
    ''' Upper index cleared by Inicializa_tot; it must match the highest decTot slot in use.
    ''' </summary>
    Private intMax As Integer = 5
    Private ctrStrTot(5) As String

    Private strFilFecha As String
    Private strFilPlu As String
    Private strFilMro As String
    Private strImpIni As String
    Private strImpFin As String
    Private strFacIni As String
    Private strFacFin As String
    Private strLoc As String

    Private strNumMro As String
    Private strNomMro As String
    Private strNcoMro As String

    Private strMro As String
    Private strLineaAsc As String

    Private strPlux As String
    Private strNomPlu As String
    Private strNcoPlu As String

    Private strNumPlu As String
    Private strPlu As String
    Private strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Drive of the current directory plus the folder name, e.g. a current directory of "C:\Apps"
    ''' gives "C:\TrfAnv".
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir(), 1, 2) + "\TrfAnv"
    Private intLinea As Integer

#End Region

#Region "Load"

    ''' <summary>
    ''' Order matters: fields and date limits are set first, then data is loaded and filtered, and
    ''' the PLU catalog is loaded last, when character 14 of modVecRep is "1".
    ''' </summary>
    Private Sub frmAnv_FecPluMro_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        Inicializar_campos()

        modNol = ""
        modNoc = ""

        Exhibe_grid()
        Procesa_grid()

        'Cargar descripcion Plu
        If Mid(modVecRep, 14, 1) = "1" Then Cargar_CatPlus()

        Dim clsLogo As claseLogoSierra
        Dim clsResizeForm As New claseResizeForm

        ' mGrd is assigned right before ResizeGrid, which takes no argument, so the grid to resize
        ' has to be set first.
        clsResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        clsResizeForm.ResizeGrid()
        CenterToScreen()

        clsLogo = New claseLogoSierra
        clsLogo.clase_ExhibeLogo()
        ' Logo and icon failures are swallowed so the form still opens without them.
        Try
            PicLogo.Image = clsLogo.clase_picLogo1c
        Catch ExcExc As Exception
        End Try

        Try
            Me.Icon = clsLogo.clase_icon
        Catch ExcExc As Exception
        End Try

        txtPlu.Focus()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "Eventos"

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            ' Selects the whole current row after a click or double-click.
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        ' Filtros de fechas
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        ' Filtros de fechas
        If bolFecha Then
            Exhibe_grid()
            Procesa_grid()
        End If

    End Sub

    Private Sub txtMro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged

        ' Pads the code with spaces to 4 characters, using the untrimmed length, e.g. "12" becomes
        ' "12  ", so it matches the fixed-width aMro values.
        strNumMro = txtMro.Text.Trim & StrDup(4 - Len(txtMro.Text), " ")
        Asignar_nombreCompletoMro()
        ' Reloads from the database before filtering, so clearing the box also drops the previous
        ' waiter filter.
        Exhibe_grid()
        Procesa_grid()
        lblNombre.Text = strNomMro
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged

        ' Pads the PLU to 5 characters, e.g. "123" becomes "123  ", to match aPlu and the first
        ' five columns of the text file.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        Exhibe_grid()
        Procesa_grid()
        lblDescripcion.Text = strNomPlu
    End Sub

    Private Sub cmnuMro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMro.Click

        ' The dialog returns its choice through modClave; an empty value means nothing was picked.
        frmConsultaMro.ShowDialog()

        If modClave = "" Then
            txtMro.Focus()
            Exit Sub
        End If

        ' Setting the text raises txtMro_TextChanged when the value changes, which reloads the
        ' grid; the lookup below then fills the name label.
        txtMro.Text = modClave
        strNumMro = txtMro.Text.Trim & StrDup(4 - Len(txtMro.Text), " ")
        Asignar_nombreCompletoMro()
        lblNombre.Text = strNomMro
    End Sub

    Private Sub cmnuPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPlu.Click

        frmConsultaPlu.ShowDialog()

        If modClave = "" Then
            txtPlu.Focus()
            Exit Sub
        End If

        ' Setting the text raises txtPlu_TextChanged when the value changes, which reloads the
        ' data for this PLU.
        txtPlu.Text = modClave
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        lblDescripcion.Text = strNomPlu
    End Sub

#End Region

#Region "Funciones"

    ''' <summary>
    ''' Applies the filter and totals to the view loaded by Exhibe_grid, then rebinds it, so
    ''' Exhibe_grid must run first for the results to reflect new criteria.
    ''' </summary>
    Private Sub Procesa_grid()
        'Prepara grid al inicio o despues cada cambio en cantidad de opciones de articulos.

        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta

    End Sub

    Private Sub Ejecuta_Proceso()
        'Procest el grid, filtrando un usuario

        strFilMro = "(aMro LIKE " + PreparaStr(EscapaLike(txtMro.Text) + "*") + ")"

        ' FILTROS ( MESERO)
        If txtMro.Text <> "" Then
            strFiltro = strFilMro
            ' The filter is applied only when there are rows; with an empty box strFiltro is
            ' blank, so Compute totals the whole table.
            If datVenta.Rows.Count <> 0 Then davVenta.RowFilter = strFiltro
        Else
            strFiltro = ""
        End If
        ' Published for the report form together with the two dates below.
        modStrFiltro = strFiltro

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' Keeps the first 10 characters of the pickers' displayed text.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)

    End Sub

    Private Sub Asignar_nombreCompletoMro()

        strNomMro = ""

        Try
            ' Abre la conecion
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()

            ' Looks up the padded waiter code; the name is column 1, falling back to column 2 when
            ' column 1 is empty.
            strMro = "SELECT * FROM vwMros WHERE aMro = " & PreparaStr(strNumMro)
            cmdDatos = New SqlCommand(strMro, cnnBDAnvMro)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    strNomMro = darDatos.GetString(1)
                    If Len(strNomMro) = 0 Then strNomMro = darDatos.GetString(2)
                End If
            End If
        Catch ExcExc As Exception
            ' On any error the name stays blank and the message is shown.
            MessageBox.Show(ExcExc.Message.ToString, "Status", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
            cnnBDAnvMro.Close()
            cnnBDAnvMro.Dispose()
        End Try
    End Sub

    Private Sub Asignar_nombreCompleto()

        strNomPlu = ""
        'Buscando catalogo del tiendabd
        If Mid(modVecRep, 14, 1) = "1" Then

            modNol = ""
            modNoc = ""

            ' Actual
            For intI = 0 To davCatPlu.Count - 1
                ' Linear scan of the catalog view; the first matching code wins.
                If strNumPlu = davCatPlu.Item(intI).Item("aPlu") Then
                    ' Trim on a null column raises an error, which is caught so a missing name
                    ' becomes blank.
                    Try
                        modNol = davCatPlu.Item(intI).Item("aNol").Trim
                    Catch ExcExc As Exception
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu.Item(intI).Item("aNoc").Trim
                    Catch ExcExc As Exception
                        modNoc = ""
                    End Try

                    lblDescripcion.Text = modNol
                    strNomPlu = modNol

                    Exit For
                End If
            Next

        Else
            Try
                FileOpen(5, strPathTrf + "\" + strPluToCsv, OpenMode.Input)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    ' Fixed-width line: code in columns 1 to 5, short name in 7 to 18, description
                    ' in 20 to 43.
                    strPlux = Mid(strLineaAsc, 1, 5)

                    If strPlux = strNumPlu Then
                        ' A matching line with a blank description is skipped and the search goes
                        ' on, so a later line for the same code can supply the name.
                        If Not Mid(strLineaAsc, 20, 24).Trim() = "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim()
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim()
                            FileClose(5)
                            Exit Sub
                        End If

                    End If

                    intLinea += 1
                Loop
            Catch Excp As Exception
                MessageBox.Show(Excp.Message.ToString, "Status", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

            Finally
                FileClose(5)
            End Try
        End If
        '-------------------------------------------
    End Sub

    Private Sub Calcula_totales()
        'Calcula los totales por columnas.

        Call Inicializa_tot()
        'si se agrega alguna columna con totales modificar intMax con el dato de la columna a registrar.

        intJ = Val(davVenta.Count.ToString()) 'Registros

        ' An empty table skips Compute, so every total stays 0 after Inicializa_tot.
        If datVenta.Rows.Count <> 0 Then

            ' Errors are swallowed and any total not yet assigned stays 0.
            Try

                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro) 'sin iva
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro) 'iva
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro) 'total iva
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro) 'plus
                decTot(5) = datVenta.Compute("SUM(aPrp)", strFiltro) 'promedio plu

            Catch ExcExc As Exception
            End Try

        End If
    End Sub
    Private Sub Exhibe_Totales()

        ' Shows the row count of the filtered view.
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        ' Average price is gross total over quantity, e.g. 1500.00 / 60 = 25.00; with zero
        ' quantity the label is left blank, as cleared in Inicializa_Totales.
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

    Private Sub Exhibe_grid()

        Try
            'Cargar tabla de encabezados e items segun las fechas de filtros

            'Abre SQLconecion
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' Dates go to the stored procedures as yyyyMMdd text, e.g. "20240131".
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            modFechaIni = strFechaIni
            modFechaFin = strFechaFin
            modPlu = txtPlu.Text


            ' Length of the trimmed PLU, passed as the fourth argument, e.g. "12" gives 2, sent as
            ' '2'.
            intLplu = Val(Len(txtPlu.Text.Trim))
            ' With no PLU the all-PLU procedure takes only the two dates, and the report heading
            ' becomes the "all PLUs" text.
            If intLplu = 0 Then
                modPlu = ""
                modNol = "TODOS LOS PLUS"
                modNoc = ""
                '--ACTUAL
                strVenta = "sp_AnvFecPluMro " & PreparaStr(strFechaIni) & "," & PreparaStr(strFechaFin)
                '-----------------------------------------------------
            Else
                '--ACTUAL
                strVenta = "sp_FecPluMro " & PreparaStr(strFechaIni) & "," & PreparaStr(strFechaFin) & "," & PreparaStr(txtPlu.Text) & "," & PreparaStr(intLplu)
                '---------------------------------------------------------
            End If

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                ' Set only after a successful fill, which turns on the date-picker reloads.
                bolFecha = True ' Para poder recargar el grid con nuevo fecha
            End If

        Catch ExcExc As Exception
            ' On failure the previous view stays bound and bolFecha keeps its earlier value.
            MessageBox.Show(ExcExc.Message.ToString, "Status", _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the text boxes raises their TextChanged handlers when they held text, which reloads
    ''' the grid.
    ''' </summary>
    Private Sub Inicializar_campos()
        txtMro.Text = ""
        txtPlu.Text = ""
        lblNombre.Text = ""
        lblDescripcion.Text = ""

        modPlu = ""
        modNol = ""
        modNoc = ""

        Limite_Fechas()

    End Sub

    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' A failed read, such as a null MIN on an empty table, falls back to today.
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ExcExc As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ExcExc As Exception
                datFecha2 = Today
            End Try

            ' Both pickers share the same limits, so no date outside the stored sales can be
            ' chosen.
            dtpFechaIni.MinDate = datFecha1
            dtpFechaIni.MaxDate = datFecha2
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2

            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ExcExc As Exception

        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try

    End Sub

    Private Sub Inicializa_tot()
        'Inicializa el vector decTot para los totales.

        For intI = 1 To intMax
            decTot(intI) = 0
        Next

    End Sub

    ''' <summary>
    ''' Blank input becomes an unquoted NULL; otherwise single quotes are doubled and the trimmed
    ''' value is quoted, e.g. O'Neil becomes 'O''Neil'.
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
    ''' Loads the whole catalog once at form load; Asignar_nombreCompleto searches it on every PLU
    ''' change.
    ''' </summary>
    Private Sub Cargar_CatPlus()

        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            'traer catalogo de plus

            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")
            If Not dasCatPlu Is Nothing Then
                davCatPlu = New DataView
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
                bolFecha = True ' Para poder recargar el grid con nuevo fecha
            End If

        Catch ExcExc As Exception
            MessageBox.Show(ExcExc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatPlu.Dispose()
            dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

#End Region

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Clearing the fields reloads the data through the text boxes' change handlers;
        ' Procesa_grid then reapplies the filter and totals.
        Inicializar_campos()
        Procesa_grid()

        Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        Try
            ' Report number 16 tells frmAnv_ImpReportes which layout to print from modDataView.
            modRep = 16

            'Impresión por vista grid
            modDataView = davVenta
            Dim frmImpresiones As New frmAnv_ImpReportes
            frmImpresiones.ShowDialog()
            frmImpresiones.Dispose()
            ' The print is logged through Registra_seguridad with type "R" and this description.
            strTipo = "R"
            strActividad = "Reporte: Ventas por plu - empleado"
            Registra_seguridad()

        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Try
            ' Report number 17 selects the bar chart of the same view.
            modRep = 17
            'Impresión por vista grid
            modDataView = davVenta

            Dim frmImpresiones As New frmAnv_ImpReportes
            frmImpresiones.ShowDialog()
            frmImpresiones.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por plu-empleado - Barras"
            Registra_seguridad()

        Catch Exc As Exception
            MessageBox.Show(Exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
