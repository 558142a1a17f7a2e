' Prints and charts PLU and SKU sales reports from this form. Every report is produced the same
' way: the method fills module variables (modDataView, modRep, modTit, modFechas, mTipRep and
' titles), then opens frmAnv_ImpReportes modally, which reads them, so these variables must be set
' before ShowDialog. The PLU path takes davVenta, writes supercategory, category and subcategory
' names into it from davCat, and can compute cost first. Other paths load SKU rows for the date
' range into davSku, or build a high-movement ranking in davCdx. Most finished reports are logged
' through strTipo, strActividad and Registra_seguridad.
Imports System.Array
Imports System.Data.SqlClient
Imports System.Math
Imports ZipForge
Imports ControlTextBoxDecimal

Partial Public Class frmAnv_FecPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Used only by Cargar_Skus, which sets its connection string, opens it, and closes and
    ''' disposes it on every call.
    ''' </summary>
    Dim cnnBDSku As New SqlConnection

    Dim dapSku As New SqlDataAdapter
    Dim dasSku As DataSet
    Dim strSku As String
    ''' <summary>
    ''' Cargar_Skus sets this to Nothing when the load fails, and callers check for that to abandon
    ''' the SKU report.
    ''' </summary>
    Dim davSku As DataView
    Dim datSku As DataTable
    ''' <summary>
    ''' Sales rows for the PLU reports; Asignar_SupCatSub writes the aNSup, aNCat and aNSub name
    ''' columns into them.
    ''' </summary>
    Dim davVenta As New DataView
    ''' <summary>
    ''' Catalog rows searched by prefix: a trimmed aPlu one, two or three characters long matches a
    ''' supercategory, category or subcategory prefix of a PLU.
    ''' </summary>
    Dim davCat As New DataView
    Dim dapCatPlu As New SqlDataAdapter
    Dim dasCatPlu As DataSet
    Dim strCatPlu As String
    Dim davCatPlu As New DataView
    Dim datCatPlu As DataTable

    Dim intJ As Integer
    Dim strFecha As String
    Dim strFilFecha As String
    Dim strMes As String
    Dim strMsg As String
    Dim strDias As String
    Dim strNomLoc As String
    Dim strPlux As String
    Dim strFecha1 As String
    Dim strfecha2 As String


