' Shows a yearly grid of monthly figures per concept, read from AnvTitConc joined to AnvTit,
' either summed over all locations or for the location picked in cmbLoc, and opens print and chart
' reports from it. Exhibe_grid queries the data, binds it to grdVenta and calls Calcular_Anual,
' which walks every row, loads its twelve months into decTot through Asigna_Valores and writes the
' row's annual figure into aTot through Define_Total. Define_Total either sums the months and
' stores the sum in decTotVec under the row's report number, or builds an average or percentage
' from sums already stored there. A ratio row therefore sees a current total only if the
' referenced row sorts before it in aOrd. For a single location, Exhibe_Grid2 then swaps in
' stored-procedure rows formatted as text, while davVenta2 keeps the numeric view for the charts.
Imports System.Data.SqlClient

Public Class frmAnv_AnualConc2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Variables Locales "
    ''' <summary>
    ''' The connection string is assigned from modstrcnnBDANV on every load, and the connection is
    ''' opened and closed inside each Exhibe_grid call.
    ''' </summary>
    Dim cnnBDANV As SqlClient.SqlConnection = New SqlConnection()
    Dim cnnBDAnvfac As SqlClient.SqlConnection = New SqlConnection()
    ''' <summary>
    ''' The adapter and the dataset are rebuilt or refilled on each load, so nothing from a previous
    ''' query is kept in them.
    ''' </summary>
    Dim dapVenta As SqlClient.SqlDataAdapter = New SqlDataAdapter()
    Dim dasVenta As DataSet = New DataSet
    ''' <summary>
    ''' Holds a different table at different times: the table just filled, then the formatted copy
    ''' bound to the grid in Exhibe_Grid2, then the numeric copy used to filter a chart.
    ''' </summary>
    Dim datVenta As DataTable = New DataTable()
    Dim cmdVenta As SqlClient.SqlCommand = New SqlCommand()
    Dim strVenta As String
    ''' <summary>
    ''' davVenta is the view that Calcular_Anual writes aTot into and that the print button hands to
    ''' the report, davVenta2 keeps the numeric view for the charts, and davVenta3 is the filtered
    ''' chart view.
    ''' </summary>
    Dim davVenta As DataView = New DataView()
    Dim davVenta2 As DataView = New DataView()
    Dim davVenta3 As DataView = New DataView()
    Dim strFiltro As String
    ''' <summary>
    ''' These loop counters are shared fields, so a method called inside a loop must not run its own
    ''' loop on the same counter; Calcular_Anual uses intI, while Asigna_Valores and Suma_Total use
    ''' intJ one after the other.
    ''' </summary>
    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' The grid row the user last picked; reloads and the chart buttons reselect it.
    ''' </summary>
    Dim intS As Integer
    Dim intRep As Integer
    Dim intRenglon As Integer = -1
    Dim intCol As Integer = -1
    Dim intColAnt As Integer = -1
    Dim strColSort As String
    ''' <summary>
    ''' Month slots 1 to 12 (January to December) of the row being calculated; slot 0 is never read.
    ''' </summary>
    Dim decTot(12) As Decimal
    ''' <summary>
    ''' Upper bound used only by Inicializa_tot when clearing decTot.
    ''' </summary>
    Dim intMax As Integer = 12
    Dim decAnual As Decimal
    Dim ctrStrTot(14) As String
    Dim strFilFecha As String
    Dim strFilLoc As String
    Dim strFilTipo As String
    Dim strImpIni As String
    Dim strImpFin As String
    Dim strFacIni As String
    Dim strFacFin As String
    Dim strLoc As String
    Dim strS As String
    Dim decVta(12) As Decimal
    Dim strNoc As String
    Dim strPlu As String
    ''' <summary>
    ''' When True, Exhibe_grid and Exhibe_Grid2 reselect row intS after a reload; it is False until
    ''' the first load ends and while the New button reloads.
    ''' </summary>
    Dim bolSel As Boolean = False
    ''' <summary>
    ''' While True, cmbLoc_SelectedIndexChanged does nothing, so setting the combo during Load does
    ''' not trigger a second grid load.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>
    ''' The trimmed aRep text, matched in Define_Total as two-character codes, so a value of "5"
    ''' falls to Case Else rather than matching "05".
    ''' </summary>
    Dim strRep As String
    Dim decTotal As Decimal
    ''' <summary>
    ''' Annual sums keyed by report number from 0 to 60; a report number above 60 makes Define_Total
    ''' raise an exception, which Exhibe_grid's Catch shows in a message box.
    ''' </summary>
    Dim decTotVec(60) As Decimal
    ''' <summary>
    ''' Numerator and denominator handed from Define_Total to Asignar_Prom or Asignar_Porc.
    ''' </summary>
    Dim dec1 As Decimal
    Dim dec2 As Decimal
