' Shows a year of sales per PLU, month by month, as net amount or as units, for all locations or
' for one, with monthly and annual totals under the grid; it also builds a weekly category/PLU
' report and bar or pie charts for one PLU. Each change of a control runs Exhibe_grid, which picks
' the SQL and reloads datVenta and davVenta, and then Procesa_grid, which filters that view,
' recomputes the totals and binds the grid; the pair must run in that order. The fields davVenta,
' datVenta and strFiltro are shared by every method. Reports and charts receive their rows through
' modDataView. Weekly mode replaces davVenta with a day-by-day table, so the annual grid is
' reloaded after printing it.
Imports System.Data.SqlClient

Public Class frmAnv_AnualConcPlu

    ''' <summary>
    ''' A single instance is kept for the life of the form, so each use of the PLU lookup menu shows
    ''' the same dialog again.
    ''' </summary>
    Dim frmConsulta As New frmAnv_ConsultarPlus
    
    ''' <summary>
    ''' Each connection object is reused: it gets its connection string just before it is opened,
    ''' and it is closed and disposed once its query is done.
    ''' </summary>
    Dim cnnBDANV As New SqlConnection
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDCat As New SqlConnection
    Dim cnnBDDia As New SqlConnection
    Dim cnnBDAnvfac As New SqlConnection

    '********************
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim cmdVenta As New SqlCommand
    Dim strVenta As String
    Dim davVenta As New DataView
    Dim davVenta2 As New DataView
    Dim datVenta As New DataTable

    Dim dapCatPlu As New SqlDataAdapter
    Dim dasCatPlu As New DataSet
    Dim cmdCatPlu As New SqlCommand
    Dim strCatPlu As String
    Dim davCatPlu As New DataView
    Dim datCatPlu As New DataTable

    '********************
    Dim dapSum As New SqlDataAdapter
    Dim dasSum As New DataSet
    Dim davSum As New DataView
    Dim datSum As New DataTable
    Dim cmdSum As New SqlCommand
    Dim strSum As String

    '********************
    Dim dapCat As New SqlDataAdapter
    Dim dasCat As New DataSet
    Dim davCat As New DataView
    Dim darCat As SqlDataReader
    Dim datCat As New DataTable
    Dim cmdCat As New SqlCommand
    Dim strCat As String

    '********************
    Dim dapDia As New SqlDataAdapter
    Dim dasDia As New DataSet
    Dim davDia As New DataView
    Dim darDia As SqlDataReader
    Dim datDia As New DataTable
    Dim cmdDia As New SqlCommand
    Dim strDia As String

    '********************
    Dim strFiltro As String
    Dim blnRep41 As Boolean
    Dim intI As Integer
    Dim intJ As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    ''' <summary>
    ''' Indices 1 to 12 hold January to December; index 0 is never read or written.
    ''' </summary>
    Dim decTot(12) As Decimal
    Dim intMaxMes As Integer = 12
    Dim decAnual As Decimal
    Dim ctrStrTot(14) As String
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String

    '********************
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strLineaAsc As String
    Dim strPlux As String
    Dim strNomPlu As String
    Dim strNumPlu As String
    Dim strFilPlu As String
    Dim strS As String
    Dim intLinea As Integer
    Dim intMax As Integer
    Dim strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' The first two characters of the current directory are the drive, so a directory on drive C
    ''' gives "C:\TrfAnv", the folder of the PLU CSV file.
    ''' </summary>
    Dim strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    Dim intLoc As Integer
    Dim intMes As Integer
    Dim intS As Integer
    Dim intK As Integer
    Dim datFec As Date
    Dim strFechaG As String
    Dim strNcoPlu As String
    Dim decCan As Decimal
    Dim decUni As Decimal
    Dim decIva As Decimal
    Dim decImp As Decimal
    Dim decSum As Decimal
    Dim decSum1 As Decimal
    Dim decSum2 As Decimal

    Public Sub New()
        MyBase.New()

        'El Diseñador de Windows Forms requiere esta llamada.
        InitializeComponent()

        'Agregar cualquier inicialización después de la llamada a InitializeComponent()

    End Sub

    ''' <summary>
    ''' The grid is filled before the catalogue is read, so the first load does not depend on
    ''' davCatPlu.
    ''' </summary>
    Private Sub frmAnv_AnualConcPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        strFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        txtPlu.Text = ""
        modTitRep = "Plus"
        modTitRep2 = "Importe Neto"
        modTitRep3 = ""

        cmbLoc.SelectedIndex = 0
        cmbCon.SelectedIndex = 0
        cmbCon.Text = cmbCon.SelectedText
        intS = 0

        ' The module-level filter and sort values are cleared above before the first query runs.
        Exhibe_grid()
        Procesa_grid()

        ' The 14th character of modVecRep chooses where PLU names come from: "1" loads the
        ' vwCatPlu view into davCatPlu here, and any other value makes Asignar_nombreCompleto read
        ' the CSV file.
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If

        chkCatPlu.Checked = False
        ' Setting today's date raises ValueChanged, which moves the picker back to the Monday of
        ' this week.
        dtpFec.Value = Today.Date

        '*** Preparar el logo ***  
        Dim objLogo As claseLogoSierra
        Dim objResize As New claseResizeForm
        objResize.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is set to the grid before ResizeGrid is called.
        mGrd = Me.grdVenta
        objResize.ResizeGrid()

        CenterToScreen()

        objLogo = New claseLogoSierra
        objLogo.clase_ExhibeLogo()
        ' The logo and icon are optional: if either cannot be loaded, the form still opens without
        ' it.
        Try
            PicLogo.Image = objLogo.clase_picLogo1c
        Catch exc As Exception
        End Try

        Try
            Me.Icon = objLogo.clase_icon
        Catch exc As Exception

        End Try

        txtPlu.Focus()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
            ' intS keeps the selected row so the chart handlers can select it again after their
            ' dialog closes.
            intS = grdVenta.CurrentRowIndex
        End If
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the code with spaces to five characters, the width compared against the first five
        ' columns of the CSV lines and against aPlu in the catalogue. For example, "12" becomes
        ' "12" followed by three spaces.
        strNumPlu = txtPlu.Text.Trim & StrDup((5 - Len(txtPlu.Text)), " ")
        ' The name is looked up before the grid reloads, so strNomPlu is ready for the label and
        ' the report title below.
        Asignar_nombreCompleto()

        ' Typing is a prefix search: each keystroke requeries the database and then filters the
        ' rows to the PLUs that start with the text.
        Exhibe_grid()
        Procesa_grid()

        lblDescripcion.Text = strNomPlu.Trim

        ' With no code typed, the report title is the generic "Plus"; otherwise it is the code
        ' followed by the found name.
        If txtPlu.Text = "" Then
            modTitRep = "Plus"
        Else
            modTitRep = txtPlu.Text & " " & strNomPlu
        End If

    End Sub

    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        Exhibe_grid()
        Procesa_grid()
    End Sub

    Private Sub cmbCon_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCon.SelectedIndexChanged
        Exhibe_grid()
        Procesa_grid()
    End Sub

    ''' <summary>
    ''' After the dialog closes, a non-empty modClave goes into txtPlu. When that changes the text,
    ''' TextChanged fires and the grid is reloaded for that PLU.
    ''' </summary>
    Private Sub cmnuConPlu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuConPlu.Click
        frmConsulta.ShowDialog()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

    ''' <summary>
    ''' Ejecuta_Proceso sets the row filter and totals on the view that Exhibe_grid has just
    ''' created, and only then is the view bound to the grid.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(0)
        End If
    End Sub

    ''' <summary>
    ''' Builds the row filter from the PLU text and the chosen location, applies it to davVenta and
    ''' recomputes the totals with the same filter, so the labels add up exactly the rows shown.
    ''' </summary>
    Private Sub Ejecuta_Proceso()

        ' The trailing asterisk makes a DataView LIKE prefix match: the text "12" gives "(aPlu
        ' LIKE '12*')".
        strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"
        ' Only the per-location queries return an aLoc column, so this part is used only when a
        ' location other than the first item is selected.
        strFilLoc = "(aLoc = " & PreparaStr(cmbLoc.SelectedItem) & ")"

        ' Item 0 of cmbLoc means all locations; that query already returns every location, so no
        ' location filter is added.
        If cmbLoc.SelectedIndex = 0 Then
            If txtPlu.Text = "" Then
                ' With no PLU and all locations, RowFilter is not touched: davVenta is the fresh
                ' DefaultView from Exhibe_grid, and the empty strFiltro makes Compute sum every
                ' row.
                strFiltro = ""
            Else
                strFiltro = strFilPlu
                davVenta.RowFilter = strFiltro
            End If
        Else
            If txtPlu.Text = "" Then
                strFiltro = strFilLoc
                davVenta.RowFilter = strFiltro
            Else
                strFiltro = strFilLoc + " AND " + strFilPlu
                davVenta.RowFilter = strFiltro
            End If
        End If

        ' The labels are blanked first, so a failure during the sum leaves empty labels instead of
        ' old numbers.
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

    End Sub

    ''' <summary>
    ''' Sums each month column over the rows that match strFiltro into decTot(1..12), and adds the
    ''' twelve into decAnual.
    ''' </summary>
    Private Sub Calcula_totales()
        Inicializa_tot()
        decAnual = 0

        intJ = Val(davVenta.Count.ToString)

        ' With no rows at all, the twelve totals and decAnual stay at the zeros set above.
        If datVenta.Rows.Count <> 0 Then
            Try
                ' When no row matches the filter, Compute returns DBNull and CDec throws. The
                ' Catch then leaves this month and every later month at zero, so a PLU prefix with
                ' no rows shows 0.00 everywhere.
                decTot(1) = CDec(datVenta.Compute("SUM(Ene)", strFiltro))
                decTot(2) = CDec(datVenta.Compute("SUM(Feb)", strFiltro))
                decTot(3) = CDec(datVenta.Compute("SUM(Mar)", strFiltro))
                decTot(4) = CDec(datVenta.Compute("SUM(Abr)", strFiltro))
                decTot(5) = CDec(datVenta.Compute("SUM(May)", strFiltro))
                decTot(6) = CDec(datVenta.Compute("SUM(Jun)", strFiltro))
                decTot(7) = CDec(datVenta.Compute("SUM(Jul)", strFiltro))
                decTot(8) = CDec(datVenta.Compute("SUM(Ago)", strFiltro))
                decTot(9) = CDec(datVenta.Compute("SUM(Sep)", strFiltro))
                decTot(10) = CDec(datVenta.Compute("SUM(Oct)", strFiltro))
                decTot(11) = CDec(datVenta.Compute("SUM(Nov)", strFiltro))
                decTot(12) = CDec(datVenta.Compute("SUM(Dic)", strFiltro))

                decAnual = 0
                For intI = 1 To 12
                    decAnual = decAnual + decTot(intI)
                Next intI

            Catch exc As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The labels show decTot and decAnual as formatted by "#,##0.00": 1234.5 becomes "1,234.50",
    ''' with separators from the current culture.
    ''' </summary>
    Private Sub Exhibe_Totales()

        lbl01.Text = Format(decTot(1), "#,##0.00").ToString
        lbl02.Text = Format(decTot(2), "#,##0.00").ToString
        lbl03.Text = Format(decTot(3), "#,##0.00").ToString
        lbl04.Text = Format(decTot(4), "#,##0.00").ToString
        lbl05.Text = Format(decTot(5), "#,##0.00").ToString
        lbl06.Text = Format(decTot(6), "#,##0.00").ToString
        lbl07.Text = Format(decTot(7), "#,##0.00").ToString
        lbl08.Text = Format(decTot(8), "#,##0.00").ToString
        lbl09.Text = Format(decTot(9), "#,##0.00").ToString
        lbl10.Text = Format(decTot(10), "#,##0.00").ToString
        lbl11.Text = Format(decTot(11), "#,##0.00").ToString
        lbl12.Text = Format(decTot(12), "#,##0.00").ToString

        lblAnual.Text = Format(decAnual, "#,##0.00").ToString
    End Sub

    ''' <summary>
    ''' Blanks the twelve month labels and the annual label before new totals are computed.
    ''' </summary>
    Private Sub Inicializa_Totales()
        lbl01.Text = ""
        lbl02.Text = ""
        lbl03.Text = ""
        lbl04.Text = ""
        lbl05.Text = ""
        lbl06.Text = ""
        lbl07.Text = ""
        lbl08.Text = ""
        lbl09.Text = ""
        lbl10.Text = ""
        lbl11.Text = ""
        lbl12.Text = ""
        lblAnual.Text = ""
    End Sub

    ''' <summary>
    ''' Chooses one of four queries from cmbLoc (all locations or one) and cmbCon (item 0 for net
    ''' amount, any other for units), sets the report subtitles, and fills datVenta and davVenta.
    ''' Every query returns the columns aPlu, aNol, aNoc, Ene to Dic and aTot, which later code
    ''' reads by name.
    ''' </summary>
    Private Sub Exhibe_grid()

        If cmbLoc.SelectedIndex = 0 Then
            modTitRep3 = ""
            ' modTitRep2 names the measure and modTitRep3 names the location; both are passed into
            ' the text of the printed report.
            If cmbCon.SelectedIndex = 0 Then
                modTitRep2 = "Importe Neto"

                ' Starts from the PLU list in vwAnvFecPlu and left-joins the twelve monthly views
                ' on the PLU. ISNULL turns a month with no sales into 0, so every PLU gets a row
                ' even with gaps. aTot is the sum of the twelve monthly values.
                strVenta = "SELECT     dbo.vwAnvFecPlu.aPlu, dbo.vwAnvFecPlu.aNol, dbo.vwAnvFecPlu.aNoc, ISNULL(dbo.vwM01.aImp01,0) AS Ene, ISNULL(dbo.vwM02.aImp02,0) AS Feb, ISNULL(dbo.vwM03.aImp03,0) " & _
                                        "AS Mar, ISNULL(dbo.vwM04.aImp04,0) AS Abr, ISNULL(dbo.vwM05.aImp05,0) AS May, ISNULL(dbo.vwM06.aImp06,0) AS Jun, ISNULL(dbo.vwM07.aImp07,0) AS Jul, ISNULL(dbo.vwM08.aImp08,0) " & _
                                        "AS Ago, ISNULL(dbo.vwM09.aImp09,0) AS Sep, ISNULL(dbo.vwM10.aImp10,0) AS Oct, ISNULL(dbo.vwM11.aImp11,0) AS Nov, ISNULL(dbo.vwM12.aImp12,0) AS Dic, " & _
                                        "SUM(ISNULL(dbo.vwM01.aImp01, 0) + ISNULL(dbo.vwM02.aImp02, 0) + ISNULL(dbo.vwM03.aImp03, 0) + ISNULL(dbo.vwM04.aImp04, 0) + " & _
                                        "ISNULL(dbo.vwM05.aImp05, 0) + ISNULL(dbo.vwM06.aImp06, 0) + ISNULL(dbo.vwM07.aImp07, 0) + ISNULL(dbo.vwM08.aImp08, 0) + " & _
                                        "ISNULL(dbo.vwM09.aImp09, 0) + ISNULL(dbo.vwM10.aImp10, 0) + ISNULL(dbo.vwM11.aImp11, 0) + ISNULL(dbo.vwM12.aImp12, 0)) AS aTot " & _
                                        "FROM         dbo.vwAnvFecPlu LEFT OUTER JOIN " & _
                                        "dbo.vwM10 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM10.aPlu10 LEFT OUTER JOIN " & _
                                        "dbo.vwM11 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM11.aPlu11 LEFT OUTER JOIN " & _
                                        "dbo.vwM12 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM12.aPlu12 LEFT OUTER JOIN " & _
                                        "dbo.vwM05 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM05.aPlu05 LEFT OUTER JOIN " & _
                                        "dbo.vwM06 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM06.aPlu06 LEFT OUTER JOIN " & _
                                        "dbo.vwM07 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM07.aPlu07 LEFT OUTER JOIN " & _
                                        "dbo.vwM08 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM08.aPlu08 LEFT OUTER JOIN " & _
                                        "dbo.vwM09 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM09.aPlu09 LEFT OUTER JOIN " & _
                                        "dbo.vwM01 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM01.aPlu01 LEFT OUTER JOIN " & _
                                        "dbo.vwM02 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM02.aPlu02 LEFT OUTER JOIN " & _
                                        "dbo.vwM03 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM03.aPlu03 LEFT OUTER JOIN " & _
                                        "dbo.vwM04 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM04.aPlu04 " & _
                                        "GROUP BY dbo.vwAnvFecPlu.aPlu, dbo.vwM01.aImp01, dbo.vwM02.aImp02, dbo.vwM03.aImp03, dbo.vwM04.aImp04, dbo.vwM06.aImp06, dbo.vwM07.aImp07, dbo.vwM08.aImp08, " & _
                                        "dbo.vwM09.aImp09, dbo.vwM05.aImp05, dbo.vwM10.aImp10, dbo.vwM11.aImp11, dbo.vwM12.aImp12, dbo.vwAnvFecPlu.aNol, dbo.vwAnvFecPlu.aNoc"
            Else
                modTitRep2 = "Unidades"

                strVenta = "SELECT     dbo.vwAnvFecPlu.aPlu, dbo.vwAnvFecPlu.aNol, dbo.vwAnvFecPlu.aNoc, ISNULL(dbo.vwM01.aCan01,0) AS Ene, ISNULL(dbo.vwM02.aCan02,0) AS Feb, ISNULL(dbo.vwM03.aCan03,0) " & _
                            "AS Mar, ISNULL(dbo.vwM04.aCan04,0) AS Abr, ISNULL(dbo.vwM05.aCan05,0) AS May, ISNULL(dbo.vwM06.aCan06,0) AS Jun, ISNULL(dbo.vwM07.aCan07,0) AS Jul, ISNULL(dbo.vwM08.aCan08,0) " & _
                            "AS Ago, ISNULL(dbo.vwM09.aCan09,0) AS Sep, ISNULL(dbo.vwM10.aCan10,0) AS Oct, ISNULL(dbo.vwM11.aCan11,0) AS Nov, ISNULL(dbo.vwM12.aCan12,0) AS Dic, " & _
                            "SUM(ISNULL(dbo.vwM01.aCan01, 0) + ISNULL(dbo.vwM02.aCan02, 0) + ISNULL(dbo.vwM03.aCan03, 0) + ISNULL(dbo.vwM04.aCan04, 0) + ISNULL(dbo.vwM05.aCan05, 0) + " & _
                            "ISNULL(dbo.vwM06.aCan06, 0) + ISNULL(dbo.vwM07.aCan07, 0) + ISNULL(dbo.vwM08.aCan08, 0) + ISNULL(dbo.vwM09.aCan09, 0) + ISNULL(dbo.vwM10.aCan10, 0) + " & _
                            "ISNULL(dbo.vwM11.aCan11, 0) + ISNULL(dbo.vwM12.aCan12, 0)) AS aTot " & _
                            "FROM         dbo.vwAnvFecPlu LEFT OUTER JOIN " & _
                            "dbo.vwM10 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM10.aPlu10 LEFT OUTER JOIN " & _
                            "dbo.vwM11 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM11.aPlu11 LEFT OUTER JOIN " & _
                            "dbo.vwM12 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM12.aPlu12 LEFT OUTER JOIN " & _
                            "dbo.vwM05 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM05.aPlu05 LEFT OUTER JOIN " & _
                            "dbo.vwM06 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM06.aPlu06 LEFT OUTER JOIN " & _
                            "dbo.vwM07 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM07.aPlu07 LEFT OUTER JOIN " & _
                            "dbo.vwM08 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM08.aPlu08 LEFT OUTER JOIN " & _
                            "dbo.vwM09 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM09.aPlu09 LEFT OUTER JOIN " & _
                            "dbo.vwM01 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM01.aPlu01 LEFT OUTER JOIN " & _
                            "dbo.vwM02 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM02.aPlu02 LEFT OUTER JOIN " & _
                            "dbo.vwM03 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM03.aPlu03 LEFT OUTER JOIN " & _
                            "dbo.vwM04 ON dbo.vwAnvFecPlu.aPlu = dbo.vwM04.aPlu04 " & _
                            "GROUP BY dbo.vwAnvFecPlu.aPlu, dbo.vwM01.aCan01, dbo.vwM02.aCan02, dbo.vwM03.aCan03, dbo.vwM04.aCan04, dbo.vwM06.aCan06, dbo.vwM07.aCan07, dbo.vwM08.aCan08, " & _
                            "dbo.vwM09.aCan09, dbo.vwM05.aCan05, dbo.vwM10.aCan10, dbo.vwM11.aCan11, dbo.vwM12.aCan12, dbo.vwAnvFecPlu.aNol, dbo.vwAnvFecPlu.aNoc"
            End If
        Else
            ' For a single location, the data comes from precomputed tables with twelve monthly
            ' columns: AnvPluLocC for amounts and AnvPluLocUC for units.
            modTitRep3 = "Loc " & cmbLoc.SelectedItem
            If cmbCon.SelectedIndex = 0 Then
                modTitRep2 = "Importe Neto"
                ' The location is filtered in SQL through PreparaStr, and aLoc is also returned so
                ' the DataView filter in Ejecuta_Proceso can refer to it.
                strVenta = "SELECT   AnvPluLocC_Plu AS aPlu, AnvPluLocC_Loc AS aLoc, AnvPluLocC_Nol AS aNol, AnvPluLocC_Noc AS aNoc, ISNULL(AnvPluLocC_01,0) AS Ene, ISNULL(AnvPluLocC_02,0) AS Feb, ISNULL(AnvPluLocC_03,0) AS Mar, ISNULL(AnvPluLocC_04,0) " & _
                   "AS Abr, ISNULL(AnvPluLocC_05,0) AS May, ISNULL(AnvPluLocC_06,0) AS Jun, ISNULL(AnvPluLocC_07,0) AS Jul, ISNULL(AnvPluLocC_08,0) AS Ago, ISNULL(AnvPluLocC_09,0) AS Sep, ISNULL(AnvPluLocC_10,0) AS Oct, ISNULL(AnvPluLocC_11,0) " & _
                   "AS Nov, ISNULL(AnvPluLocC_12,0) AS Dic, ISNULL(AnvPluLocC_01,0) + ISNULL(AnvPluLocC_02,0) + ISNULL(AnvPluLocC_03,0) + ISNULL(AnvPluLocC_04,0) + ISNULL(AnvPluLocC_05,0) + ISNULL(AnvPluLocC_06,0) + ISNULL(AnvPluLocC_07,0) " & _
                   "+ ISNULL(AnvPluLocC_08,0) + ISNULL(AnvPluLocC_09,0) + ISNULL(AnvPluLocC_10,0) + ISNULL(AnvPluLocC_11,0) + ISNULL(AnvPluLocC_12,0) AS aTot FROM   dbo.AnvPluLocC WHERE  (AnvPluLocC_Loc = " & PreparaStr(cmbLoc.SelectedItem) & ") " & _
                    "ORDER BY AnvPluLocC_Plu"
            Else
                modTitRep2 = "Unidades"
                strVenta = "SELECT   AnvPluLocUC_Plu AS aPlu, AnvPluLocUC_Loc AS aLoc, AnvPluLocUC_Nol AS aNol, AnvPluLocUC_Noc AS aNoc, ISNULL(AnvPluLocUC_01,0) AS Ene, ISNULL(AnvPluLocUC_02,0) AS Feb, ISNULL(AnvPluLocUC_03,0) AS Mar, ISNULL(AnvPluLocUC_04,0) " & _
                    "AS Abr, ISNULL(AnvPluLocUC_05,0) AS May, ISNULL(AnvPluLocUC_06,0) AS Jun, ISNULL(AnvPluLocUC_07,0) AS Jul, ISNULL(AnvPluLocUC_08,0) AS Ago, ISNULL(AnvPluLocUC_09,0) AS Sep, ISNULL(AnvPluLocUC_10,0) AS Oct, ISNULL(AnvPluLocUC_11,0) " & _
                    "AS Nov, ISNULL(AnvPluLocUC_12,0) AS Dic, ISNULL(AnvPluLocUC_01,0) + ISNULL(AnvPluLocUC_02,0) + ISNULL(AnvPluLocUC_03,0) + ISNULL(AnvPluLocUC_04,0) + ISNULL(AnvPluLocUC_05,0) + ISNULL(AnvPluLocUC_06,0) " & _
                    "+ ISNULL(AnvPluLocUC_07,0) + ISNULL(AnvPluLocUC_08,0) + ISNULL(AnvPluLocUC_09,0) + ISNULL(AnvPluLocUC_10,0) + ISNULL(AnvPluLocUC_11,0) + ISNULL(AnvPluLocUC_12,0) AS aTot " & _
                    " FROM   dbo.AnvPluLocUC WHERE  (AnvPluLocUC_Loc = " & PreparaStr(cmbLoc.SelectedItem) & ") ORDER BY AnvPluLocUC_Plu"
            End If
        End If
        ' If the query fails, the message is shown and davVenta and datVenta keep the previous
        ' result, so the grid shows the last good data.
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV

            cnnBDANV.Open()

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet()
            ' Each run builds a new DataSet, and the view below is that table's DefaultView, so
            ' RowFilter starts empty every time.
            dapVenta.Fill(dasVenta, "grdVenta")

            datVenta = dasVenta.Tables("grdVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView()
                davVenta = dasVenta.Tables("grdVenta").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The DataSet is disposed here, but datVenta and davVenta still point at its table,
            ' and later methods go on reading it.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Zeroes decTot from index 1 to intMaxMes (12); index 0 is left alone.
    ''' </summary>
    Private Sub Inicializa_tot()
        For intI = 1 To intMaxMes
            decTot(intI) = 0
        Next intI
    End Sub

    ''' <summary>
    ''' Turns a value into a quoted literal for SQL or for a DataView filter. Quotes are doubled and
    ''' the value is trimmed, so "a'b " becomes "'a''b'". A value that is blank after trimming
    ''' becomes the bare word NULL, with no quotes.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If

        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Looks up the name of the PLU in strNumPlu and stores it in strNomPlu, which stays empty when
    ''' nothing matches. The source is either the catalogue view already in memory or the CSV file.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        '**************
        ' ***Cargar el nombre completo del plu
        '**************
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""
            modNoc = ""
            For intI = 0 To davCatPlu.Count - 1
                ' strNumPlu is padded to five characters, so this match needs aPlu in the
                ' catalogue to be stored five characters wide as well.
                If strNumPlu = davCatPlu(intI)("aPlu") Then
                    Try
                        ' A null name field throws on Trim; the Catch turns it into an empty name.
                        modNol = davCatPlu(intI)("aNol").Trim
                    Catch exc As Exception
                        modNol = ""
                    End Try
                    Try
                        modNoc = davCatPlu(intI)("aNoc").Trim
                    Catch exc As Exception
                        modNoc = ""
                    End Try

                    lblDescripcion.Text = modNol
                    strNomPlu = modNol
                    Exit For
                End If
            Next
        Else
            ' Reads the CSV file line by line with file number 5. On any read error the message is
            ' shown, and the Finally block closes the file.
            Try
                FileOpen(5, strPathTrf + "\" & strPluToCsv, OpenMode.Input)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    ' The lines are read as fixed columns: 1-5 are the PLU, 7-18 the short name
                    ' and 20-43 the long name.
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        ' A matching line with a blank long name is skipped and the search goes
                        ' on, so a later line for the same PLU can still supply a name.
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            ' Ends the search at the first match with a name.
                            FileClose(5)
                            Exit Sub
                        End If
                    End If
                    intLinea = intLinea + 1
                Loop
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(5)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets up the progress bar from intMax, which the caller sets first; each PerformStep then
    ''' moves it one unit.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' The checkbox switches what the print button does. Unchecked gives the annual PLU report with
    ''' its filter groups. Checked gives the weekly category/PLU report, where only the week date is
    ''' shown.
    ''' </summary>
    Private Sub chkCatPlu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCatPlu.CheckedChanged
        Select Case chkCatPlu.Checked
            Case False
                dtpFec.Visible = False
                lblLun.Visible = False
                ImprimirToolStripButton.ToolTipText = "Imprimir reporte anual por plu concentrado"
                GroupBox3.Visible = True
                GroupBox5.Visible = True
            Case True
                dtpFec.Visible = True
                lblLun.Visible = True
                ImprimirToolStripButton.ToolTipText = "Imprimir reporte semanal categoría / plu"
                GroupBox3.Visible = False
                GroupBox5.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Moves any chosen date back to the Monday of its week; a Thursday, for example, goes back
    ''' three days.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        datFec = dtpFec.Value.Date
        While datFec.DayOfWeek <> DayOfWeek.Monday
            datFec = datFec.AddDays(-1)
        End While
        ' Setting the value raises this event again, but the date is already a Monday, so the loop
        ' does not run and the value stays the same. That ends the repeat.
        dtpFec.Value = datFec.Date
    End Sub

    ''' <summary>
    ''' Builds the weekly table. Leer_Rep41 puts a zeroed row for each PLU and long name into
    ''' davVenta. Then each of the seven days from the Monday in datFec fills its own unit and
    ''' amount columns, and rows with no sales all week are hidden.
    ''' </summary>
    Private Sub Cargar_Rep41()
        ' If the template cannot be loaded, blnRep41 stays False and the method stops before the
        ' progress bar appears; the print handler checks the same flag.
        Leer_Rep41()
        If Not blnRep41 Then
            Exit Sub
        End If

        ' One step for each day of the week.
        intMax = 7

        Parametros_ProgressBar()

        ' cnnBDDia stays open for all seven day queries, because Calcular_DiaSemana uses it
        ' without opening it.
        cnnBDDia.ConnectionString = modstrcnnBDANV
        cnnBDDia.Open()
        Try

        '****** Cargar la información del reporte concentrado semanal
        For intI = 1 To 7    'Por día de la semana
            PBar1.PerformStep()
            ' Calcular_DiaSemana compares the date field with this text: the day written as eight
            ' digits, year then month then day.
            strFechaG = Format(datFec.Date, "yyyyMMdd").ToString  'Convertir la fecha para trabajar con el campo de la consulta
            Calcular_DiaSemana() 'Leer información del día con la fecha que se le proporciona

            For intJ = 0 To davDia.Count - 1 'Por renglón del reporte "por día"
                ' A day row fills the master rows whose PLU and long name both match, because the
                ' template is grouped by that pair.
                strNumPlu = davDia(intJ)("aPlu")
                ' The inner loop does not stop at the first match, so every master row with this
                ' PLU and name pair gets the value.
                For intK = 0 To davVenta.Count - 1 'Por renglón del concentrado
                    If davVenta(intK)("aPlu") = strNumPlu AndAlso davVenta(intK)("aDes").ToString = davDia(intJ)("aDes").ToString Then
                        ' intI is the day number, 1 for Monday up to 7 for Sunday. It picks the
                        ' column pair, and the day's aTot (amount plus IVA) goes into aImpN.
                        Select Case intI
                            Case 1
                                davVenta(intK)("aCan1") = davDia(intJ)("aCan")
                                davVenta(intK)("aImp1") = davDia(intJ)("aTot")
                            Case 2
                                davVenta(intK)("aCan2") = davDia(intJ)("aCan")
                                davVenta(intK)("aImp2") = davDia(intJ)("aTot")
                            Case 3
                                davVenta(intK)("aCan3") = davDia(intJ)("aCan")
                                davVenta(intK)("aImp3") = davDia(intJ)("aTot")
                            Case 4
                                davVenta(intK)("aCan4") = davDia(intJ)("aCan")
                                davVenta(intK)("aImp4") = davDia(intJ)("aTot")
                            Case 5
                                davVenta(intK)("aCan5") = davDia(intJ)("aCan")
                                davVenta(intK)("aImp5") = davDia(intJ)("aTot")
                            Case 6
                                davVenta(intK)("aCan6") = davDia(intJ)("aCan")
                                davVenta(intK)("aImp6") = davDia(intJ)("aTot")
                            Case 7
                                davVenta(intK)("aCan7") = davDia(intJ)("aCan")
                                davVenta(intK)("aImp7") = davDia(intJ)("aTot")
                        End Select
                    End If
                Next intK
            Next intJ
            ' datFec moves forward one day, so after the loop it points to the Monday after the
            ' week.
            datFec = datFec.AddDays(1)
        Next intI
        Finally
        cnnBDDia.Close()
        cnnBDDia.Dispose()
        End Try

        'Eliminar los renglones sin movimiento
        For intI = 0 To davVenta.Count - 1
            ' Marks each row by its week totals: aSta is "1" when the seven unit values plus the
            ' seven amounts add up to 0, and "0" otherwise. The sum mixes units and amounts, so
            ' any nonzero value in either keeps the row.
            decSum1 = davVenta(intI)("aCan1") + davVenta(intI)("aCan2") + davVenta(intI)("aCan3") + davVenta(intI)("aCan4") + _
                  davVenta(intI)("aCan5") + davVenta(intI)("aCan6") + davVenta(intI)("aCan7")
            decSum2 = davVenta(intI)("aImp1") + davVenta(intI)("aImp2") + davVenta(intI)("aImp3") + davVenta(intI)("aImp4") + _
                  davVenta(intI)("aImp5") + davVenta(intI)("aImp6") + davVenta(intI)("aImp7")
            decSum = decSum1 + decSum2
            If decSum = 0 Then
                davVenta(intI)("aSta") = "1"
            Else
                davVenta(intI)("aSta") = "0"
            End If
        Next intI

        ' PreparaStr(0) gives "'0'", so the filter is "(aSta = '0')" and hides the rows marked
        ' "1". The category names are then read only for the rows still shown.
        strFiltro = "(aSta = " & PreparaStr(0) & ")"
        davVenta.RowFilter = strFiltro

        '***Cargar los nombres de las categorias
        Cargar_nombreCat()

        PBar1.Visible = False
        PBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Fills aDesCat for each visible row. It uses one open connection, cnnBDCat, and runs one
    ''' lookup per row through Leer_Cat.
    ''' </summary>
    Private Sub Cargar_nombreCat()
        cnnBDCat.ConnectionString = modstrcnnBDANV
        cnnBDCat.Open()

        For intI = 0 To davVenta.Count - 1
            Try
                ' aCat holds the first two characters of the PLU, and it is passed to Leer_Cat
                ' through strNumPlu. A null value becomes empty, and PreparaStr then sends it as
                ' NULL.
                strNumPlu = davVenta(intI)("aCat")
            Catch exc As Exception
                strNumPlu = ""
            End Try
            ' Leer_Cat returns the name in strNomPlu, which is empty when no category matches.
            Leer_Cat()
            davVenta(intI)("aDesCat") = strNomPlu
        Next intI

        cnnBDCat.Close()
        cnnBDCat.Dispose()
    End Sub

    ''' <summary>
    ''' Looks up strNumPlu in AnvCatPlu on the already open cnnBDCat connection, and puts the second
    ''' column of the first row found into strNomPlu.
    ''' </summary>
    Private Sub Leer_Cat()
        Try
            strNomPlu = ""

            strCat = "SELECT * FROM AnvCatPlu WHERE AnvCat_Plu = " & PreparaStr(strNumPlu)
            cmdCat = New SqlCommand(strCat, cnnBDCat)
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCat)
            ' The reader is closed in Finally before the next call opens another one on the same
            ' connection.
            darCat = cmdCat.ExecuteReader()

            If darCat.HasRows Then
                If darCat.Read Then
                    Try
                        ' A null or non-text second column throws here and leaves the name empty.
                        strNomPlu = darCat.GetString(1).Trim
                    Catch exc As Exception
                        strNomPlu = ""
                    End Try
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCat.Dispose()
            dapCat.Dispose()
            darCat.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Replaces datVenta and davVenta with the weekly template: one row per PLU and long name found
    ''' in AnvVtaPlu, with the category taken as the first two characters of the PLU, zero day
    ''' columns, and aSta set to "-".
    ''' </summary>
    Private Sub Leer_Rep41()
        blnRep41 = False
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strVenta = "SELECT TOP (100) PERCENT LEFT(AnvVtaPlu_Plu, 2) AS aCat, '-' AS aDesCat, AnvVtaPlu_Plu AS aPlu, AnvVtaPlu_NombLar AS aDes, 0 AS aCan1, 0 AS aCan2, 0 AS aCan3, 0 AS aCan4, 0 AS aCan5, 0 AS aCan6, " & _
                "0 AS aCan7, 0.00 AS aImp1, 0.00 AS aImp2, 0.00 AS aImp3, 0.00 AS aImp4, 0.00 AS aImp5, 0.00 AS aImp6, 0.00 AS aImp7, '-' as aSta FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu, " & _
                "AnvVtaPlu_NombLar, LEFT(AnvVtaPlu_Plu, 2) ORDER BY aPlu"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet()

            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If Not dasVenta Is Nothing Then
                davVenta = New DataView()
                davVenta = dasVenta.Tables("tblVenta").DefaultView
            End If
            ' Set only after the fill succeeds; Cargar_Rep41 and the print handler both check this
            ' flag.
            blnRep41 = True

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the totals for the single day in strFechaG into davDia, using the connection that
    ''' Cargar_Rep41 keeps open. Rows are grouped by PLU, date and long name; aTot is the amount
    ''' plus IVA.
    ''' </summary>
    Private Sub Calcular_DiaSemana()
        Try
            ' The day is chosen in HAVING, after grouping, by comparing the date field with the
            ' quoted text that PreparaStr gives for strFechaG.
            strDia = "SELECT TOP (100) PERCENT AnvVtaPlu_Plu AS aPlu, AnvVtaPlu_Fecha AS aFec, " & _
                    "AnvVtaPlu_NombLar AS aDes, SUM(AnvVtaPlu_VtaUnidades) AS aCan, SUM(AnvVtaPlu_VtaImporte) AS aImp, " & _
                    "SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot " & _
                    "FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_Fecha, AnvVtaPlu_NombLar HAVING (AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) & ")" & _
                    "ORDER BY aPlu "
            dapDia.SelectCommand = New SqlCommand(strDia, cnnBDDia)
            dasDia = New DataSet()
            dapDia.Fill(dasDia, "grdDia")

            datDia = dasDia.Tables("grdDia")
            If Not dasDia Is Nothing Then
                davDia = New DataView()
                davDia = dasDia.Tables("grdDia").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDia.Dispose()
            dasDia.Dispose()
        End Try
    End Sub

    Private Sub Leer_Sum()
        Try
            strSum = "SELECT TOP (100) PERCENT LEFT(AnvVtaPlu_Plu, 2) AS aCat, AnvVtaPlu_Plu AS aPlu, AnvVtaPlu_NombLar AS aDes, " & _
                            "0 AS aCan1, 0 AS aCan2, 0 AS aCan3, 0 AS aCan4, 0 AS aCan5, 0 AS aCan6, 0 AS aCan7, 0.00 AS aImp1, " & _
                            "0.00 AS aImp2, 0.00 AS aImp3, 0.00 AS aImp4, 0.00 AS aImp5, 0.00 AS aImp6, 0.00 AS aImp7 " & _
                            "FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_NombLar, LEFT(AnvVtaPlu_Plu, 2) ORDER BY aPlu"
            dapSum.SelectCommand = New SqlCommand(strSum, cnnBDSum)
            dasSum = New DataSet()
            dapSum.Fill(dasSum, "tblSum")

            datSum = dasSum.Tables("tblSum")
            If Not dasSum Is Nothing Then
                davSum = New DataView()
                davSum = dasSum.Tables("tblSum").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapSum.Dispose()
            dasSum.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the whole vwCatPlu view into davCatPlu; Asignar_nombreCompleto then searches it in
    ''' memory on each keystroke.
    ''' </summary>
    Private Sub Cargar_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet()

            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")
            If Not dasCatPlu Is Nothing Then
                davCatPlu = New DataView()
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatPlu.Dispose()
            dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the form back to all locations, net amount and no PLU.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        modTipRep = 0
        ' These assignments raise their change events only when a value actually changes; the
        ' reload at the end covers the case where nothing changed.
        cmbLoc.SelectedIndex = 0
        cmbCon.SelectedIndex = 0
        cmbCon.Text = cmbCon.SelectedText
        txtPlu.Text = ""

        intS = 0
        Exhibe_grid()
        Procesa_grid()

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Prints the annual grid as it is filtered, or, when the checkbox is set, builds the weekly
    ''' table and prints that. Both hand the rows to frmAnv_ImpReportes through modDataView.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Select Case chkCatPlu.Checked
            Case False
                modRep = 76
                modTipRep = 0
                mTipRep = 0
                Try
                    ' The report receives the filtered view itself, so it shows exactly the rows
                    ' in the grid.
                    modDataView = davVenta
                    Dim frmRep As New frmAnv_ImpReportes
                    frmRep.ShowDialog()
                    frmRep.Dispose()

                    ' strTipo and strActividad are set just before Registra_seguridad is called;
                    ' the activity text includes the current titles.
                    strTipo = "R"
                    strActividad = "Reporte: Ventas por plu concentrado. " & modTitRep2 & ". " & modTitRep3 & ". " & modTitRep
                    Registra_seguridad()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case True
                modRep = 76
                ' modRep is the same in both modes; mTipRep is 0 for the annual print and 1 for
                ' the weekly one.
                mTipRep = 1
                ' The picker always holds a Monday, so the weekly table starts on the first day of
                ' the week.
                datFec = dtpFec.Value.Date
                Cargar_Rep41()
                If Not blnRep41 Then
                    Exit Select
                End If
                ' The week covers the Monday plus six days; the span text goes to the report
                ' through modFechas.
                datFec = dtpFec.Value.Date.AddDays(6)
                modFechas = "Semana  del " & dtpFec.Value.Date.ToShortDateString & "  al  " & datFec.Date.ToShortDateString
                Try
                    modDataView = davVenta
                    Dim frmRep As New frmAnv_ImpReportes
                    frmRep.ShowDialog()
                    frmRep.Dispose()

                    strTipo = "R"
                    strActividad = "Reporte: Ventas por semana categoría-plu. "
                    Registra_seguridad()
                Catch exc As Exception
                    MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ' Cargar_Rep41 replaced davVenta with the weekly table, so the annual query is run
                ' again to restore the grid.
                Exhibe_grid()
                Procesa_grid()
        End Select
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Draws a bar chart for the PLU in the selected grid row.
    ''' </summary>
    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        modRep = 77

        ' An empty view means there is no row to chart.
        If davVenta.Count = 0 Then
            MessageBox.Show("Debe seleccionar un renglón...", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        intS = grdVenta.CurrentRowIndex

        modTipRep = 1

        ' The visible rows are copied into a new table, so filtering the copy for the chart does
        ' not change the view bound to the grid. The copy also replaces datVenta until the next
        ' reload.
        davVenta2 = New DataView
        '*** Obtener el ROW seleccionado del grid
        datVenta = davVenta.Table.Clone
        For intI = 0 To davVenta.Count - 1
            datVenta.ImportRow(davVenta(intI).Row)
        Next intI
        davVenta2 = datVenta.DefaultView

        ' Keeps only the rows of the selected PLU: for example, a selected aPlu of "12345" gives
        ' "(aPlu = '12345')".
        strFiltro = "(aPlu = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aPlu").ToString.Trim) & ")"
        davVenta2.RowFilter = strFiltro

        Try
            modTitRep = davVenta(grdVenta.CurrentRowIndex)("aPlu").ToString.Trim & " " & davVenta(grdVenta.CurrentRowIndex)("aNol").ToString.Trim

            ' The chart title is the PLU and its long name, taken from the selected grid row.
            modDataView = davVenta2
            Dim frmRep As New frmAnv_ImpReportes
            frmRep.ShowDialog()
            frmRep.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por plu concentrado - Barras. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()

            ' Selects again the row that was current before the chart dialog opened.
            grdVenta.Select(intS)

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Draws a pie chart for the selected PLU in the same way as the bar chart; only modRep and
    ''' modTipRep differ.
    ''' </summary>
    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        modRep = 78
        If davVenta.Count = 0 Then
            MessageBox.Show("Debe seleccionar un renglón...", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        intS = grdVenta.CurrentRowIndex

        ' modTipRep is 2 for the pie chart and 1 for the bar chart.
        modTipRep = 2

        davVenta2 = New DataView
        '*** Obtener el ROW seleccionado del grid
        datVenta = davVenta.Table.Clone
        For intI = 0 To davVenta.Count - 1
            datVenta.ImportRow(davVenta(intI).Row)
        Next intI
        davVenta2 = datVenta.DefaultView

        strFiltro = "(aPlu = " & PreparaStr(davVenta(grdVenta.CurrentRowIndex)("aPlu").ToString.Trim) & ")"
        davVenta2.RowFilter = strFiltro

        Try
            modTitRep = davVenta(grdVenta.CurrentRowIndex)("aPlu").ToString.Trim & " " & davVenta(grdVenta.CurrentRowIndex)("aNol").ToString.Trim
            davVenta(grdVenta.CurrentRowIndex)("aNol").ToString.Trim()

            modDataView = davVenta2
            Dim frmRep As New frmAnv_ImpReportes
            frmRep.ShowDialog()
            frmRep.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por plu concentrado - Pastel. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()

            grdVenta.Select(intS)

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