#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Walks every visible row of davVenta and takes the first one-, two- and three-character
    ''' prefix of its aPlu. For each prefix it scans davCat for the first row whose trimmed aPlu is
    ''' equal and copies that row's aNol into the matching name column. Example: PLU "12345" looks
    ''' up "1" for aNSup, "12" for aNCat and "123" for aNSub. When no catalog row matches, that
    ''' column keeps its old value. The cost is sales rows times catalog rows, times three.
    ''' </summary>
    Private Sub Asignar_SupCatSub()
        For intI = 0 To davVenta.Count - 1
            Try
                ' A DBNull aPlu cannot convert to String, so the Catch turns it into an empty
                ' code.
                strPlux = davVenta(intI).Item("aPlu")
            Catch ex As Exception
                strPlux = ""
            End Try
            If Mid(strPlux, 1, 3) = "711" Then
                strPlux = strPlux
            End If
            ' Exit For keeps the first match, so a duplicate prefix later in davCat is ignored.
            For intJ = 0 To davCat.Count - 1
                If Mid(strPlux, 1, 1) = davCat(intJ).Item("aPlu").Trim Then
                    Try
                        strNomPlu = davCat(intJ).Item("aNol").Trim
                    Catch exa As Exception
                        strNomPlu = ""
                    End Try
                    davVenta(intI).Item("aNSup") = strNomPlu
                    Exit For
                End If
            Next intJ
            For intJ = 0 To davCat.Count - 1
                If Mid(strPlux, 1, 2) = davCat(intJ).Item("aPlu").Trim Then
                    Try
                        strNomPlu = davCat(intJ).Item("aNol").Trim
                    Catch exab As Exception
                        strNomPlu = ""
                    End Try
                    davVenta(intI).Item("aNCat") = strNomPlu
                    Exit For
                End If
            Next intJ
            For intJ = 0 To davCat.Count - 1
                If Mid(strPlux, 1, 3) = davCat(intJ).Item("aPlu").Trim Then
                    Try
                        strNomPlu = davCat(intJ).Item("aNol").Trim
                    Catch exa As Exception
                        strNomPlu = ""
                    End Try
                    davVenta(intI).Item("aNSub") = strNomPlu.Trim
                    Exit For
                End If
            Next intJ
        Next intI
    End Sub


    ''' <summary>
    ''' Changing the grouping level clears both type checkboxes and hides and empties txtCat. The
    ''' type options are shown only for index 2 (subcategories) and 3 (PLUs), the two branches of
    ''' the print handler that read chkTipo1. When the 14th character of modVecRep is not "1", their
    ''' visibility stays as it was.
    ''' </summary>
    Private Sub cmbCat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCat.SelectedIndexChanged

        chkTipo1.Checked = False
        chkTipo2.Checked = False
        txtCat.Text = ""
        txtCat.Visible = False

        If Mid(modVecRep, 14, 1) = "1" Then
            Select Case cmbCat.SelectedIndex
                Case 2, 3
                    chkTipo1.Visible = True
                    chkTipo2.Visible = True
                Case Else
                    chkTipo1.Visible = False
                    chkTipo2.Visible = False
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Only chkTipo1 is handled here. txtCat is emptied on every toggle and is visible only while
    ''' the box is checked.
    ''' </summary>
    Private Sub chkPorTipo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTipo1.CheckedChanged
        txtCat.Text = ""
        Select Case chkTipo1.Checked
            Case False
                txtCat.Visible = False
            Case True
                txtCat.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Loads SKU sales between the two pickers, both ends included. Each date is formatted as an
    ''' eight-digit yyyyMMdd string and passed through PreparaStr before being put into the WHERE
    ''' clause against aFec. On any exception davSku becomes Nothing and the message is shown. The
    ''' Finally block then disposes the adapter and dataset and closes and disposes the connection.
    ''' </summary>
    Private Sub Cargar_Skus()
        Try
            strFecha1 = Format(Me.dtpFechaIni.Value.Date, "yyyyMMdd")
            strfecha2 = Format(Me.dtpFechaFin.Value.Date, "yyyyMMdd")
            strFilFecha = "(aFec >= " + PreparaStr(strFecha1) + " AND aFec <= " + PreparaStr(strfecha2) + ")"
            cnnBDSku.ConnectionString = modstrcnnBDANV
            cnnBDSku.Open()

            ' Rows come back ordered by aCve, and the SKU report receives them in that order.
            strSku = "SELECT * FROM vwVtaSku WHERE " + strFilFecha + " ORDER BY aCve"
            Me.dapSku.SelectCommand = New SqlCommand(strSku, cnnBDSku)
            Me.dasSku = New DataSet()
            Me.dapSku.Fill(Me.dasSku, "tblSku")

            Me.datSku = dasSku.Tables("tblSku")

            If dasSku IsNot Nothing Then
                Me.davSku = New DataView
                Me.davSku = dasSku.Tables("tblSku").DefaultView
            End If

        Catch exc As Exception
            Me.davSku = Nothing
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapSku.Dispose()
            Me.dasSku.Dispose()

            Me.cnnBDSku.Close()
            Me.cnnBDSku.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Loads the whole vwCatPlu catalog into davCatPlu over cnnBDANV, with the same open, fill and
    ''' dispose pattern as Cargar_Skus. On failure it only shows the message, so davCatPlu keeps
    ''' whatever view it had before.
    ''' </summary>
    Private Sub Cargar_CatPlus()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            strCatPlu = "SELECT * FROM vwCatPlu"
            Me.dapCatPlu.SelectCommand = New SqlCommand(strCatPlu, cnnBDANV)
            Me.dasCatPlu = New DataSet()
            Me.dapCatPlu.Fill(Me.dasCatPlu, "tblCatPlu")

            Me.datCatPlu = dasCatPlu.Tables("tblCatPlu")

            If dasCatPlu IsNot Nothing Then
                Me.davCatPlu = New DataView
                Me.davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.dapCatPlu.Dispose()
            Me.dasCatPlu.Dispose()

            Me.cnnBDANV.Close()
            Me.cnnBDANV.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' When mPre is 1, nine columns (aImp through aDif) are set to zero in every visible row of
    ''' davVenta. The print handler calls this after Calcular_Costo, so computed cost values are
    ''' overwritten before the report reads the view.
    ''' </summary>
    Private Sub Verifica_ImporteCero()
        If mPre = 1 Then
            For intI = 0 To davVenta.Count - 1
                davVenta(intI).Item("aImp") = 0
                davVenta(intI).Item("aIva") = 0
                davVenta(intI).Item("aCai") = 0
                davVenta(intI).Item("aTot") = 0
                davVenta(intI).Item("aPrp") = 0
                davVenta(intI).Item("aExt") = 0
                davVenta(intI).Item("aUti") = 0
                davVenta(intI).Item("aCto") = 0
                davVenta(intI).Item("aDif") = 0
            Next intI
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and re-enables Calcular, which is disabled after each cost computation, so
    ''' cost can be computed again for the new data.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Inicializar_campos()
        Exhibe_grid()
        Procesa_grid()
        Me.CalcularToolStripButton1.Enabled = True
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Three paths: chkSku checked gives the SKU report; otherwise chkEsp selects the high-movement
    ''' ranking; with both unchecked it prints the grouped PLU report picked by cmbCat.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Select Case chkSku.Checked
            Case False
                If chkEsp.Checked = False Then
                    Try
                        ' Defaults that the cmbCat branches below may override.
                        mTipRep = 0
                        modRep = 40

                        ' Names are written into davVenta before it is handed to the report, so
                        ' grouped layouts can show them.
                        Asignar_SupCatSub()

                        modDataView = davVenta
                        modFechas = "Ventas Del " + modFec1 + " al " + modFec2 + "  -  " & Me.cmbTipo.SelectedItem
                        ' A selected group (lblCveGpo not empty) adds its code and name to the
                        ' header.
                        If lblCveGpo.Text <> "" Then
                            modFechas = "Ventas Del " + modFec1 + " al " + modFec2 + "  -  " & Me.cmbTipo.SelectedItem & "  -  Gpo: " & lblCveGpo.Text & " " & lblGpo.Text
                        End If

                        mLoc = txtLoc.Text
                        mNomLoc = strNomLoc

                        ' With cost selected, cost is computed here instead of through the
                        ' Calcular button, and that button is disabled in the same way.
                        If Me.chkCto.Checked Then
                            Cursor.Current = Cursors.WaitCursor

                            Calcular_Costo()
                            Verifica_ImporteCero()
                            Me.CalcularToolStripButton1.Enabled = False

                            Cursor.Current = Cursors.Default
                        End If

                        ' Report codes by level: supercategories 43 without cost, 44 with cost, 51
                        ' with cost and chkRes; categories 45, 46, 52; subcategories 47, 48, 53;
                        ' PLUs 40 or 47 without cost, 49 with cost.
                        Select Case cmbCat.SelectedIndex
                            Case 0
                                modTit = "SUPERCATEGORIAS"
                                strMsg = "Ventas Supercategoría-plu resúmen"
                                If Me.chkCto.Checked = False Then
                                    modRep = 43
                                Else
                                    If Me.chkRes.Checked = False Then
                                        modRep = 44
                                    Else
                                        modRep = 51
                                    End If
                                End If
                                Dim frmImpReportes As New frmAnv_ImpReportes
                                frmImpReportes.ShowDialog()
                                frmImpReportes.Dispose()
                            Case 1
                                modTit = "CATEGORIAS"
                                strMsg = "Ventas Categoría-plu resúmen"
                                If Me.chkCto.Checked = False Then
                                    modRep = 45
                                Else
                                    If Me.chkRes.Checked = False Then
                                        modRep = 46
                                    Else
                                        modRep = 52
                                    End If
                                End If
                                Dim frmImpReportes As New frmAnv_ImpReportes
                                frmImpReportes.ShowDialog()
                                frmImpReportes.Dispose()
                            Case 2
                                modTit = "SUBCATEGORIAS"
                                strMsg = "Ventas Subcategoría-plu resúmen"

                                ' Without cost and without the type filter, report 47 opens
                                ' straight away and Exit Sub returns before the activity log at
                                ' the end of the handler.
                                If Me.chkCto.Checked = False Then
                                    If Me.chkTipo1.Checked = False Then
                                        mTipRep = 0
                                        modRep = 47
                                        Dim frmImpReportes2 As New frmAnv_ImpReportes
                                        frmImpReportes2.ShowDialog()
                                        frmImpReportes2.Dispose()
                                        Exit Sub
                                    Else
                                        If Me.chkTipo1.Checked = True Then
                                            modRep = 47

                                            ' With the type filter, Calcular_VtaSubTip runs and
                                            ' control falls through to the shared dialog below.
                                            Calcular_VtaSubTip()
                                        End If

                                    End If
                                Else
                                    If Me.chkRes.Checked = False Then
                                        modRep = 48
                                    Else
                                        modRep = 53
                                    End If
                                End If

                                Dim frmImpReportes As New frmAnv_ImpReportes
                                frmImpReportes.ShowDialog()
                                frmImpReportes.Dispose()
                            Case 3
                                modTit = "PLUS"
                                strMsg = "Ventas por plu resúmen"

                                If Me.chkCto.Checked = False Then
                                    ' The typed PLU report uses its own dialog and also returns
                                    ' before the activity log.
                                    If Me.chkTipo1.Checked = True Then
                                        modRep = 47

                                        Calcular_VtaPluTip()


                                        Dim frmImpReportes3 As New frmAnv_ImpReportes
                                        frmImpReportes3.ShowDialog()
                                        frmImpReportes3.Dispose()

                                        Exit Sub
                                    Else
                                        ' Without the type filter, chkPluLoc decides mTipRep: 0
                                        ' without it, 1 with it, for report 40.
                                        Select Case chkPluLoc.Checked
                                            Case False
                                                mTipRep = 0
                                            Case True
                                                mTipRep = 1
                                        End Select

                                        modRep = 40
                                    End If
                                Else
                                    ' With cost, chkTipo1 and chkPluLoc are not read, and mTipRep
                                    ' stays 0 from the top of the branch.
                                    modRep = 49
                                End If

                                Dim frmImpReportes As New frmAnv_ImpReportes
                                frmImpReportes.ShowDialog()
                                frmImpReportes.Dispose()
                        End Select
                    Catch exi As Exception
                        MessageBox.Show(exi.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Cursor.Current = Cursors.Default
                        Exit Sub
                    End Try
                Else
                    Cursor.Current = Cursors.WaitCursor

                    ' High-movement path: day, month and year quantity and amount counters start
                    ' at zero for this run.
                    mCanDia = 0
                    mCanMes = 0
                    mCanAno = 0
                    mImpDia = 0
                    mImpMes = 0
                    mImpAno = 0
                    strMsg = "Alto Movimiento de Plus"
                    ' These supply mDias and datFecha, which are used in the subtitle built below.
                    Calcular_Dias()
                    Calcular_PrimerFecha()
                    strFecha = datFecha.ToShortDateString

                    strDias = "Información desde el  " + strFecha + ".   " + mDias.ToString + " días de venta registrados."

                    ' An index outside 0 to 3 leaves modTitRep unchanged.
                    Select Case cmbTipo.SelectedIndex
                        Case 0
                            modTitRep = "VENTA DE ALIMENTOS  -  " + strDias
                        Case 1
                            modTitRep = "VENTA DE BEBIDAS  -  " + strDias
                        Case 2
                            modTitRep = "VENTA DE OTROS  -  " + strDias
                        Case 3
                            modTitRep = "VENTA DE ALIMENTOS Y BEBIDAS  -  " + strDias
                    End Select

                    ' Column titles come from dtpFecEsp: the day, its month name from Definir_Mes,
                    ' and modAno.
                    mTitDia = "DIA " + Me.dtpFecEsp.Value.ToShortDateString
                    intMes = dtpFecEsp.Value.Month
                    Definir_Mes()
                    mTitMes = "MES " + strMes
                    mTitAno = "AÑO " + modAno

                    ' mMaxReg is reset, then intPer runs the passes 3, 2, 1. Exhibe_Vista is
                    ' called only after the first pass, so it always comes before every
                    ' Carga_Vista.
                    mMaxReg = 0
                    intPer = 3
                    Exhibe_Plus()
                    Carga_Plus()
                    Exhibe_Vista()
                    Carga_Vista()

                    intPer = 2
                    Exhibe_Plus()
                    Carga_Plus()
                    Carga_Vista()

                    intPer = 1
                    Exhibe_Plus()
                    Carga_Plus()
                    Carga_Vista()

                    ' When the spinner is below mMaxReg, the ranking is cut to that many
                    ' positions. aPos is compared as a four-digit zero-padded string, e.g. a
                    ' spinner value of 25 gives "0025", so text order matches numeric order.
                    If nupMax.Value < mMaxReg Then
                        strPos = StrDup(4 - Len(nupMax.Value.ToString.Trim), "0") + nupMax.Value.ToString.Trim
                        strFiltro = "(aPos <= " + PreparaStr(strPos) + ")"
                        davCdx.RowFilter = strFiltro
                    End If

                    modRep = 87
                    ' With mPre 1, month and year sales in the visible ranking rows are zeroed
                    ' before printing.
                    If mPre = 1 Then
                        For intI = 0 To davCdx.Count - 1
                            davCdx(intI).Item("aVtaMes") = 0
                            davCdx(intI).Item("aVtaAno") = 0
                        Next intI
                    End If

                    modDataView = davCdx

                    Dim frmImpReportes As New frmAnv_ImpReportes
                    frmImpReportes.ShowDialog()
                    frmImpReportes.Dispose()

                    Cursor.Current = Cursors.Default
                End If

                ' strMsg holds the title set by whichever branch reached this point.
                strTipo = "R"
                strActividad = "Reporte: " + strMsg
                Registra_seguridad()

                Cursor.Current = Cursors.Default
            Case True
                ' SKU path: if loading failed, the cursor is restored and nothing is printed or
                ' logged.
                Cargar_Skus()
                If davSku Is Nothing Then
                    Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                modFechas = "Ventas Del " + modFec1 + " al " + modFec2 + "  -  " & Me.cmbTipo.SelectedItem

                strMsg = "Ventas por Skus resúmen"
                ' mTipRep 2 with report 40 separates this from the PLU report 40, which uses
                ' mTipRep 0 or 1.
                mTipRep = 2
                modRep = 40

                ' With mPre 1, six SKU columns are zeroed in every row before printing.
                If mPre = 1 Then
                    For intI = 0 To davSku.Count - 1
                        davSku(intI).Item("aSub") = 0
                        davSku(intI).Item("aImp") = 0
                        davSku(intI).Item("aIva") = 0
                        davSku(intI).Item("aCtoU") = 0
                        davSku(intI).Item("aCtp") = 0
                        davSku(intI).Item("aTot") = 0
                    Next intI
                End If

                modDataView = davSku

                Dim frmImpReportes As New frmAnv_ImpReportes
                frmImpReportes.ShowDialog()
                frmImpReportes.Dispose()

                strTipo = "R"
                strActividad = "Reporte: Ventas por Sku"

                Registra_seguridad()
        End Select
    End Sub

    ''' <summary>
    ''' Bar chart (report 41) over davVenta as it stands, with no category names or cost applied
    ''' here.
    ''' </summary>
    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        Try
            modRep = 41
            modDataView = davVenta
            Dim frmImpReportes As New frmAnv_ImpReportes
            frmImpReportes.ShowDialog()
            frmImpReportes.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por plu resúmen - Barras"

            Registra_seguridad()
        Catch exi As Exception
            MessageBox.Show(exi.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Pie chart (report 42) over the same davVenta data as the bar chart.
    ''' </summary>
    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        Try
            modRep = 42
            modDataView = davVenta
            Dim frmImpReportes As New frmAnv_ImpReportes
            frmImpReportes.ShowDialog()
            frmImpReportes.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de ventas por plu resúmen - Pastel"

            Registra_seguridad()
        Catch exi As Exception
            MessageBox.Show(exi.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Computes cost on demand. The button stays disabled until the New button enables it again.
    ''' Unlike the print path, it does not call Verifica_ImporteCero.
    ''' </summary>
    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor

        Calcular_Costo()

        Me.CalcularToolStripButton1.Enabled = False

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs the SKU report for a single day. It moves the start picker to the end date and checks
    ''' chkSku and chkCto, then repeats the SKU branch of the print handler. The header text uses
    ''' modFec1 and modFec2, not the pickers.
    ''' </summary>
    Private Sub Generar_Reporte()
        Me.dtpFechaIni.Value = Me.dtpFechaFin.Value

        Me.chkSku.Checked = True
        Me.chkCto.Checked = True

        Cargar_Skus()
        If davSku Is Nothing Then
            Exit Sub
        End If

        modFechas = "Ventas Del " + modFec1 + " al " + modFec2 + "  -  " & Me.cmbTipo.SelectedItem

        strMsg = "Ventas por Skus resúmen"
        mTipRep = 2
        modRep = 40

        If mPre = 1 Then
            For intI = 0 To davSku.Count - 1
                davSku(intI).Item("aSub") = 0
                davSku(intI).Item("aImp") = 0
                davSku(intI).Item("aIva") = 0
                davSku(intI).Item("aCtoU") = 0
                davSku(intI).Item("aCtp") = 0
                davSku(intI).Item("aTot") = 0
            Next intI
        End If

        modDataView = davSku

        Dim frmImpReportes As New frmAnv_ImpReportes
        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()

        strTipo = "R"
        strActividad = "Reporte: Ventas por Sku"

        Registra_seguridad()
    End Sub

    ''' <summary>
    ''' After the group dialog, a non-empty modClave means a group was chosen. Its code and name go
    ''' into the labels, and the grid is refreshed. When bLoad is False, the grid is rebuilt first,
    ''' so Procesa_grid runs twice. Asignar_Sta and Procesa_grid run in either case.
    ''' </summary>
    Private Sub ConsultarGruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarGruposToolStripMenuItem.Click
        Dim frmGposPdv As New frmAnv_ConsultarGruposPdv
        frmGposPdv.ShowDialog()
        frmGposPdv.Dispose()

        If modClave <> "" Then
            Me.lblCveGpo.Text = modClave
            Me.lblGpo.Text = modNol
            If bLoad = False Then
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Procesa_grid()
                Me.lblGpo.Text = modNol
                Cursor.Current = Cursors.Default
            End If
            Asignar_Sta()
            Procesa_grid()
        End If
    End Sub

End Class