#End Region

    Private Sub frmAnv_AnualConc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        ' The guard is raised around the index change so that only the explicit Exhibe_grid call
        ' below loads the grid.
        bLoad = True
        cmbLoc.SelectedIndex = 0
        bLoad = False
        ' bolSel is still False here, so the first load does not try to reselect a row.
        intS = 0
        Exhibe_grid()
        bolSel = True

        ' Runs after the first grid has been calculated, so the sums stored by that pass are
        ' cleared and later ratio rows can use only totals stored again by a new pass.
        For intI = 1 To 60
            decTotVec(intI) = 0
        Next

        'Dimensionar la pantalla, el grid y centrar la pantalla
        Dim ResizeForm As New claseResizeForm()
        ResizeForm.ResizeForm(Me, mWidht, mHeight)
        mGrd = Me.grdVenta
        ResizeForm.ResizeGrid()
        Me.CenterToScreen()

        'Exhibir el logo tipo
        Dim LogoSierra As New claseLogoSierra()
        LogoSierra.clase_ExhibeLogo()
        ' Failures while loading the logo or the icon are ignored so that the form still opens.
        Try
            Me.PicLogo.Image = LogoSierra.clase_picLogo1c
        Catch EX As Exception
        End Try
        Try
            Me.Icon = LogoSierra.clase_icon
        Catch ex As Exception
        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub cmbLoc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLoc.SelectedIndexChanged
        ' Skips the reload while Load is setting the first index.
        If bLoad = True Then Exit Sub
        Exhibe_grid()
    End Sub

    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
            ' Remembers the clicked row so that the next reload or chart keeps the same row
            ' selected.
            intS = grdVenta.CurrentRowIndex
        End If
    End Sub

    Private Sub Exhibe_grid()
        ' Index 0 means all locations: the query groups by report only, so each month is summed
        ' across every location.
        If cmbLoc.SelectedIndex = 0 Then
            modTitRep = ""
            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                ' aTot starts as 0.00 in the query and is filled later by Calcular_Anual; only
                ' concepts whose AnvTitConc_Sel is '1' are returned, ordered by aOrd.
                strVenta = "SELECT AnvTitConc_Rep AS aRep, SUM(AnvTitConc_01) AS Ene, " & _
                "SUM(AnvTitConc_02) AS Feb, SUM(AnvTitConc_03) AS Mar, SUM(AnvTitConc_04) AS Abr, " & _
                "SUM(AnvTitConc_05) AS May, SUM(AnvTitConc_06) AS Jun, " & _
                "SUM(AnvTitConc_07) AS Jul, SUM(AnvTitConc_08) AS Ago, SUM(AnvTitConc_09) AS Sep, " & _
                "SUM(AnvTitConc_10) AS Oct, SUM(AnvTitConc_11) AS Nov, SUM(AnvTitConc_12) AS Dic, " & _
                "dbo.AnvTit.AnvTit_Nom AS aNom, dbo.AnvTit.AnvTit_NomL AS aNomL, 0.00 AS aTot, " & _
                "AnvTitConc.AnvTitConc_Ord AS aOrd, AnvTitConc.AnvTitConc_Sel AS aSel " & _
                "FROM AnvTitConc INNER JOIN AnvTit ON AnvTitConc.AnvTitConc_Rep = AnvTit.AnvTit_Rep " & _
                "GROUP BY AnvTitConc.AnvTitConc_Rep, AnvTit.AnvTit_Nom, AnvTit.AnvTit_NomL, AnvTitConc.AnvTitConc_Ord, AnvTitConc.AnvTitConc_Sel " & _
                "HAVING AnvTitConc.AnvTitConc_Sel = " & PreparaStr("1") & "ORDER BY aOrd"
                dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                dasVenta = New DataSet()
                dapVenta.Fill(dasVenta, "grdVenta")
                datVenta = dasVenta.Tables("grdVenta")

                If Not dasVenta Is Nothing Then
                    davVenta = New DataView()
                    davVenta = dasVenta.Tables("grdVenta").DefaultView
                    grdVenta.DataSource = davVenta
                    ' Must run after the view is bound, because Calcular_Anual moves through rows
                    ' by setting grdVenta.CurrentRowIndex.
                    Calcular_Anual()
                    ' Both names now point to the same numeric view; in the location branch
                    ' davVenta is later replaced by Exhibe_Grid2, but davVenta2 keeps this one for
                    ' the charts.
                    davVenta2 = davVenta 'los valores numéricos, para las gráficas
                End If
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        Else
            ' modTitRep carries the location into the report title and the activity log.
            modTitRep = "Localización " & cmbLoc.Text
            Try
                cnnBDANV.ConnectionString = modstrcnnBDANV
                cnnBDANV.Open()
                ' Same sums as above, but also grouped and filtered by AnvTitConc_Loc, using the
                ' combo text quoted by PreparaStr; an empty text becomes = NULL, which matches no
                ' row under SQL null comparison.
                strVenta = "SELECT AnvTitConc.AnvTitConc_Rep AS aRep, SUM(AnvTitConc.AnvTitConc_01) AS Ene, " & _
                "SUM(AnvTitConc.AnvTitConc_02) AS Feb, SUM(AnvTitConc.AnvTitConc_03) AS Mar, " & _
                "SUM(AnvTitConc.AnvTitConc_04) AS Abr, " & _
                "SUM(AnvTitConc.AnvTitConc_05) AS May, SUM(AnvTitConc.AnvTitConc_06) AS Jun, " & _
                "SUM(AnvTitConc.AnvTitConc_07) AS Jul, SUM(AnvTitConc.AnvTitConc_08) AS Ago, " & _
                "SUM(AnvTitConc.AnvTitConc_09) AS Sep, " & _
                "SUM(AnvTitConc.AnvTitConc_10) AS Oct, SUM(AnvTitConc.AnvTitConc_11) AS Nov, " & _
                "SUM(AnvTitConc.AnvTitConc_12) AS Dic, " & _
                "AnvTitConc.AnvTitConc_Loc AS aLoc, AnvTit.AnvTit_Nom AS aNom, AnvTit.AnvTit_NomL AS aNomL, 0.00 AS aTot," & _
                "AnvTitConc.AnvTitConc_Ord AS aOrd, AnvTitConc.AnvTitConc_Sel AS aSel " & _
                "FROM AnvTitConc INNER JOIN AnvTit ON AnvTitConc.AnvTitConc_Rep = AnvTit.AnvTit_Rep " & _
                "GROUP BY AnvTitConc.AnvTitConc_Rep, AnvTitConc.AnvTitConc_Loc, AnvTit.AnvTit_Nom, AnvTit.AnvTit_NomL, " & _
                "AnvTitConc.AnvTitConc_Ord, AnvTitConc.AnvTitConc_Sel " & _
                "HAVING (AnvTitConc.AnvTitConc_Loc = " & PreparaStr(CStr(cmbLoc.SelectedItem)) & ") " & _
                "AND (AnvTitConc.AnvTitConc_Sel = '1') ORDER BY aOrd"
                dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
                dasVenta = New DataSet()
                dapVenta.Fill(dasVenta, "grdVenta")
                datVenta = dasVenta.Tables("grdVenta")

                If Not dasVenta Is Nothing Then
                    davVenta = New DataView()
                    davVenta = dasVenta.Tables("grdVenta").DefaultView
                    grdVenta.DataSource = davVenta
                    Calcular_Anual()
                    davVenta2 = davVenta 'los valores numéricos, para las gráficas
                End If
                ' Called while cnnBDANV is still open, because Exhibe_Grid2 reuses this connection
                ' before the Finally block closes it.
                Exhibe_Grid2()
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapVenta.Dispose()
                dasVenta.Dispose()
                cnnBDANV.Close()
                cnnBDANV.Dispose()
            End Try
        End If

        ' bolSel is False on the first load and during the New button, so in those cases the
        ' earlier selection is not restored.
        If bolSel = True Then
            ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
            If Renglon_Actual(grdVenta) <> -1 Then
                grdVenta.Select(intS)
                grdVenta.CurrentRowIndex = intS
            End If
        End If
        ' Calcular_Anual leaves the current row on the last row. This moves it back to row 0 every
        ' time, even after the intS selection above.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.CurrentRowIndex = 0
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Uses the grid's current row as the row pointer because Asigna_Valores and Define_Total read
    ''' the row through grdVenta.CurrentRowIndex, not through intI; for that to work, the grid must
    ''' already be bound to davVenta.
    ''' </summary>
    Private Sub Calcular_Anual()
        If davVenta.Count > 0 Then
            For intI = 0 To davVenta.Count - 1
                grdVenta.CurrentRowIndex = intI
                strRep = davVenta.Item(grdVenta.CurrentRowIndex).Item("aRep").ToString.Trim
                ' A non-numeric aRep makes CInt throw, which ends the whole pass in Exhibe_grid's
                ' Catch.
                intRep = CInt(strRep)
                Asigna_Valores() 'Asigna doce meses a vector decTot()
                Define_Total() 'Define total anual
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes dec1 as a percentage of dec2 into aTot, for example 250 / 1000 * 100 = 25; a zero
    ''' denominator makes Decimal division throw, and the row gets 0.
    ''' </summary>
    Private Sub Asignar_Porc()
        Try
            decTotal = (dec1 / dec2) * 100
        Catch ex As Exception
            decTotal = 0
        End Try
        davVenta.Item(grdVenta.CurrentRowIndex).Item("aTot") = decTotal
    End Sub

    ''' <summary>
    ''' Writes dec1 divided by dec2 into aTot, for example 1000 / 25 = 40; a zero denominator gives
    ''' 0 through the Catch.
    ''' </summary>
    Private Sub Asignar_Prom()
        Try
            decTotal = dec1 / dec2
        Catch ex As Exception
            decTotal = 0
        End Try
        davVenta.Item(grdVenta.CurrentRowIndex).Item("aTot") = decTotal
    End Sub

    ''' <summary>
    ''' Only Case Else stores into decTotVec, so ratio rows never become inputs for other ratios;
    ''' each listed code reads the stored sums of the report numbers named in its case, for example
    ''' code 07 gives the sum of report 6 as a percentage of the sum of report 4.
    ''' </summary>
    Private Sub Define_Total()
        Select Case strRep
            Case "05" 'Promedio venta diaria
                dec1 = decTotVec(04)
                dec2 = decTotVec(01)
                Asignar_Prom()
            Case "11" 'Remanufacturas 10/09
                dec1 = decTotVec(09)
                dec2 = decTotVec(10)
                Asignar_Prom()
            Case "15" 'Promedio por oper. facturadas de Ventas(Incluye RMfas)2/5
                dec1 = decTotVec(04)
                dec2 = decTotVec(14)
                Asignar_Prom()
            Case "18" 'Promedio por oper. facturadas de Ventas(Incluye RMfas)2/5
                dec1 = decTotVec(04)
                dec2 = decTotVec(17)
                Asignar_Prom()
            Case "21" 'Promedio por oper. facturadas de Ventas(Incluye RMfas)2/8
                dec1 = decTotVec(04)
                dec2 = decTotVec(20)
                Asignar_Prom()
            Case "24" 'Promedio por oper. facturadas de Ventas(Incluye RMfas) 18/10
                dec1 = decTotVec(04)
                dec2 = decTotVec(23)
                Asignar_Prom()

            Case "07" '% total
                dec1 = decTotVec(06)
                dec2 = decTotVec(04)
                Asignar_Porc()
            Case "12" ' % total
                dec1 = decTotVec(09)
                dec2 = decTotVec(04)
                Asignar_Porc()

            Case "27" 'Porciento en partic. Faltantes en uniones piso
                dec1 = decTotVec(26)
                dec2 = decTotVec(04)
                Asignar_Porc()
            Case "29" 'Porciento en partic. Faltantes en uniones piso
                dec1 = decTotVec(28)
                dec2 = decTotVec(04)
                Asignar_Porc()
            Case "31" 'Porciento en partic. Faltantes en uniones piso
                dec1 = decTotVec(30)
                dec2 = decTotVec(04)
                Asignar_Porc()
            Case "33" 'Porciento en partic. Sobrantes 
                dec1 = decTotVec(32)
                dec2 = decTotVec(26)
                Asignar_Porc()
            Case "45" 'Op. verde
                dec1 = decTotVec(34)
                dec2 = decTotVec(04)
                Asignar_Porc()
            Case "46" 'Op. pedidos
                dec1 = decTotVec(35)
                dec2 = decTotVec(04)
                Asignar_Porc()
            Case "47" 'Op. eventos Op. verde +Op. pedidos
                dec1 = decTotVec(36)
                dec2 = decTotVec(04)
                Asignar_Porc()
            Case "48" '% Utilidades
                dec1 = decTotVec(44)
                dec2 = decTotVec(41)
                Asignar_Porc()
            Case Else
                Suma_Total()
                ' Stores this row's annual sum under its report number so that later ratio rows in
                ' the same pass can read it.
                decTotVec(intRep) = decTotal
                davVenta.Item(grdVenta.CurrentRowIndex).Item("aTot") = decTotal
        End Select
    End Sub

    Private Sub Suma_Total()
        ' Adds decTot(1) through decTot(12), for example 10 + 20 + ... + 120 = 780; slot 0 is
        ' ignored.
        decTotal = 0
        For intJ = 1 To 12
            decTotal = decTotal + decTot(intJ)
        Next intJ
    End Sub

    ''' <summary>
    ''' Copies the twelve month columns of the current grid row into decTot(1..12); a DBNull or
    ''' non-numeric month fails the conversion and is stored as 0, so missing months count as zero
    ''' in sums and ratios.
    ''' </summary>
    Private Sub Asigna_Valores()
        For intJ = 1 To 12
            Select Case intJ
                Case Is = 1
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Ene")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 2
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Feb")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 3
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Mar")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 4
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Abr")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 5
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("May")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 6
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Jun")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 7
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Jul")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 8
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Ago")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 9
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Sep")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 10
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Oct")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 11
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Nov")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
                Case Is = 12
                    Try
                        decTot(intJ) = davVenta.Item(grdVenta.CurrentRowIndex).Item("Dic")
                    Catch ex As Exception
                        decTot(intJ) = 0
                    End Try
            End Select
        Next intJ
    End Sub

    Private Sub Exhibe_Grid2()
        Try
            ' Called only from the location branch of Exhibe_grid, so the procedure gets the
            ' combo's index, not its text, as a quoted string.
            If cmbLoc.SelectedIndex = 0 Then
                strVenta = "sp_AcuTot "
            Else
                strVenta = "sp_AcuTotLoc " & PreparaStr(cmbLoc.SelectedIndex.ToString)
            End If

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet()
            dapVenta.Fill(dasVenta, "grdVenta")
            ' With no rows returned, the grid keeps the numeric view bound by Exhibe_grid.
            If dasVenta.Tables("grdVenta").Rows.Count > 0 Then
                ' The clone copies the schema only; the formatted rows are imported one by one
                ' below.
                datVenta = dasVenta.Tables("grdVenta").Clone()
                For Each drwVenta As DataRow In dasVenta.Tables("grdVenta").Rows
                    ' Each month and the total are replaced in place by display text, so this
                    ' table is no longer suitable for arithmetic, which is why the charts use
                    ' davVenta2.
                    drwVenta.Item("Ene") = Formatea(drwVenta.Item("Ene"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Feb") = Formatea(drwVenta.Item("Feb"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Mar") = Formatea(drwVenta.Item("Mar"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Abr") = Formatea(drwVenta.Item("Abr"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("May") = Formatea(drwVenta.Item("May"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Jun") = Formatea(drwVenta.Item("Jun"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Jul") = Formatea(drwVenta.Item("Jul"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Ago") = Formatea(drwVenta.Item("Ago"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Sep") = Formatea(drwVenta.Item("Sep"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Oct") = Formatea(drwVenta.Item("Oct"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Nov") = Formatea(drwVenta.Item("Nov"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("Dic") = Formatea(drwVenta.Item("Dic"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    drwVenta.Item("aTot") = Formatea(drwVenta.Item("aTot"), drwVenta.Item("AnvTit_SinDec"), drwVenta.Item("aNom"))
                    datVenta.ImportRow(drwVenta)
                Next
                ' The grid now shows the formatted copy, and davVenta points at the formatted
                ' source table, which the print button then hands to the report.
                grdVenta.DataSource = datVenta
                davVenta = New DataView()
                davVenta = dasVenta.Tables("grdVenta").DefaultView
            End If
        Catch exc As Exception
            MsgBox(exc.Message)
        End Try
        ' The earlier selection is restored only when bolSel allows it.
        If bolSel = False Then Exit Sub

        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(intS)
            grdVenta.CurrentRowIndex = intS
        End If
    End Sub

    ''' <summary>
    ''' Turns a value into display text: rows whose name is "-" show a blank, AnvTit_SinDec = 1
    ''' shows whole numbers, and anything else shows two decimals, using the current culture's
    ''' separators; for example 1234.56 becomes 1,235 or 1,234.56 in a culture that groups with
    ''' commas.
    ''' </summary>
    Public Function Formatea(ByVal Valor_Mes As String, ByVal AnvTit_SinDec As Integer, ByVal Valor_Nombre As String) As String
        If Valor_Nombre.Trim = "-" Then
            Return " "
        Else
            If AnvTit_SinDec = 1 Then
                Return Format(CDec(Valor_Mes), "###,###,##0")
            Else
                Return Format(CDec(Valor_Mes), "###,###,##0.00")
            End If
        End If
    End Function

    ''' <summary>
    ''' Builds an SQL literal: blank or whitespace input gives the bare word NULL, and anything else
    ''' has each single quote doubled, is trimmed and is wrapped in quotes, so "Sur'1 " becomes
    ''' 'Sur''1'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Clears month slots 1 through intMax and leaves slot 0 untouched.
    ''' </summary>
    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        ' If the index was not already 0, this fires SelectedIndexChanged and loads the grid once
        ' with the old intS; the explicit call below then reloads it without restoring a row.
        cmbLoc.SelectedIndex = 0
        intS = 0
        bolSel = False
        Exhibe_grid()
        bolSel = True
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' modRep and modDataView tell frmAnv_ImpReportes which report to build and from which
            ' rows.
            modRep = 70
            modDataView = davVenta
            Dim frmRep As New frmAnv_ImpReportes()
            frmRep.ShowDialog()
            frmRep.Dispose()
            ' After the dialog closes, the print is logged through Registra_seguridad; this form
            ' assigns modTitRep2 only in the chart handlers, so the log carries whatever value was
            ' last left there.
            strTipo = "R"
            strActividad = "Reporte: Anual analítico concentrado. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub GraficaBarrasToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaBarrasToolStripButton.Click
        modRep = 71
        intS = grdVenta.CurrentRowIndex
        modTipRep = 1
        davVenta3 = New DataView
        ' The chart rows are copied into a new table so that setting RowFilter does not filter the
        ' view the grid shows, which in all-locations mode is the same view as davVenta2.
        datVenta = davVenta2.Table.Clone()
        For intI = 0 To davVenta2.Count - 1
            datVenta.ImportRow(davVenta2.Item(intI).Row)
        Next intI
        davVenta3 = datVenta.DefaultView

        ' Keeps every row whose aNom equals the name in the selected grid row, so concepts that
        ' share a name all appear in the chart.
        strFiltro = "(aNom = " & PreparaStr(davVenta.Item(grdVenta.CurrentRowIndex).Item("aNom").ToString.Trim) & ")"
        davVenta3.RowFilter = strFiltro

        Try
            modTitRep = davVenta.Item(grdVenta.CurrentRowIndex).Item("aNom").ToString.Trim
            If cmbLoc.SelectedIndex = 0 Then
                modTitRep2 = ""
            Else
                modTitRep2 = "Localización " & cmbLoc.SelectedItem
            End If
            modDataView = davVenta3
            Dim frmRep As New frmAnv_ImpReportes()
            frmRep.ShowDialog()
            frmRep.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Gráfica anual concentrado - Barras. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()
            ' Restores the highlight on the row the chart was built from.
            grdVenta.Select(intS)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub GraficaPastelToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaPastelToolStripButton1.Click
        ' Same flow as the bar chart, with report 72 and chart type 2.
        modRep = 72
        intS = grdVenta.CurrentRowIndex
        modTipRep = 2
        davVenta3 = New DataView
        datVenta = davVenta2.Table.Clone()
        For intI = 0 To davVenta.Count - 1
            datVenta.ImportRow(davVenta2.Item(intI).Row)
        Next intI
        davVenta3 = datVenta.DefaultView

        strFiltro = "(aNom = " & PreparaStr(davVenta.Item(grdVenta.CurrentRowIndex).Item("aNom").ToString.Trim) & ")"
        davVenta3.RowFilter = strFiltro

        Try
            modTitRep = davVenta.Item(grdVenta.CurrentRowIndex).Item("aNom").ToString.Trim()
            If cmbLoc.SelectedIndex = 0 Then
                modTitRep2 = ""
            Else
                modTitRep2 = "Localización " & cmbLoc.SelectedItem
            End If
            modDataView = davVenta3
            Dim frmRep As New frmAnv_ImpReportes()
            frmRep.ShowDialog()
            frmRep.Dispose()
            strTipo = "R"
            strActividad = "Reporte: Gráfica anual concentrado - Pastel. " & modTitRep & ". " & modTitRep2
            Registra_seguridad()
            grdVenta.Select(intS)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
