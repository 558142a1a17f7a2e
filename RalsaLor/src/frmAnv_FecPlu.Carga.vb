Imports System.Data.SqlClient

''' <summary>
''' Carga de la forma, eventos del grid y de la clave de plu, totales, tipo y costo de cada plu,
''' y las ventas por tipo (AnvVtaPluTip). Sigue a frmAnv_FecPag, copia de esta forma.
''' </summary>
Partial Public Class frmAnv_FecPlu

    ''' <summary>
    ''' Holds a claseCostoBasico instance that no method here calls.
    ''' </summary>
    Private claCtoBas As New claseCostoBasico
    ''' <summary>
    ''' Each query path has its own connection object. Calcular_Costo opens cnnBDOpe,
    ''' cnnBDOpeCdxPru, cnnBDOpeRec and cnnBDOpeBas together before its loop and closes them after
    ''' it. Leer_Rec reads through cnnBDOpe, so it only works while Calcular_Costo has that
    ''' connection open.
    ''' </summary>
    Private cnnBDOpe As New SqlConnection
    Private cnnBDOpePrm As New SqlConnection
    Private cnnBDOpeRec As New SqlConnection
    Private cnnBDOpeBas As New SqlConnection
    Private cnnBDOpeCdxPru As New SqlConnection
    Private cnnBDCdx As New SqlConnection
    Private cnnBDCat As New SqlConnection
    Private cnnBDCatC As New SqlConnection
    Private cnnBDGpo As New SqlConnection

    Private dapPlu As New SqlDataAdapter
    Private datPlu As New DataTable

    Private dapCdx As New SqlDataAdapter
    Private dasCdx As New DataSet
    Private strCdx As String
    Private datCdx As New DataTable

    Private dapRec As New SqlDataAdapter
    Private darRec As SqlDataReader
    Private cmdRec As New SqlCommand
    Private strRec As String

    Private dapPrm As New SqlDataAdapter
    Private darPrm As SqlDataReader
    Private cmdPrm As New SqlCommand
    Private strPrm As String

    Private dapBas As New SqlDataAdapter
    Private darBas As SqlDataReader
    Private cmdBas As New SqlCommand
    Private strBas As String

    Private dapCdxPru As New SqlDataAdapter
    Private dasCdxPru As New DataSet
    Private strCdxPru As String
    Private davCdxPru As New DataView
    Private datCdxPru As New DataTable

    Private dapLoc As New SqlDataAdapter
    Private darLoc As SqlDataReader
    Private cmdLoc As New SqlCommand
    Private strLoc As String

    Private dapCat As New SqlDataAdapter
    Private dasCat As New DataSet
    Private strCat As String
    Private datCat As New DataTable

    Private dapCatC As New SqlDataAdapter
    Private dasCatC As New DataSet
    Private strCatC As String
    Private davCatC As New DataView
    Private davCatTip As New DataView
    Private datCatC As New DataTable

    Private dapGpo As New SqlDataAdapter
    Private dasGpo As New DataSet
    Private datGpo As New DataTable

    Private datFecha1, datFecha2 As Date
    Private strFechaIni, strFechaFin As String
    Private strFilTipo As String
    Private dr2 As DataRow
    ''' <summary>
    ''' Los totales usan los índices 1 a intMaxSup; el 0 no se lee.
    ''' </summary>
    Private decTot(8) As Decimal
    ''' <summary>
    ''' The bound 8 matches the upper index of decTot, which Calcula_totales fills from 1 to 8.
    ''' </summary>
    Private intMaxSup As Integer = 8
    Private intLinea As Integer
    Private intCve As Integer
    Private strLineaAsc As String
    Private strClave As String
    Private strClaveBas As String
    Private strNcoPlu As String
    ''' <summary>
    ''' These working values are shared between Calcular_Costo and Leer_Rec. Calcular_Costo zeroes
    ''' decPre and decIde before each Leer_Rec call, so a plu with no OpeRec row keeps both at zero.
    ''' </summary>
    Private decCtoRec, decPde, decCtoBas, decFr, decPre, decCto, decCtoEqu As Decimal
    Private decManInt, decUsoHer, decCtoInd, decCtoUni, decCtoMap, decCtoMao, decPmi, decCtoDir As Decimal
    Private decVta, decExt, decIde, decRea As Decimal
    Private strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive letter and colon. If the current folder is on drive
    ''' C, this gives C:\TrfAnv.
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir(), 1, 2) & "\TrfAnv"
    Private strClavePrm As String = "0001"
    Private BolCnxOpe As Boolean
    Private strErrCto As String
    Private bolExisteLoc As Boolean

    ''' <summary>
    ''' Order matters here. Parameters are read only when BDOpe answers. bLoad is true while the
    ''' fields initialize, so the text-changed handler skips its reload. The grid is then loaded
    ''' once and filtered once, and the catalogs are loaded last.
    ''' </summary>
    Private Sub frmAnv_FecPlu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        Cursor.Current = System.Windows.Forms.Cursors.Default
        ' Con BDOpe al alcance se leen sus parámetros; BolCnxOpe escoge las consultas de Exhibe_grid.
        BolCnxOpe = (PruebaConexion_BDOpe() = "")
        If BolCnxOpe Then Leer_Parametros()
        bLoad = True
        Inicializar_campos()
        bLoad = False
        Exhibe_grid()
        Procesa_grid()
        Carga_Cat()
        ' The 14th character of modVecRep decides whether the full plu catalog is also loaded.
        If Mid(modVecRep, 14, 1) = "1" Then Cargar_CatPlus()

        ' The resize helper needs the grid in mGrd before ResizeGrid is called.
        Dim Redimensiona As New claseResizeForm
        Redimensiona.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        Redimensiona.ResizeGrid()

        CenterToScreen()

        'inicio de la carga del logo de sol
        Dim ObjLogo1 As New claseLogoSierra
        ObjLogo1.clase_ExhibeLogo()
        ' Errors while loading the logo image or the icon are swallowed, so the form still opens
        ' without them.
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

    ''' <summary>
    ''' One handler serves both Click and DoubleClick and highlights the whole current row when
    ''' there is one.
    ''' </summary>
    Private Sub grdventa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, _
        grdVenta.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub txtPlu_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' The key is padded to five characters; for example, "12" becomes "12" followed by three
        ' spaces. The pad length uses the untrimmed text length.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        ' While loading, only the name is refreshed. After loading, each keystroke re-queries the
        ' grid, refilters it and shows the plu name.
        If bLoad = True Then Exit Sub
        Exhibe_grid()
        Procesa_grid()
        lblDescripcion.Text = strNomPlu
    End Sub

    ''' <summary>
    ''' The lookup dialog returns its choice in modClave, and an empty value means nothing was
    ''' picked. Setting txtPlu.Text fires the text-changed reload, and the description from modNol
    ''' then overwrites the one that handler wrote.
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

    Private Sub Exhibe_Plus()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDANV
            cnnBDPlu.Open()
            ' GROUP BY gives one row per plu, name pair and type. The constant columns aCan, aImp
            ' and aDv add those fields to the table, each starting at zero.
            strPlu = "SELECT AnvVtaPlu_Plu AS aPlu, AnvVtaPlu_NombLar AS aNol, AnvVtaPlu_NombCor AS aNoc, AnvVtaPlu_Tipo AS aTip, 0 AS aCan, 0.00 AS aImp, 0 AS aDv FROM AnvVtaPlu GROUP BY AnvVtaPlu_Plu, AnvVtaPlu_NombLar, AnvVtaPlu_NombCor, AnvVtaPlu_Tipo ORDER BY aPlu"
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)
            dasPlu = New DataSet
            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables("tabPlu")
            If dasPlu Is Nothing Then Exit Sub
            davPlu = New DataView
            davPlu = dasPlu.Tables("tabPlu").DefaultView
            grdPlu.DataSource = davPlu
            ' Carga_Vista mueve el renglón actual de este grid oculto; Mono sólo lo permite con su ventana creada
            Dim hGrd As IntPtr = grdPlu.Handle
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The adapter and dataset are disposed, and the connection is closed and disposed, on
            ' every path whether the fill succeeded or failed.
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Vista()
        Try
            cnnBDCdx.ConnectionString = modstrcnnBDANV
            cnnBDCdx.Open()
            ' The query has no FROM clause, so it returns exactly one row of dashes and zeros.
            ' That row has position, day, month and year columns.
            strCdx = "SELECT '-' AS aPos, '-' AS aPluDia, '-' AS aNomDia, 0 AS aUniDia, 0.00 AS aVtaDia, 0 AS aDiaDia, " & _
                "'-' AS aPluMes, '-' AS aNomMes, 0 AS aUniMes, 0.00 AS aVtaMes, 0 AS aDiaMes, " & _
                "'-' AS aPluAno, '-' AS aNomAno, 0 AS aUniAno, 0.00 AS aVtaAno, 0 AS aDiaAno "
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDCdx)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tabCdx")
            datCdx = dasCdx.Tables("tabCdx")
            If dasCdx Is Nothing Then Exit Sub
            davCdx = New DataView
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
            ' Carga_Vista mueve el renglón actual de este grid oculto; Mono sólo lo permite con su ventana creada
            Dim hGrd As IntPtr = grdCdx.Handle
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDCdx.Close()
            cnnBDCdx.Dispose()
        End Try
    End Sub

    Private Sub Calcular_Costo()
        ' An empty view returns before any connection is opened. intMax sets the progress bar
        ' range to one step per visible row.
        If davVenta.Count <= 0 Then Exit Sub
        intMax = davVenta.Count
        Call Parametros_ProgressBar()
        ' If any of the four opens fails, all four are closed, the progress bar is hidden and no
        ' row is costed.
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

        ' Whatever ends up in strErrCto during the loop is shown once, as a warning, after the
        ' loop.
        strErrCto = ""
        For intI = 0 To davVenta.Count - 1
            PBar1.PerformStep()
            Try
                ' El renglón de la vista, para que el costo caiga en el plu mostrado aun con filtro
                dr1 = davVenta(intI).Row
                ' The inner Try swallows per-row errors, so the loop goes on. Fields written
                ' before the error keep their new values.
                Try
                    strClave = dr1.Item("aPlu")
                    decCan = dr1.Item("aCan")
                    decVta = dr1.Item("aImp")
                    ' La receta del plu 01234 es la clave 501234 de OpeRec y vwCdx
                    strClave = "5" & strClave
                    decPre = 0
                    decIde = 0
                    Leer_Rec()
                    Calcular_CostoUnitarioReceta()
                    dr1.Item("aCto") = decCtoRec
                    ' Worked example: aCan 10, aImp 250.00 and decCtoRec 12.00 give aExt 120.00
                    ' and aUti 130.00. With no OpeRec price, decPre is 250/10 = 25.00, aDif is
                    ' 13.00 and aRea is 12/25*100 = 48.
                    decExt = decCan * decCtoRec
                    dr1.Item("aExt") = decExt
                    dr1.Item("aUti") = decVta - decExt
                    ' Sin precio en OpeRec se toma el precio promedio cobrado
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
                        decRea = (decCtoRec / decPre) * 100
                    Else
                        decRea = 0
                    End If
                    ' The ratio is capped at 999, which also covers a price far below cost.
                    If decRea < 999 Then
                        dr1.Item("aRea") = decRea
                    Else
                        dr1.Item("aRea") = 999
                    End If
                    dr1.Item("aIde") = decIde
                    ' Status 1: el costo real pasa del ideal de OpeRec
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

        ' The four connections are closed and disposed only after the whole loop ends.
        cnnBDOpe.Close()
        cnnBDOpe.Dispose()
        cnnBDOpeCdxPru.Close()
        cnnBDOpeCdxPru.Dispose()
        cnnBDOpeRec.Close()
        cnnBDOpeRec.Dispose()
        cnnBDOpeBas.Close()
        cnnBDOpeBas.Dispose()

        PBar1.Visible = False
        If strErrCto <> "" Then MessageBox.Show(strErrCto, "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Only the first matching row is read. With no match, decPre and decIde keep the zeros the
    ''' caller set.
    ''' </summary>
    Private Sub Leer_Rec()
        Try
            strRec = "SELECT * FROM OpeRec WHERE OpeRec_Cve = " & PreparaStr(strClave)
            cmdRec = New SqlCommand(strRec, cnnBDOpe)
            dapRec.SelectCommand = New SqlCommand(strRec, cnnBDOpe)
            darRec = cmdRec.ExecuteReader
            ' Precio e ideal se leen por ordinal: 11 y 12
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
            ' The reader must be closed here because SqlConnection allows one open reader at a
            ' time. Without this, the next ExecuteReader on cnnBDOpe for the following row would
            ' fail.
            If darRec IsNot Nothing Then darRec.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Sets aTip on the first davVenta.Count rows of tblVenta, taking them by position in the
    ''' table, with one progress step per row.
    ''' </summary>
    Private Sub Cargar_Tipo()
        If davVenta.Count <= 0 Then Exit Sub
        intMax = davVenta.Count
        Call Parametros_ProgressBar()
        For intI = 0 To davVenta.Count - 1
            PBar1.PerformStep()
            Try
                dr1 = dasVenta.Tables("tblVenta").Rows(intI)
                Try
                    ' El primer dígito del plu escoge la posición de modVecPrm con su tipo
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
    ''' Filtra el grid por el prefijo de txtPlu y por el tipo de cmbTipo (Todo no filtra) y
    ''' presenta los totales de lo filtrado.
    ''' </summary>
    Private Sub Procesa_grid()
        strFiltro = ""
        ' The prefix test matches every plu starting with the typed text. Indexes 0, 1 and 2 of
        ' cmbTipo map to A, B and O, and are joined to the prefix test with AND. Any other index
        ' adds no type clause.
        If txtPlu.Text <> "" Then strFiltro = "(aPlu LIKE " & PreparaStr(EscapaLike(txtPlu.Text) + "*") & ")"
        Select Case cmbTipo.SelectedIndex
            Case 0, 1, 2
                strTip = Mid("ABO", cmbTipo.SelectedIndex + 1, 1)
                strFilTipo = "(aTip = " & PreparaStr(strTip) & ")"
                If strFiltro = "" Then
                    strFiltro = strFilTipo
                Else
                    strFiltro = strFiltro & " AND " & strFilTipo
                End If
        End Select
        ' The filter is applied only when the table has rows. Totals are then computed with the
        ' same strFiltro, so the labels match the visible rows.
        If datVenta.Rows.Count <> 0 Then davVenta.RowFilter = strFiltro

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
        ' The first ten characters of each date picker's text are kept in modFec1 and modFec2.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        ' intJ is the count of visible rows, which Exhibe_Totales shows in lblDias.
        intJ = Val(davVenta.Count.ToString)
        If datVenta.Rows.Count <> 0 Then
            Try
                ' Each SUM uses the grid's filter. When no row matches, SUM yields DBNull and the
                ' assignment throws. The catch then leaves that total and the rest as
                ' Inicializa_tot set them.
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

    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = Format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = Format(decTot(4), "##0").ToString
        ' The average per plu is gross sale divided by quantity; for example, 1,500.00 over 60
        ' gives 25.00. With zero quantity, the label stays empty from Inicializa_Totales.
        If decTot(4) <> 0 Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(7), "##0").ToString
        lblCancRegs.Text = Format(decTot(8), "##0").ToString
    End Sub

    ''' <summary>
    ''' This also clears lblDescripcion. txtPlu_TextChanged writes the description again after
    ''' Procesa_grid returns.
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
    ''' Subcategorías por tipo de venta (reporte 47, mTipRep 1): un renglón por subcategoría con
    ''' el total de cada tipo de AnvVtaPluTip en aTip01 a aTip09, titulados en mTitTip(1 a 9).
    ''' txtCat limita a las subcategorías que empiezan con esa clave.
    ''' </summary>
    Private Sub Calcular_VtaSubTip()
        Dim datTip As New DataTable("tblVtaTip")
        Dim drTip As DataRow = Nothing
        mTipRep = 1
        ' Carga_CatTip fills davCatTip. Its first nine rows become the titles and the order of
        ' columns aTip01 to aTip09.
        Carga_CatC()
        Carga_CatTip()
        datTip.Columns.Add("aSub")
        datTip.Columns.Add("aNSub")
        For intI = 1 To 9
            mTitTip(intI) = ""
            If intI <= davCatTip.Count Then mTitTip(intI) = davCatTip(intI - 1).Item("aDes").ToString.Trim
            ' DefaultValue 0 lets the additions below work on new rows without hitting DBNull.
            datTip.Columns.Add("aTip" & Format(intI, "00"), GetType(Decimal)).DefaultValue = 0
        Next
        datTip.Columns.Add("aTot", GetType(Decimal)).DefaultValue = 0

        ' The first three characters of the plu serve as the subcategory key. ORDER BY aSub
        ' matters because the loop starts a new output row each time aSub changes.
        strCatC = "SELECT SUBSTRING(AnvVtaPluTip_Plu, 1, 3) AS aSub, AnvVtaPluTip_Tip AS aTip, SUM(AnvVtaPluTip_Tot) AS aTot " & _
                  "FROM AnvVtaPluTip WHERE AnvVtaPluTip_Fec >= @FechaIni AND AnvVtaPluTip_Fec <= @FechaFin " & _
                  "GROUP BY SUBSTRING(AnvVtaPluTip_Plu, 1, 3), AnvVtaPluTip_Tip ORDER BY aSub"
        Leer_VtaTip()
        For Each dr2 In datCatC.Rows
            If drTip Is Nothing OrElse drTip.Item("aSub") <> dr2.Item("aSub") Then
                drTip = datTip.Rows.Add(dr2.Item("aSub"), Nombre_Cat(dr2.Item("aSub")))
            End If
            ' Column intJ + 2 is used because aSub and aNSub take positions 0 and 1. For example,
            ' if type numbers 3 and 5 are the first two catalog rows, subcategory 101 with 500 of
            ' type 3 and 200 of type 5 gets aTip01 500, aTip02 200 and aTot 700.
            For intJ = 0 To Math.Min(davCatTip.Count, 9) - 1
                If davCatTip(intJ).Item("aNum") = dr2.Item("aTip") Then
                    drTip.Item(intJ + 2) = drTip.Item(intJ + 2) + dr2.Item("aTot")
                End If
            Next
            ' Every type's total is added to aTot, including types beyond the ninth column or
            ' missing from davCatTip.
            drTip.Item("aTot") = drTip.Item("aTot") + dr2.Item("aTot")
        Next
        modDataView = datTip.DefaultView
        ' The key filter is applied to the view only; datTip keeps every subcategory.
        If txtCat.Text <> "" Then modDataView.RowFilter = "(aSub LIKE " & PreparaStr(EscapaLike(txtCat.Text) + "*") & ")"
    End Sub

    ''' <summary>
    ''' Plus de AnvVtaPluTip (reporte 47, mTipRep 2) con sp_AnvVtaPluTip y el nombre del catálogo;
    ''' txtCat limita a los plus que empiezan con esa clave.
    ''' </summary>
    Private Sub Calcular_VtaPluTip()
        mTipRep = 2
        Carga_CatC()
        strCatC = "sp_AnvVtaPluTip @FechaIni, @FechaFin"
        Leer_VtaTip()
        ' The procedure's result gets an extra aNol column, filled here from the catalog for each
        ' plu.
        datCatC.Columns.Add("aNol")
        For Each dr2 In datCatC.Rows
            dr2.Item("aNol") = Nombre_Cat(dr2.Item("aPlu"))
        Next
        modDataView = datCatC.DefaultView
        If txtCat.Text <> "" Then modDataView.RowFilter = "(aPlu LIKE " & PreparaStr(EscapaLike(txtCat.Text) + "*") & ")"
    End Sub

    ''' <summary>
    ''' Corre strCatC con el rango de fechas del grid (texto yyyyMMdd) y deja el resultado en datCatC.
    ''' </summary>
    Private Sub Leer_VtaTip()
        Try
            cnnBDCatC.ConnectionString = modstrcnnBDANV
            cnnBDCatC.Open()
            ' Both callers set strCatC before this runs. AddWithValue with strings sends the dates
            ' as text, and SQL Server converts them when comparing.
            dapCatC.SelectCommand = New SqlCommand(strCatC, cnnBDCatC)
            dapCatC.SelectCommand.Parameters.AddWithValue("@FechaIni", strFechaIni)
            dapCatC.SelectCommand.Parameters.AddWithValue("@FechaFin", strFechaFin)
            dasCatC = New DataSet
            dapCatC.Fill(dasCatC, "tblVtaTip")
            datCatC = dasCatC.Tables("tblVtaTip")
        Catch excSql As Exception
            MessageBox.Show(excSql.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatC.Dispose()
            dasCatC.Dispose()
            cnnBDCatC.Close()
            cnnBDCatC.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Nombre largo de la clave en el catálogo completo (davCatC de Carga_CatC), o "".
    ''' </summary>
    Private Function Nombre_Cat(ByVal strCve As String) As String
        ' This is a linear scan that returns the first trimmed match. It is called once per report
        ' row, so its cost grows with the catalog size times the number of rows.
        For Each drv As DataRowView In davCatC
            If drv.Item("aPlu").ToString.Trim = strCve.Trim Then Return drv.Item("aNol").ToString.Trim
        Next
        Return ""
    End Function

End Class
