' Shows sales rows from the vwAnvVtaPluSub view in a grid, narrowed by a subcategory prefix typed
' in txtPlu and by a date range from two pickers, and fills labels with sums over the filtered
' rows. Load first limits the pickers to the earliest and latest dates of AnvVtaTot. It then reads
' the whole view once into a DataTable whose default view feeds the grid. Every later change only
' rewrites the view's RowFilter through Procesa_grid and Ejecuta_Proceso, and recomputes the
' totals with that same filter. The description of the typed code comes from the vwCatPlu catalog
' when character 14 of modVecRep is "1", and from a fixed-width text file otherwise. Printing
' hands the filtered view to the report form through module-level variables.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Convert

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmAnv_PlusSub
    Inherits System.Windows.Forms.Form
    'Conexiones para la base de datos
    Private cnnBDANV As New SqlConnection
    Private cnnBDAnvfac As New SqlConnection

    'Forma para consultar subcategoria
    Private frmConsulta As New frmAnv_ConsultarSub

    'Variables para abrir las tablas de la base de datos
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet()
    Dim cmdVenta As New SqlCommand()
    Dim strVenta As String
    ''' <summary>
    ''' Default view of the loaded sales table: it is the grid's data source, carries the current
    ''' RowFilter and is passed to the report form when printing.
    ''' </summary>
    Dim davVenta As New DataView()
    Dim datVenta As New DataTable

    'Variables para abrir las tablas de la base de datos
    Dim dapCatPlu As New SqlDataAdapter
    Dim dasCatPlu As New DataSet()
    Dim cmdCatPlu As New SqlCommand()
    Dim strCatPlu As String
    ''' <summary>
    ''' Catalog rows searched by Asignar_nombreCompleto; it has no rows, so no name is found, until
    ''' Cargar_CatPlus has run.
    ''' </summary>
    Dim davCatPlu As New DataView()
    Dim datCatPlu As New DataTable

    'Variables proceso
    Dim cnnBDAnvFec As New SqlConnection
    Dim cmdAnv As SqlCommand
    Dim strAnv As String
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim strFiltro As String
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    ''' <summary>
    ''' Slots 1 to 8 hold the sums of abVen, abIva, abTot, abUni, abPpl, abCai, abCau and abCar;
    ''' slot 0 is never used, and intMax is the upper loop bound.
    ''' </summary>
    Dim decTot(8) As Decimal
    Dim intMax As Integer = 8
    Dim intLinea As Integer

    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strFilPlu As String

    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String

    Dim strLineaAsc As String
    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNumPlu As String
    Dim strFecha1 As String
    Dim strFecha2 As String
    Dim strNcoPlu As String

    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' The first two characters of the current directory are the drive, such as "C:", so the text
    ''' file is read from C:\TrfAnv\PLUtoCSV.csv.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\" & "TrfAnv"

    Private Sub frmAnv_PlusSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Variables de transacciones de ventas
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""


        ''Inicialización de componentes
        Inicializar_campos()

        'Despliegue
        Exhibe_grid()

        'Convierte registros con fecha en blanco 
        If mPre = 1 Then
            For intI = 0 To davVenta.Count - 1
                davVenta(intI).Item("abVen") = 0
                davVenta(intI).Item("abIva") = 0
                davVenta(intI).Item("abTot") = 0
                davVenta(intI).Item("abPpl") = 0
                davVenta(intI).Item("abCai") = 0
            Next intI
        End If

        'Procesa data grid
        Procesa_grid()

        ''Carga arreglo plus/pluc
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If

        'Regresa a la página principal
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        Cursor.Current = Cursors.Default

        'Solo si es necesario readecua el size de las pantallas
        Dim objResize As New claseResizeForm

        objResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        objResize.ResizeGrid()

        Me.CenterToScreen()

        '*** Proceso para exhibir logo ***
        Dim objLogo As New claseLogoSierra

        objLogo.clase_ExhibeLogo()

        'Icono del formulario a nivel de código
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch ex As Exception
        End Try

        Try
            Me.Icon = objLogo.clase_icon
        Catch ex As Exception
        End Try

        txtPlu.Focus()

    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If

    End Sub

    Private Sub dtpFechaIni_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the trimmed code with spaces to five characters, so "12" becomes "12" plus three
        ' spaces, to match the five-character keys of the catalog and of the text file. The pad
        ' length is taken from the untrimmed text.
        strNumPlu = txtPlu.Text.Trim() & StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        Procesa_grid()
        ' Set after Procesa_grid because Inicializa_Totales, called inside it, clears
        ' lblDescripcion.
        lblDescripcion.Text = strNomPlu
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        'Carga la forma de búsqueda de plu's
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            ' Setting the text raises txtPlu_TextChanged, which refilters the grid; the next line
            ' then replaces the label with the name chosen in the dialog.
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Carga la forma de búsqueda de plu's
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()
        'Selecciona plu
        strFilPlu = "(abSub" & " LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"

        'Selecciona por rango de fechas
        strFecha1 = Format(CType(dtpFechaIni.Value, Date).Date, "yyyyMMdd")
        strFecha2 = Format(CType(dtpFechaFin.Value, Date).Date, "yyyyMMdd")

        ' Both bounds are inclusive and are written as quoted short-date strings of the current
        ' culture, compared against the abFec column.
        strFilFecha = "(" _
                       & "abFec" & " >= " & PreparaStr(dtpFechaIni.Value.ToShortDateString) _
                       & " AND " _
                       & "abFec" & " <= " & PreparaStr(dtpFechaFin.Value.ToShortDateString) & ")"

        'Para construir sql
        If txtPlu.Text = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilPlu & " AND " & strFilFecha
        End If

        ' With no loaded rows, the filter is not applied and modStrFiltro keeps its previous
        ' value.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If

        ' Totals are cleared, recomputed with the same strFiltro the view uses, and shown, so the
        ' labels match the rows in the grid.
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' Exposes the first ten characters of each picker's displayed date through module-level
        ' variables.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)


    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()

        ' Number of rows passing the current filter, shown in lblDias.
        intJ = Val(CType(davVenta.Count, String))

        ' Compute evaluates strFiltro on the table itself. If no row matches, SUM yields DBNull,
        ' so CDec throws at the first sum and the catch leaves all eight totals at zero.
        If datVenta.Rows.Count <> 0 Then
            Try
                decTot(1) = CDec(datVenta.Compute("SUM(abVen)", strFiltro))
                decTot(2) = CDec(datVenta.Compute("SUM(abIva)", strFiltro))
                decTot(3) = CDec(datVenta.Compute("SUM(abTot)", strFiltro))
                decTot(4) = CDec(datVenta.Compute("SUM(abUni)", strFiltro))
                decTot(5) = CDec(datVenta.Compute("SUM(abPpl)", strFiltro))
                decTot(6) = CDec(datVenta.Compute("SUM(abCai)", strFiltro))
                decTot(7) = CDec(datVenta.Compute("SUM(abCau)", strFiltro))
                decTot(8) = CDec(datVenta.Compute("SUM(abCar)", strFiltro))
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
        ' Total over units: 1500.00 over 300 units shows 5.00. With zero units, the label stays
        ' blank as Inicializa_Totales left it.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(7), "##0").ToString
        lblCancRegs.Text = Format(decTot(8), "##0").ToString

    End Sub

    ''' <summary>
    ''' Blanks every total label and also the description label, so callers that show a description
    ''' must set it after this runs.
    ''' </summary>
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

    ''' <summary>
    ''' Reads the entire view once; all later filtering is done in memory on davVenta rather than by
    ''' new queries.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            'CREACIÓN DE CONEXIONES 
            'Abre conexión de la base de datos principal Anverso
            'Leer tblVenta
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            'creación del comando sql 
            strVenta = "SELECT * FROM vwAnvVtaPluSub ORDER BY abFec"
            dapVenta.SelectCommand = New System.Data.SqlClient.SqlCommand(strVenta, cnnBDANV)

            'Creación conjunto de datos
            dasVenta = New DataSet()

            'lena el conjunto de datos desde el DataAdapter 
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")

            'Image table and column from dataset to data view
            If Not dasVenta Is Nothing Then
                davVenta = New DataView()
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If

        Catch myException As Exception
            'error
            MessageBox.Show(myException.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Cargar_CatPlus reuses this same connection object, which is why it assigns the
            ' connection string again before opening.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub

    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        lblDescripcion.Text = ""

        Limite_Fechas()

    End Sub

    ''' <summary>
    ''' Limits both pickers to the span between the earliest and latest AnvVtaTot_Fecha and selects
    ''' that whole span.
    ''' </summary>
    Private Sub Limite_Fechas()

        'Obtiene la fecha menor de la tabla de totales
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                ' An empty table returns DBNull, whose conversion to Date throws, so both missing
                ' and failing reads fall back to today's date.
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try

            'Obtiene la fecha mayor de la tabla de totales
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try


            ' Ranges are set before the values, so that the dates written next fall inside them;
            ' errors in this block are swallowed without a message.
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
            decTot(intI) = CDec(0)
        Next intI
    End Sub

    ''' <summary>
    ''' Turns a value into a filter literal. Blank input gives the keyword NULL; otherwise single
    ''' quotes are doubled and the trimmed value is wrapped in quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"

    End Function

    ''' <summary>
    ''' Looks up the name for strNumPlu, leaving strNomPlu empty when nothing matches; in both
    ''' branches the first usable match ends the search.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""

        If Mid(modVecRep, 14, 1) = "1" Then

            modNol = ""
            modNoc = ""

            ' Linear scan of the catalog view. A null aNol or aNoc makes Trim throw, and the
            ' catches turn that into an empty string.
            For intI = 0 To davCatPlu.Count - 1
                If strNumPlu = davCatPlu(intI).Item("aPlu") Then
                    Try
                        modNol = davCatPlu(intI).Item("aNol").Trim
                    Catch ex As Exception
                        modNol = ""
                    End Try

                    Try
                        modNoc = davCatPlu(intI).Item("aNoc").Trim
                    Catch ex As Exception
                        modNoc = ""
                    End Try

                    lblDescripcion.Text = modNol
                    strNomPlu = modNol
                    Exit For
                End If
            Next intI


        Else
            'Asigna descripción del Plu/Srvicio
            Try
                ' Each line is fixed-width: characters 1 to 5 hold the code, 7 to 18 a short name
                ' kept in strNcoPlu, and 20 to 43 the name. A matching line with a blank name is
                ' passed over and the scan goes on.
                FileOpen(5, (strPathTrf & "\" & strPluToCsv), OpenMode.Input)

                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        If Mid(strLineaAsc, 20, 24).Trim() <> "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim()
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim()
                            FileClose(5)
                            ' Leaving here from inside the Try still runs the Finally block.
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
    ''' Loads the whole vwCatPlu catalog into davCatPlu; Load calls it only when the modVecRep flag
    ''' selects the catalog lookup.
    ''' </summary>
    Private Sub Cargar_CatPlus()
        Try
            'CREACIÓN DE CONEXIONES 
            'Abre conexión de la base de datos principal Anverso
            'Leer tblVenta
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            'creación del comando sql 
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New System.Data.SqlClient.SqlCommand(strCatPlu, cnnBDANV)

            'Creación conjunto de datos
            dasCatPlu = New DataSet()

            'lena el conjunto de datos desde el DataAdapter 
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")

            'Image table and column from dataset to data view
            If Not dasCatPlu Is Nothing Then
                davCatPlu = New DataView()
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView

            End If

        Catch myException As Exception
            'error
            MessageBox.Show(myException.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatPlu.Dispose()
            dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Re-reads the date limits, clears the code and refilters the rows already loaded; the sales
    ''' data is not queried again.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Inicializar_campos()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click

        Try
            ' Report 13 is chosen through modRep, and the report form reads the currently filtered
            ' view from modDataView.
            modRep = 13
            modDataView = davVenta
            Dim newFrmImpReport As New frmAnv_ImpReportes
            newFrmImpReport.ShowDialog()
            newFrmImpReport.Dispose()

            'Registrar accion si fue impresión o visualización de reporte
            strTipo = "R"
            strActividad = "Reporte: Ventas por subcategoría"
            Registra_seguridad()


        Catch myException As Exception
            'error
            MessageBox.Show(myException.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
