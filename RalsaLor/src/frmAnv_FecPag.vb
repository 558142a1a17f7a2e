' Lists sales per PLU summed over a date range, where the range is limited to the first and last
' dates found in AnvPag. It filters the list by a PLU prefix, shows totals, and on request works
' out recipe cost, margin and cost ratio for each listed PLU. Load sets the date limits, tests the
' operations database, then runs Exhibe_grid (query plus type letters) and Procesa_grid (filter,
' totals, rebinding), and every refresh repeats that pair. Form-level fields carry state between
' steps: strAnv and decTem connect a query to Sumar, strClave and strClaveBas connect
' Calcular_Costo to its lookups, and intI is the loop counter of most loops. Reports and charts
' receive the current view through module variables.
Imports System.Data.SqlClient

Public Class frmAnv_FecPag

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Shared cost calculator. Calcular_CostoUnitarioReceta sets its ClaveBasico and reads
    ''' CostoBasico back for each recipe line whose key starts with 4.
    ''' </summary>
    Private claCtoBas As New claseCostoBasico
    'Instrucción de definición de datos
    Private cnnBDANV As New SqlConnection
    Private cnnBDOpe As New SqlConnection
    Private cnnBDCdx As New SqlConnection
    Private cnnBDPlu As New SqlConnection
    Private cnnBDOpePrm As New SqlConnection
    Private cnnBDOpeRec As New SqlConnection
    Private cnnBDOpeBas As New SqlConnection
    Private cnnBDOpeCdxPru As New SqlConnection
    Private cnnBDAnvfac As New SqlConnection

    ''' <summary>
    ''' PLU catalog loaded from vwCatPlu. davCatPlu is what Asignar_nombreCompleto searches when
    ''' position 14 of modVecRep holds 1.
    ''' </summary>
    Private dapCatPlu As New SqlDataAdapter
    Private dasCatPlu As New DataSet
    Private cmdCatPlu As New SqlCommand
    Private strCatPlu As String
    Private davCatPlu As New DataView
    Private datCatPlu As New DataTable

    Private dapRec As New SqlDataAdapter
    Private dasRec As New DataSet
    Private darRec As SqlDataReader
    Private cmdRec As New SqlCommand
    Private strRec As String
    Private davRec As New DataView
    Private datRec As New DataTable

    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private darCdx As SqlDataReader
    Private cmdCdx As New SqlCommand
    Private strCdx As String
    Private davCdx As New DataView
    Private datCdx As New DataTable

    Private dapPlu As New SqlDataAdapter
    Private dasPlu As New DataSet
    Private darPlu As SqlDataReader
    Private cmdPlu As New SqlCommand
    Private strPlu As String
    Private davPlu As New DataView
    Private datPlu As New DataTable

    Private dapPrm As New SqlDataAdapter
    Private dasPrm As New DataSet
    Private darPrm As SqlDataReader
    Private cmdPrm As New SqlCommand
    Private strPrm As String
    Private davPrm As New DataView
    Private datPrm As New DataTable

    Private dapBas As New SqlDataAdapter
    Private dasBas As New DataSet
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String
    Private davBas As New DataView
    Private datBas As New DataTable

    Private dapCdxPru As New SqlDataAdapter
    Private dasCdxPru As New DataSet
    Private darCdxPru As SqlDataReader
    Private cmdCdxPru As New SqlCommand
    Private strCdxPru As String
    Private davCdxPru As New DataView
    Private datCdxPru As New DataTable

    ''' <summary>
    ''' Main result set. datVenta is the table behind grdVenta and davVenta is its default view. The
    ''' view's RowFilter and the filter passed to Compute in Calcula_totales are the same strFiltro
    ''' string, which keeps the totals matching the rows shown.
    ''' </summary>
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable

    ''' <summary>
    ''' Used for the date-range scalar queries. cmdAnv and strAnv are reused by every scalar query
    ''' in the form, and Sumar takes its SQL from strAnv.
    ''' </summary>
    Private cnnBDAnvFec As New SqlConnection
    Private cmdAnv As SqlCommand
    Private strAnv As String

    ''' <summary>
    ''' datFecha1 and datFecha2 hold the earliest and latest AnvPag dates found by Limite_Fechas.
    ''' datFecha holds the result of Calcular_PrimerFecha.
    ''' </summary>
    Private datFecha1, datFecha2, datFecha As Date

    'Instrucciones de definición de variables
    Private strFiltro As String
    Private intI As Integer
    Private intJ As Integer
    Private intMax As Integer
    Private intMaxReg As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String
    Private strFechaIni, strFechaFin, strFecha As String
    Private dr1, dr2 As DataRow
    ''' <summary>
    ''' Totals are indexed 1 to intMaxSup, and index 0 is never written. Calcula_totales fills them
    ''' as: 1 sales amount, 2 IVA, 3 amount plus IVA, 4 units, 5 average price, 6 to 8 cancelled
    ''' amount, units and records.
    ''' </summary>
    Private decTot(8) As Decimal
    Private intMaxSup As Integer = 8
    Private intLinea As Integer
    Private intTip As Integer
    Private intCve As Integer
    Private intPos As Integer
    Private intPer As Integer
    Private intMes As Integer
    Private intDv As Integer
    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strFilPlu As String
    Private strMes As String
    Private strImpIni, strImpFin As String
    Private strFacIni, strFacFin As String
    Private strLoc As String
    Private strMsg As String
    Private strTip As String
    Private strDias As String
    Private strLineaAsc As String
    Private strPlux As String
    Private strNomPlu As String
    Private strNumPlu As String
    Private strClave As String
    Private strClaveBas As String
    Private strFechaG As String
    Private strPos As String
    Private strNcoPlu As String
    Private decCtoRec As Decimal
    Private decPde As Decimal
    Private decCtoBas As Decimal
    Private decFr As Decimal
    Private decPre As Decimal
    Private decCto As Decimal
    Private decCtoEqu As Decimal
    Private decManInt As Decimal
    Private decUsoHer As Decimal
    Private decCtoInd As Decimal
    Private decTem, decCtoUni As Decimal
    Private decCtoMap As Decimal
    Private decCtoMao As Decimal
    Private decPmi As Decimal
    Private decCtoDir As Decimal
    Private decCan As Decimal
    Private decVta As Decimal
    Private decExt As Decimal
    Private decIde As Decimal
    Private decRea As Decimal
    Private decImp As Decimal
    Private strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Takes the first two characters of the current directory, normally the drive, and appends
    ''' \TrfAnv. A current directory of C:\Apps gives C:\TrfAnv.
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    ''' <summary>
    ''' Stays False until the first successful Exhibe_grid. This stops the picker handlers from
    ''' reloading while Limite_Fechas sets the pickers during the first load.
    ''' </summary>
    Private bolFecha As Boolean = False
    ''' <summary>
    ''' Key of the OpePrm row that Leer_Parametros reads.
    ''' </summary>
    Private strClavePrm As String = "0001"
    ''' <summary>
    ''' True when the probe in Load opened the operations database. Exhibe_grid uses it to choose
    ''' between its two query shapes.
    ''' </summary>
    Private BolCnxOpe As Boolean
    Private bolNvoCdx As Boolean
    ''' <summary>
    ''' Raised around Inicializar_campos so the TextChanged and picker handlers skip their reload
    ''' while fields are being reset.
    ''' </summary>
    Private bLoad As Boolean = True

    ''' <summary>
    ''' The order matters. Fields and date limits are set first, while bLoad blocks reloads. The
    ''' probe comes before Exhibe_grid because Exhibe_grid picks its query from BolCnxOpe.
    ''' Exhibe_grid comes before Procesa_grid, which filters and totals what was loaded.
    ''' </summary>
    Private Sub frmAnv_FecPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Module-wide filter, sort and invoice strings are cleared so values set before this form
        ' opened do not apply to it.
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        Cursor.Current = System.Windows.Forms.Cursors.Default
        bLoad = True
        Inicializar_campos()
        bLoad = False
        ' The probe returns an empty string on success and the error text otherwise. The
        ' comparison is therefore True only when the operations database opened.
        BolCnxOpe = (PruebaConexion_BDOpe() = "")
        Exhibe_grid()
        Procesa_grid()
        ' The catalog is loaded only when position 14 of modVecRep is 1, the same test
        ' Asignar_nombreCompleto uses to choose its name source.
        If Mid(modVecRep, 14, 1) = "1" Then Cargar_CatPlus()

        Dim Redimensiona As New claseResizeForm
        Redimensiona.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        Redimensiona.ResizeGrid()

        CenterToScreen()

        'inicio de la carga del logo de sol
        Dim ObjLogo1 As New claseLogoSierra
        ObjLogo1.clase_ExhibeLogo()
        ' Failures loading the logo and the icon are swallowed, so a missing image does not stop
        ' the form from opening.
        Try
            PicLogo.Image = ObjLogo1.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = ObjLogo1.clase_icon
        Catch ex As Exception
        End Try
        'FIN de la carga del logo de sol
        txtPlu.Focus()
    End Sub

    Private Sub grdventa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, _
        grdVenta.Click
        ' CurrentRowIndex is -1 when the grid has no rows, and selecting that row would fail.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Loads one row per distinct PLU and name pair into grdPlu. aCan, aImp and aDv are zero
    ''' placeholders that Carga_Plus later overwrites.
    ''' </summary>
    Private Sub Exhibe_Plus()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDANV
            cnnBDPlu.Open()
            strPlu = "SELECT AnvVtaPlu_Plu AS aPlu, AnvVtaPlu_NombLar AS aNol, AnvVtaPlu_NombCor AS aNoc, AnvVtaPlu_Tipo AS aTip, 0 AS aCan, 0.00 AS aImp, 0 AS aDv FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor, AnvVtaPlu_Tipo ORDER BY aPlu"
            dapPlu.SelectCommand = New SqlClient.SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If dasPlu Is Nothing Then Exit Sub
            davPlu = New DataView
            davPlu = dasPlu.Tables("tabPlu").DefaultView
            grdPlu.DataSource = davPlu
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposing the adapter and data set here does not remove the table, which stays
            ' reachable through datPlu and davPlu for Carga_Plus.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A SELECT of literals with no FROM returns exactly one row. That gives grdCdx its day, month
    ''' and year column groups plus one seed row with dashes and zeros.
    ''' </summary>
    Private Sub Exhibe_Vista()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDANV
            cnnBDCdx.Open()
            strCdx = "SELECT '-' AS aPos, '-' AS aPluDia, '-' AS aNomDia, 0 AS aUniDia, 0.00 AS aVtaDia, 0 AS aDiaDia, " & _
                "'-' AS aPluMes, '-' AS aNomMes, 0 AS aUniMes, 0.00 AS aVtaMes, 0 AS aDiaMes, " & _
                "'-' AS aPluAno, '-' AS aNomAno, 0 AS aUniAno, 0.00 AS aVtaAno, 0 AS aDiaAno "
            dapCdx.SelectCommand = New SqlClient.SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If dasCdx Is Nothing Then Exit Sub
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each loaded PLU, writes two values: the units sold on the dtpFecEsp date go into aImp,
    ''' and the count of recorded dates for that PLU goes into aDv. Afterwards the view is filtered
    ''' to PLUs that sold that day. cnnBDPlu stays open across the loop because Sumar runs every
    ''' query on it.
    ''' </summary>
    Private Sub Carga_Plus()
        ' With no PLUs loaded, the method returns before opening a connection or showing the
        ' progress bar.
        If davPlu.Count <= 0 Then Exit Sub
        cnnBDPlu.ConnectionString = modstrcnnBDANV
        cnnBDPlu.Open()
        intMax = davPlu.Count
        Call Parametros_ProgressBar()
        For intI = 0 To davPlu.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasPlu.Tables("tabPlu").Rows(intI)
                Try
                    strNumPlu = dr1.Item("aPlu")
                Catch ex As Exception
                    strNumPlu = ""
                End Try
                Try
                    strNomPlu = dr1.Item("aNoc").Trim
                Catch ex As Exception
                    strNomPlu = 0
                End Try
                ' The date goes into the same yyyyMMdd text form that Exhibe_grid uses for its
                ' range.
                strFechaG = Format(dtpFecEsp.Value.Date, "yyyyMMdd")
                intMes = dtpFecEsp.Value.Month
                strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu " & _
                    "WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) _
                    & " AND AnvVtaPlu_plu = " & PreparaStr(strNumPlu)
                ' Sumar leaves the unit total in decTem, and that figure is what lands in aImp.
                Sumar()
                decImp = decTem
                strAnv = "SELECT COUNT(AnvVtaPlu_PluFecha) FROM AnvVtaPlu " & _
                    "WHERE AnvVtaPlu_Plu = " & PreparaStr(strNumPlu)
                Sumar()
                ' The COUNT comes back through the decimal decTem and is narrowed to an integer
                ' here.
                intDv = decTem
                dr1.Item("aCan") = decCan
                dr1.Item("aImp") = decImp
                dr1.Item("aDv") = intDv
            Catch ex As Exception
            End Try
        Next intI

        strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu " & _
            "WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG)
        ' PreparaStr(0) yields the quoted text '0', which the DataView compares against the
        ' numeric aImp. Only PLUs with a positive unit total for the day stay visible.
        strFiltro = "(aImp > " & PreparaStr(0) & ")"
        davPlu.RowFilter = strFiltro

        cnnBDPlu.Close()
        cnnBDPlu.Dispose()

        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Runs strAnv as a scalar query on cnnBDPlu, which the caller must already have opened, and
    ''' leaves the value in decTem. A NULL result, as SUM gives when no rows match, and any error
    ''' both give 0. Callers therefore cannot tell a failed query from an empty one.
    ''' </summary>
    Private Sub Sumar()
        cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDPlu)
        Try
            Dim objRes As Object = cmdAnv.ExecuteScalar()
            If IsDBNull(objRes) Then
                decTem = 0
            Else
                decTem = CType(objRes, Decimal)
            End If
        Catch ex As Exception
            decTem = 0
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Copies each row of the filtered davPlu into grdCdx through Registra_EnGrid. It moves
    ''' grdPlu's current row along so each read goes through CurrentRowIndex, and only PLUs kept by
    ''' Carga_Plus's filter are copied.
    ''' </summary>
    Private Sub Carga_Vista()
        If davPlu.Count <= 0 Then Exit Sub
        intPos = 0
        For intI = 0 To davPlu.Count - 1
            grdPlu.CurrentRowIndex = intI
            intPos = intI
            ' Zero-pads the position to three characters: 7 becomes 007 and 45 becomes 045.
            strPos = StrDup(3 - Len(intPos.ToString.Trim), "0") & intPos.ToString.Trim
            Try
                strNumPlu = davPlu(grdPlu.CurrentRowIndex).Item("aPlu").ToString.Trim
            Catch ex As Exception
                strNumPlu = ""
            End Try
            Try
                strNomPlu = davPlu(grdPlu.CurrentRowIndex).Item("aNoc").ToString.Trim
            Catch ex As Exception
                ' Assigning 0 to a String stores the text 0.
                strNomPlu = 0
            End Try
            Try
                decCan = davPlu(grdPlu.CurrentRowIndex).Item("aCan")
            Catch ex As Exception
                decCan = 0
            End Try
            Try
                decImp = davPlu(grdPlu.CurrentRowIndex).Item("aImp")
            Catch ex As Exception
                decImp = 0
            End Try
            Try
                intDv = davPlu(grdPlu.CurrentRowIndex).Item("aDv")
            Catch ex As Exception
                intDv = 0
            End Try
            Registra_EnGrid()
        Next
        ' Deletes the first row of grdCdx. When intPer is 3, that row is the seed row from
        ' Exhibe_Vista, because AddNew appends the real rows after it.
        Try
            grdCdx.CurrentRowIndex = 0
            davCdx.Delete(grdCdx.CurrentRowIndex)
        Catch ex As Exception
        End Try
        ' When rows were appended, mMaxReg receives their count.
        If intPer = 3 Then mMaxReg = davPlu.Count
    End Sub

    ''' <summary>
    ''' Counts the AnvVtaTot date entries into mDias. cnnBDPlu is opened here because Sumar always
    ''' runs on that connection.
    ''' </summary>
    Private Sub Calcular_Dias()
        cnnBDPlu.ConnectionString = modstrcnnBDANV
        cnnBDPlu.Open()
        strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot "
        Sumar()
        mDias = decTem
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the earliest AnvVtaTot date into datFecha. An empty table returns NULL, which cannot
    ''' be converted to Date, so the catch falls back to today.
    ''' </summary>
    Private Sub Calcular_PrimerFecha()
        cnnBDAnvFec.ConnectionString = modstrcnnBDANV
        cnnBDAnvFec.Open()

        strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
        cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
        Try
            datFecha = cmdAnv.ExecuteScalar()
        Catch ex As Exception
            datFecha = Today
        End Try

        cnnBDAnvFec.Close()
        cnnBDAnvFec.Dispose()
    End Sub

    ''' <summary>
    ''' intPer picks the column group. Value 1 overwrites the day columns and 2 the month columns of
    ''' the existing grdCdx row at intI, so grdCdx must already have that many rows. Value 3 appends
    ''' a new row with only the year columns filled. A missing row or type mismatch shows the error
    ''' and the calling loop continues.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Select Case intPer
            Case 1
                grdCdx.CurrentRowIndex = intI
                Try
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = strPos
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPluDia") = strNumPlu
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aNomDia") = strNomPlu
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aUniDia") = decCan
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aVtaDia") = decImp
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aDiaDia") = intDv
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Case 2
                grdCdx.CurrentRowIndex = intI
                Try
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPos") = strPos
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aPluMes") = strNumPlu
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aNomMes") = strNomPlu
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aUniMes") = decCan
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aVtaMes") = decImp
                    davCdx.Item(grdCdx.CurrentRowIndex).Item("aDiaMes") = intDv
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Case 3
                Try
                    Dim objDataRow As DataRowView = davCdx.AddNew
                    With objDataRow
                        .BeginEdit()
                        .Item("aPos") = strPos
                        .Item("aPluDia") = ""
                        .Item("aNomDia") = ""
                        .Item("aUniDia") = 0
                        .Item("aVtaDia") = 0
                        .Item("aDiaDia") = 0
                        .Item("aPluMes") = ""
                        .Item("aNomMes") = ""
                        .Item("aUniMes") = 0
                        .Item("aVtaMes") = 0
                        .Item("aDiaMes") = 0
                        .Item("aPluAno") = strNumPlu
                        .Item("aNomAno") = strNomPlu
                        .Item("aUniAno") = decCan
                        .Item("aVtaAno") = decImp
                        .Item("aDiaAno") = intDv
                        .EndEdit()
                    End With
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Reloads only after a first successful load and outside initialisation. Nuevo runs
    ''' Inicializar_campos with bLoad False, so the picker changes it makes reload the grid here
    ''' before Nuevo's own reload.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        dtpFechaIni.ValueChanged
        If bolFecha = True Then
            If bLoad = True Then Exit Sub
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        dtpFechaFin.ValueChanged
        If bolFecha = True Then
            If bLoad = True Then Exit Sub
            Exhibe_grid()
            Procesa_grid()
        End If
    End Sub

    ''' <summary>
    ''' Runs the same reload pair as the picker handlers and skips it only during initialisation.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If bLoad = True Then Exit Sub
        Exhibe_grid()
        Procesa_grid()
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the trimmed entry to five characters with trailing spaces, so 12 becomes 12
        ' followed by three spaces. This matches the five-character PLU field used in the CSV
        ' lookup and the catalog comparison. The number of spaces is computed from the untrimmed
        ' length.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")
        ' The name lookup runs even during initialisation; only the grid reload below is skipped
        ' then.
        Asignar_nombreCompleto()
        If bLoad = True Then Exit Sub
        Exhibe_grid()
        Procesa_grid()
        ' The label is set after Procesa_grid because Ejecuta_Proceso clears lblDescripcion
        ' through Inicializa_Totales.
        lblDescripcion.Text = strNomPlu
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice through modClave and modNol. Setting txtPlu.Text fires
    ''' TextChanged, which refilters the grid, and the label is then replaced with modNol.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim frm As New frmAnv_ConsultarPlus
        frm.ShowDialog()
        frm.Dispose()
        If modClave = "" Then
            txtPlu.Focus()
        Else
            txtPlu.Text = modClave
            lblDescripcion.Text = modNol
        End If
    End Sub

    ''' <summary>
    ''' Costs every PLU row visible in davVenta. The recipe key is 5 followed by the PLU; Leer_Rec
    ''' supplies price and threshold, and Calcular_CostoUnitarioReceta supplies unit cost. The
    ''' placeholder columns it writes exist only in the query shape Exhibe_grid uses when BolCnxOpe
    ''' is True. With the other shape the writes throw and the inner catch skips the row silently.
    ''' </summary>
    Private Sub Calcular_Costo()
        If davVenta.Count <= 0 Then Exit Sub
        intMax = davVenta.Count
        Call Parametros_ProgressBar()
        ' Connections are opened once for the whole loop: cnnBDOpe for Leer_Rec, cnnBDOpeCdxPru
        ' for the recipe lines, cnnBDOpeBas for Leer_decFr. If any fails to open, all four are
        ' closed and nothing is computed.
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()

            cnnBDOpeCdxPru.ConnectionString = modstrcnnBDOpe
            cnnBDOpeCdxPru.Open()

            cnnBDOpeRec.ConnectionString = modstrcnnBDOpe
            cnnBDOpeRec.Open()
            cnnBDOpeBas.ConnectionString = modstrcnnBDOpe
            cnnBDOpeBas.Open()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            cnnBDOpe.Close()
            cnnBDOpeCdxPru.Close()
            cnnBDOpeRec.Close()
            cnnBDOpeBas.Close()
            PBar1.Visible = False
            Exit Sub
        End Try

        For intI = 0 To davVenta.Count - 1
            PBar1.PerformStep()
            Try
                ' Reading through davVenta(intI).Row walks the filtered view, so rows hidden by
                ' the PLU filter are left uncosted.
                dr1 = davVenta(intI).Row
                Try
                    strClave = dr1.Item("aPlu")
                    decCan = dr1.Item("aCan")
                    decVta = dr1.Item("aImp")
                    ' PLU 12345 becomes recipe key 512345.
                    strClave = "5" & strClave
                    Leer_Rec()
                    Calcular_CostoUnitarioReceta()
                    dr1.Item("aCto") = decCtoRec
                    decExt = decCan * decCtoRec
                    dr1.Item("aExt") = decExt
                    dr1.Item("aUti") = decVta - decExt
                    ' With no recipe price, the price is taken from the sales: an amount of 300
                    ' over 4 units gives 75. Zero units give a price of 0.
                    If decPre = 0 Then
                        If decCan <> 0 Then
                            decPre = decVta / decCan
                        Else
                            decPre = 0
                        End If
                    End If
                    dr1.Item("aPre") = decPre
                    dr1.Item("aDif") = decPre - decCtoRec
                    If decPre <> 0 Then
                        ' The ratio is cost as a percent of price. Cost 30 at price 75 gives 40,
                        ' and values of 999 or more are stored as 999. aSta becomes 1 when the
                        ' ratio exceeds the threshold, so a threshold of 35 flags this row.
                        decRea = (decCtoRec / decPre) * 100
                    Else
                        decRea = 0
                    End If
                    If decRea < 999 Then
                        dr1.Item("aRea") = decRea
                    Else
                        dr1.Item("aRea") = 999
                    End If
                    dr1.Item("aIde") = decIde
                    If decRea > decIde Then
                        dr1.Item("aSta") = 1
                    Else
                        dr1.Item("aSta") = 0
                    End If
                Catch ex As Exception
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next

        cnnBDOpe.Close()
        cnnBDOpe.Dispose()

        cnnBDOpeCdxPru.Close()
        cnnBDOpeCdxPru.Dispose()

        cnnBDOpeRec.Close()
        cnnBDOpeRec.Dispose()

        cnnBDOpeBas.Close()
        cnnBDOpeBas.Dispose()

        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Sets each row's aTip by treating the PLU's first digit as a position in modVecPrm. The digit
    ''' found there maps 0 to A, 1 to B, 2 to O and anything else to A. For PLU 30012 position 3 is
    ''' read, and if it holds 1 the row gets B.
    ''' </summary>
    Private Sub Cargar_Tipo()
        If davVenta.Count <= 0 Then Exit Sub
        intMax = davVenta.Count
        Call Parametros_ProgressBar()
        For intI = 0 To davVenta.Count - 1
            PBar1.PerformStep()
            Try
                ' Table rows are indexed up to the view count. Exhibe_grid calls this right after
                ' a fresh load, while the new default view has no filter, so both counts are
                ' equal.
                dr1 = dasVenta.Tables("tblVenta").Rows(intI)
                Try
                    ' A PLU starting with 0 or a non-digit makes this step fail, as does a
                    ' position past the end of modVecPrm. The inner catch then leaves aTip as the
                    ' query's dash.
                    intCve = Mid(modVecPrm, Mid(dr1.Item("aPlu"), 1, 1), 1)
                    Select Case intCve
                        Case 0
                            dr1.Item("aTip") = "A"
                        Case 1
                            dr1.Item("aTip") = "B"
                        Case 2
                            dr1.Item("aTip") = "O"
                        Case Else
                            dr1.Item("aTip") = "A"
                    End Select
                Catch ex As Exception
                End Try
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString)
            End Try
        Next
        PBar1.Visible = False
    End Sub

    ''' <summary>
    ''' Reads the first OpeRec row whose key equals strClave and takes columns 11 and 12, by
    ''' position, as decPre and decIde. Both are reset to 0 first, so a missing recipe or NULL
    ''' columns give 0 rather than the previous PLU's values.
    ''' </summary>
    Private Sub Leer_Rec()
        Try
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = " & _
                PreparaStr(strClave)
            cmdRec = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            dapRec.SelectCommand = New SqlClient.SqlCommand(strRec, cnnBDOpe)
            darRec = cmdRec.ExecuteReader
            decPre = 0
            decIde = 0
            If darRec.HasRows = True Then
                If darRec.Read Then
                    Try
                        decPre = darRec.GetDecimal(11)
                    Catch ex As Exception
                        decPre = 0
                    End Try
                    Try
                        decIde = darRec.GetDecimal(12)
                    Catch ex As Exception
                        decIde = 0
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRec.Dispose()
            dapRec.Dispose()
            ' The reader is closed on every path because this runs once per row on the same
            ' cnnBDOpe, and a SqlConnection normally carries only one open reader at a time.
            If darRec IsNot Nothing Then darRec.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Filters and totals first, then binds the view to grdVenta.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    ''' <summary>
    ''' Rebuilds the row filter from scratch on every call, so an empty PLU box clears any earlier
    ''' filter. The same string then drives both the view and the totals.
    ''' </summary>
    Private Sub Ejecuta_Proceso()
        strFiltro = ""
        strFilTipo = "(aTip = " & PreparaStr(strTip & "") & ")"

        ' Builds a prefix match: the text 12 gives (aPlu LIKE '12*'), which keeps 123 and 1250.
        strFilPlu = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) + "*") & ")"

        If txtPlu.Text <> "" Then
            If strFiltro = "" Then
                strFiltro = strFilPlu
            Else
                strFiltro = strFiltro & " AND " & strFilPlu
            End If
        End If

        ' The filter is applied only when rows were loaded.
        If datVenta.Rows.Count <> 0 Then davVenta.RowFilter = strFiltro

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' The first ten characters of each picker's text are kept for the heading that the print
        ' button builds.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub

    ''' <summary>
    ''' intJ is the number of visible rows and is shown in lblDias. When the filter matches nothing,
    ''' Compute returns DBNull and the assignment throws. The catch then leaves that total and every
    ''' later one at the zero set by Inicializa_tot.
    ''' </summary>
    Private Sub Calcula_totales()
        Inicializa_tot()
        intJ = Val(davVenta.Count.ToString)

        If datVenta.Rows.Count <> 0 Then
            Try
                decTot(1) = datVenta.Compute("SUM(aImp)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(aIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(aTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(aCan)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(aPrp)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(aCai)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(aCau)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(aCar)", strFiltro)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only the row count and decTot(1) are displayed, even though eight totals are computed.
    ''' </summary>
    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
    End Sub

    Private Sub Inicializa_Totales()
        lblDias.Text = ""
        lblVtaNeta.Text = ""
        lblDescripcion.Text = ""
    End Sub

    ''' <summary>
    ''' Queries AnvVtaPlu for the picker range, grouped per PLU and names, and replaces datVenta and
    ''' davVenta before setting type letters. Dates go in as yyyyMMdd text, with both ends of the
    ''' range inclusive. The range is also stored in modFechaIni and modFechaFin.
    ''' </summary>
    Private Sub Exhibe_grid()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            modFechaIni = strFechaIni
            modFechaFin = strFechaFin

            If BolCnxOpe Then
                ' This shape adds the first one, two and three characters of the PLU with their
                ' names, plus zeroed cost columns that Calcular_Costo fills. In aPrp the added
                ' 0.0001 keeps the division defined when units are 0. For example, 100 plus 16 IVA
                ' over 2 units gives about 57.997.
                strVenta = "SELECT AnvVtaPlu_Plu AS aPlu, SUBSTRING(AnvVtaPlu.AnvVtaPlu_Plu, 1, 1) AS aSup, SUBSTRING(AnvVtaPlu.AnvVtaPlu_Plu, 1, 2) AS aCat, SUBSTRING(AnvVtaPlu.AnvVtaPlu_Plu, 1, 3) AS aSub, AnvVtaPlu_NombLar AS aNol, AnvVtaPlu_NombCor AS aNoc, " & _
                            "SUM(AnvVtaPlu_VtaImporte) AS aImp, SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaUnidades) AS aCan, " & _
                            "SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar, " & _
                            "SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot," & _
                            " AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) /" & " (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp, AnvVtaPlu_NomSup AS aNSup,   AnvVtaPlu_NomCat AS aNCat,   AnvVtaPlu_NomSub AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 AS aPre, 0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip FROM AnvVtaPlu WHERE (AnvVtaPlu.AnvVtaPlu_Fecha >= " & PreparaStr(strFechaIni) & ") and (AnvVtaPlu.AnvVtaPlu_Fecha <= " & PreparaStr(strFechaFin) & ") GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor, AnvVtaPlu_NomSup, AnvVtaPlu_NomCat, AnvVtaPlu_NomSub ORDER BY AnvVtaPlu_Plu"
            Else
                strVenta = "SELECT TOP 100 PERCENT AnvVtaPlu_Plu AS aPlu, AnvVtaPlu_NombLar AS aNol, AnvVtaPlu_NombCor AS aNoc, " & _
                              "SUM(AnvVtaPlu_VtaImporte) AS aImp, SUM(AnvVtaPlu_Iva) AS aIva, SUM(AnvVtaPlu_VtaUnidades) AS aCan, " & _
                              "SUM(AnvVtaPlu_CancImporte) AS aCai, SUM(AnvVtaPlu_CancUnidades) AS aCau, SUM(AnvVtaPlu_CancRegs) AS aCar, " & _
                              "SUM(AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) AS aTot," & _
                              " AVG((AnvVtaPlu_VtaImporte + AnvVtaPlu_Iva) /" & " (AnvVtaPlu_VtaUnidades + .0001)) AS aPrp, '-' AS aTip FROM AnvVtaPlu WHERE (AnvVtaPlu.AnvVtaPlu_Fecha >= " & PreparaStr(strFechaIni) & ") and (AnvVtaPlu.AnvVtaPlu_Fecha <= " & PreparaStr(strFechaFin) & ") GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor ORDER BY AnvVtaPlu_Plu"

            End If
            dapVenta.SelectCommand = New SqlClient.SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")

            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
                ' The first successful load enables the picker handlers.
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
        ' Runs even when the query failed, on whatever view davVenta still holds.
        Cargar_Tipo()
    End Sub

    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        lblDescripcion.Text = ""
        Me.dtpFecEsp.Value = Today.Date
        Limite_Fechas()
    End Sub

    ''' <summary>
    ''' Restricts both pickers to the span from the earliest to the latest AnvPag_Fec and preselects
    ''' that full span. An empty table returns NULL, which cannot become a Date, so that bound falls
    ''' back to today. Any other failure leaves the pickers unchanged.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()

            strAnv = "SELECT MIN(AnvPag_Fec) FROM AnvPag"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar()
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvPag_Fec) FROM AnvPag"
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
            ' Setting Text fires ValueChanged, which is why bLoad and bolFecha guard those
            ' handlers.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub

    Private Sub Inicializa_tot()

        For intI = 1 To intMaxSup
            decTot(intI) = 0
        Next
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal for the concatenated queries. Blank text becomes unquoted
    ''' NULL. Any other text has each apostrophe doubled, is trimmed and is quoted, so O'Ro with
    ''' surrounding spaces becomes 'O''Ro'. A comparison with = NULL matches no rows under standard
    ''' SQL settings.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            Return ("'" & strValor.Trim & "'")
        End If
    End Function

    ''' <summary>
    ''' Sets strNomPlu to the long name for strNumPlu, and leaves it empty when nothing matches.
    ''' With position 14 of modVecRep set to 1, it searches the loaded catalog for an exact aPlu
    ''' match and also fills modNol, modNoc and the label. Otherwise it scans PLUtoCSV.csv under
    ''' strPathTrf.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        If Mid(modVecRep, 14, 1) = "1" Then
            modNol = ""
            modNoc = ""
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
            Try
                ' Each line is read by character position: 1 to 5 is the PLU, 7 to 18 the short
                ' name, 20 to 43 the long name. A matching line with a blank long name is passed
                ' over and the scan continues.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input, , OpenShare.Default, -1)
                Do Until EOF(5)
                    strLineaAsc = LineInput(5)
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then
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
    ''' Serves only as a test. It returns an empty string when cnnBDOpe is already open or opens
    ''' now; otherwise it shows the error and returns its text. After a successful open, the Finally
    ''' block closes and disposes the connection before the caller sees the result.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "", _
                                       Optional ByVal Password As String = "", _
                                       Optional ByVal DataSource As String = "") As String
        If cnnBDOpe.State = ConnectionState.Open Then Return ""
        Try
            cnnBDOpe.ConnectionString = modstrcnnBDOpe
            cnnBDOpe.Open()
            Return ""
        Catch excX As Exception
            MessageBox.Show(excX.Message, "Error...", _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return excX.Message
        Finally
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Callers set intMax first. Each PerformStep then advances the bar by one, reaching the end
    ''' after intMax rows.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Sums the recipe lines from vwCdx for strClave into decCtoRec. Ingredient keys starting with
    ''' 4 are priced by claseCostoBasico divided by the OpeBas factor decFr; other lines use their
    ''' own aPan. Each line's cost including waste is also added to decCtoMap, decCtoMao or
    ''' decCtoEqu according to the key's first digit. Those totals feed decCtoUni, while
    ''' Calcular_Costo reads only decCtoRec.
    ''' </summary>
    Private Sub Calcular_CostoUnitarioReceta()
        Try
            strCdxPru = "SELECT * FROM vwCdx WHERE aCve = " & _
                PreparaStr(strClave)
            dapCdxPru.SelectCommand = New SqlClient.SqlCommand(strCdxPru, _
                cnnBDOpeCdxPru)
            dasCdxPru = New DataSet
            dapCdxPru.Fill(dasCdxPru, "tabCdxPru")
            datCdxPru = dasCdxPru.Tables("tabCdxPru")
            If dasCdxPru Is Nothing Then Exit Sub
            davCdxPru = New DataView
            davCdxPru = dasCdxPru.Tables("tabCdxPru").DefaultView

            ' Only decCtoRec is reset for each recipe. decCtoMap, decCtoMao and decCtoEqu keep
            ' what earlier calls added.
            decCtoRec = 0
            For intJ = 0 To davCdxPru.Count - 1
                Try
                    dr2 = dasCdxPru.Tables("tabCdxPru").Rows(intJ)
                    Try
                        decPde = dr2.Item("aPde")
                    Catch ex As Exception
                        decPde = 0
                    End Try
                    If Mid(dr2.Item("aIns"), 1, 1) = "4" Then
                        strClaveBas = dr2.Item("aIns")
                        claCtoBas.ClaveBasico = strClaveBas
                        claCtoBas.Calcular_CostoBasico()
                        decCtoBas = claCtoBas.CostoBasico
                        ' Starts at 1 so a key with no OpeBas row divides by 1 rather than by the
                        ' previous key's factor.
                        decFr = 1
                        Leer_decFr()
                        ' Example: aVol 0.2, aPde 10, basic cost 50 and decFr 2 give 0.2 × 1.1 ×
                        ' 25 = 5.5. This branch always has first digit 4, so the amount goes to
                        ' decCtoMap.
                        decCto = dr2.Item("aVol") * (1 + (decPde / 100)) * (decCtoBas / decFr)
                        Select Case Val(Mid(dr2.Item("aIns"), 1, 1))
                            Case 0, 1, 4
                                decCtoMap = decCtoMap + decCto
                            Case 2
                                decCtoMao = decCtoMao + decCto
                            Case 3
                                decCtoEqu = decCtoEqu + decCto
                        End Select
                        ' In this branch decCtoRec takes aVol × basic cost ÷ decFr without the
                        ' waste factor, giving 5 in the example above. The other branch includes
                        ' waste in decCtoRec.
                        decCtoRec = decCtoRec + (dr2.Item("aVol") * decCtoBas / decFr)
                    Else
                        Try
                            decCto = dr2.Item("aVol") * (1 + (decPde / 100)) * dr2.Item("aPan")
                            Select Case Val(Mid(dr2.Item("aIns"), 1, 1))
                                Case 0, 1, 4
                                    decCtoMap = decCtoMap + decCto
                                Case 2
                                    decCtoMao = decCtoMao + decCto
                                Case 3
                                    decCtoEqu = decCtoEqu + decCto
                            End Select
                            decCtoRec = decCtoRec + (dr2.Item("aVol") * (1 + (decPde / 100)) * dr2.Item("aPan"))
                        Catch ex As Exception
                        End Try
                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message.ToString)
                End Try
            Next
            ' The three category totals give the direct cost. Hand-tool use and indirect cost are
            ' added as percentages taken from module settings.
            decCtoDir = decCtoMap + decCtoMao + decCtoEqu
            decManInt = decCtoMao * (decPmi / 100)
            decUsoHer = decCtoMao * (modDecUsoHer / 100)
            decCtoInd = decCtoMap * (modDecInd / 100)
            decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + _
                 decUsoHer + decCtoInd
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdxPru.Dispose()
            dasCdxPru.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads column 9 of the OpeBas row for strClaveBas into decFr. With no row, the caller's 1
    ''' stays, and a NULL value also gives 1.
    ''' </summary>
    Private Sub Leer_decFr()
        Try
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & _
                PreparaStr(strClaveBas)
            cmdBas = New SqlClient.SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand = New SqlClient.SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows = True Then
                If darBas.Read Then
                    Try
                        decFr = darBas.GetDecimal(9)
                    Catch ex As Exception
                        decFr = 1
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            If darBas IsNot Nothing Then darBas.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Loads OpePrm row 0001 into module-wide settings by column position, each with its own
    ''' fallback when the value is NULL. The settings are two percentages, the IVA rate and included
    ''' flag, the minimum and maximum percentages, the exchange rate, and two flag strings that
    ''' default to thirty zeros.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            cnnBDOpePrm.ConnectionString = modstrcnnBDOpe
            cnnBDOpePrm.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & _
                PreparaStr(strClavePrm)
            cmdPrm = New SqlClient.SqlCommand(strPrm, cnnBDOpePrm)
            dapPrm.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDOpePrm)
            darPrm = cmdPrm.ExecuteReader
            If darPrm.HasRows = True Then
                If darPrm.Read Then
                    Try
                        modDecUsoHer = darPrm.GetDecimal(1)
                    Catch ex As Exception
                        modDecUsoHer = 0
                    End Try
                    Try
                        modDecInd = darPrm.GetDecimal(2)
                    Catch ex As Exception
                        modDecInd = 0
                    End Try
                    Try
                        modDecIva = darPrm.GetDecimal(3)
                    Catch ex As Exception
                        modDecIva = 0
                    End Try
                    Try
                        modIvaInc = darPrm.GetString(4)
                    Catch ex As Exception
                        modIvaInc = "0"
                    End Try
                    Try
                        modPctoMin = darPrm.GetDecimal(5)
                    Catch ex As Exception
                        modPctoMin = CType("0", Decimal)
                    End Try
                    Try
                        modPctoMax = darPrm.GetDecimal(6)
                    Catch ex As Exception
                        modPctoMax = CType("0", Decimal)
                    End Try
                    Try
                        modTca = darPrm.GetDecimal(13)
                    Catch ex As Exception
                        modTca = 1
                    End Try
                    ' A stored exchange rate of 0 is also replaced by 1, so modTca is never zero
                    ' after a successful read.
                    If modTca = 0 Then modTca = 1
                    Try
                        modVecCom = darPrm.GetString(26)
                    Catch ex As Exception
                        modVecCom = StrDup(30, "0")
                    End Try
                    Try
                        modvecFac = darPrm.GetString(32)
                    Catch ex As Exception
                        modvecFac = StrDup(30, "0")
                    End Try
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            darPrm.Close()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Maps intMes 1 to 12 to a Spanish month name in strMes. Any other value leaves strMes
    ''' unchanged.
    ''' </summary>
    Private Sub Definir_Mes()
        Select Case intMes
            Case 1
                strMes = "ENERO"
            Case 2
                strMes = "FEBRERO"
            Case 3
                strMes = "MARZO"
            Case 4
                strMes = "ABRIL"
            Case 5
                strMes = "MAYO"
            Case 6
                strMes = "JUNIO"
            Case 7
                strMes = "JULIO"
            Case 8
                strMes = "AGSOT"
            Case 9
                strMes = "SEPTIEMBRE"
            Case 10
                strMes = "OCTUBRE"
            Case 11
                strMes = "NOVIEMBRE"
            Case 12
                strMes = "DICIEMBRE"
        End Select
    End Sub

    ''' <summary>
    ''' Fills davCatPlu, the catalog Asignar_nombreCompleto searches by exact PLU.
    ''' </summary>
    Private Sub Cargar_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlClient.SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")

            If dasCatPlu Is Nothing Then Exit Sub

            davCatPlu = New DataView
            davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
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
    ''' Resets the fields, reloads and re-enables Calcular, because the reload brings the cost
    ''' columns back as zeros.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Call Inicializar_campos()
        Call Exhibe_grid()
        Call Procesa_grid()
        Me.CalcularToolStripButton1.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Report 40 receives the current filtered davVenta and a heading built from modFec1 and
    ''' modFec2. The access log entry is written after the Try block, so it is recorded even when
    ''' the report fails.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            modRep = 40
            modDataView = davVenta
            modFechas = "Ventas Del " & modFec1 & " al " & modFec2
            modTit = "PLUS"
            strMsg = "Pagos"
            modRep = 40
            Dim frm As New frmAnv_ImpReportes
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
        End Try
        strTipo = "R"
        strActividad = "Reporte: " & strMsg
        Call Registra_seguridad()
    End Sub

    ''' <summary>
    ''' Chart 41 uses the same view, and the log entry is written only when the dialog returns
    ''' without error.
    ''' </summary>
    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Try
            modRep = 41
            modDataView = davVenta
            Dim frm As New frmAnv_ImpReportes
            frm.ShowDialog()
            frm.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por plu resúmen - Barras"
            Call Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chart 42 follows the same steps as the bar chart with its own report number and log text.
    ''' </summary>
    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        Try
            modRep = 42
            modDataView = davVenta
            Dim frm As New frmAnv_ImpReportes
            frm.ShowDialog()
            frm.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por plu resúmen - Pastel"
            Call Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Costs are computed once per load. The button disables itself here, and Nuevo re-enables it
    ''' after reloading.
    ''' </summary>
    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        Call Calcular_Costo()
        Me.CalcularToolStripButton1.Enabled = False
        Cursor.Current = Cursors.Default
    End Sub
End Class
