' Builds a five-year comparative sales report for a custom report the user picks. The report's
' rows come from vwRpx, and each year's figures are summed from that year's own sales database.
' The calculate button tests one database per year, then a BackgroundWorker loops over the five
' years: it opens that year's connections and runs Calcular_Ventas on the UI thread, which walks
' every grid row and writes the year's figure into column a01 to a05. Detail rows query AnvVtaPlu,
' group-total rows read the Gpo accumulator filled by earlier rows, and composite rows sum the
' codes listed in vwRef. Much state is shared through form fields (intK, strPlu, decSum, Gpo, the
' open connections) and module variables, so the order of calls matters.
Imports System.Data.SqlClient
Public Class frmAnv_ConsultarRepPerCompAnual

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' cnnBDAnv serves the report reads and the per-year connection test; each user closes and
    ''' disposes it, then sets a new connection string before the next Open.
    ''' </summary>
    Dim cnnBDAnv As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 
    ''' <summary>
    ''' cnnBDAnvSum is the connection Calcular_Sum runs every sum on; the year loop opens it on that
    ''' year's database before Calcular_Ventas and closes it afterwards, so it must be open whenever
    ''' Calcular_Sum runs.
    ''' </summary>
    Dim cnnBDAnvSum As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 
    ''' <summary>
    ''' Reset at the start of each Calcular_Ventas pass; Calcular_Sum sets it after showing the
    ''' first failed query, so later failures in the same year stay silent.
    ''' </summary>
    Dim bolErrSum As Boolean
    ''' <summary>
    ''' Opened and closed inside each Cargar_Ref call on modstrcnnBDANV, not on the per-year
    ''' database.
    ''' </summary>
    Dim cnnBDAnvRef As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 
    ''' <summary>
    ''' cnnBDAnvSum2, cnnBDAnvCdx5 and cnnBDAnvTot are opened on each year's database and closed
    ''' again together with cnnBDAnvSum in the year loop.
    ''' </summary>
    Dim cnnBDAnvSum2 As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 
    Dim cnnBDAnvCdx5 As SqlConnection = New SqlConnection              ' Conexión con la Base de Datos 
    Dim cnnBDAnvCdxTot As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 
    Dim cnnBDAnvTot As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 
    Dim cnnBDAnvMay As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 
    Dim cnnBDAnvRub As SqlConnection = New SqlConnection             ' Conexión con la Base de Datos 

    Dim dapRepPer As SqlDataAdapter = New SqlDataAdapter              ' Lee Reportes de Ventas a nivel PLU 
    Dim cmdRepPer As SqlCommand = New SqlCommand
    Dim darRepPer As SqlDataReader
    Dim dasRepPer As New DataSet
    Dim strRepPer As String

    Dim dapCdx3 As SqlDataAdapter = New SqlDataAdapter            ' Permite leer tres 
    Dim cmdCdx3 As SqlCommand = New SqlCommand
    Dim dasCdx3 As New DataSet
    ''' <summary>
    ''' Set by Cargar_Ref to the view of the codes linked to the current composite row;
    ''' Proceso_Calcular walks it by index.
    ''' </summary>
    Dim davCdx3 As New DataView
    Dim datCdx3 As New DataTable
    Dim strCdx3 As String

    Dim dapAnv As SqlDataAdapter = New SqlDataAdapter             ' Lee Ventas del día a nivel PLU
    Dim darAnv As SqlDataReader
    Dim cmdAnv As SqlCommand = New SqlCommand
    ''' <summary>
    ''' SQL text built by Calcular_Venta and executed by Calcular_Sum.
    ''' </summary>
    Dim strSum As String
    Dim cmdSum As SqlCommand = New SqlCommand

    Dim dapCdx As SqlDataAdapter = New SqlDataAdapter             ' Permite leer Catálogo de Cuentas 
    Dim dasCdx As New DataSet
    Dim datCdx As New DataTable
    ''' <summary>
    ''' View bound to grdCdx holding the report rows; Proceso_Calcular writes each year's figure
    ''' into its columns a01 to a05, so it is both the data source and the result handed to
    ''' printing.
    ''' </summary>
    Dim davCdx As New DataView
    Dim davCdx2 As New DataView
    Dim datCdx2 As New DataTable
    Dim strCdx As String

    Dim dapCdx5 As SqlDataAdapter = New SqlDataAdapter            ' Permite leer tres 
    Dim dasCdx5 As New DataSet
    Dim davCdx5 As New DataView
    Dim datCdx5 As New DataTable
    Dim strCdx5 As String

    Dim cmdRub As SqlCommand = New SqlCommand
    Dim strRub As String

    Dim dapCdxTot As SqlDataAdapter = New SqlDataAdapter          ' Totales de Gpo
    Dim dasCdxTot As New DataSet
    Dim davCdxTot As New DataView
    Dim strCdxTot As String

    Dim dapMay As SqlDataAdapter = New SqlDataAdapter
    Dim dasMay As New DataSet
    Dim datMay As New DataTable
    Dim strMay As String
    Dim strSum2 As String
    Dim cmdSum2 As SqlCommand = New SqlCommand

    Dim dapTot As SqlDataAdapter = New SqlDataAdapter
    Dim dasTot As New DataSet
    Dim strTot As String

    Dim strPrm As String
    Dim strClave As String = "0001"

    Dim strClaveParametros As String

    Dim intMensaje As Integer
    Dim intI As Integer
    Dim intRef As Integer
    Dim bolNuevoCdx As Boolean
    Dim strCtaContab As String
    Dim bolExisteMay As Boolean
    Dim bolExisteRepPer As Boolean

    Dim decTot As Decimal
    Dim decAct As Decimal
    Dim decPas As Decimal
    Dim decCap As Decimal
    Dim decRes As Decimal
    Dim decVtaG As Decimal
    Dim intJ As Integer
    Dim intP As Integer
    Dim intM As Integer
    Dim intL As Integer
    Dim intMaxL As Integer
    Dim intReg As Integer
    Dim intLen As Integer
    Dim intPos As Integer
    Dim intGpo As Integer
    ''' <summary>
    ''' Copied from cmbMesCom when the calculation starts: 0 means the whole year, and 1 to 12
    ''' restrict every sum to that calendar month.
    ''' </summary>
    Dim intMesCom As Integer
    ''' <summary>
    ''' Copied from cmbOpc: 0 sums units and 1 sums amounts; it also chooses the rounding of
    ''' averages.
    ''' </summary>
    Dim intOpc As Integer

    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim strPlu As String
    Dim strNom1 As String
    Dim strTot1 As String
    Dim strCta2 As String
    Dim strNom2 As String
    Dim strTot2 As String
    Dim strCta As String
    Dim strNom As String
    Dim strCtaX As String
    Dim strNumX As String
    Dim strDes As String
    Dim strTip As String
    Dim strReg2 As String
    Dim strNum1 As String
    Dim strNum2 As String
    Dim strFor1 As String
    Dim strFor2 As String
    Dim strCtaMay As String
    Dim strNomMay As String
    Dim strRep As String
    Dim strGpo As String
    Dim decTot1 As Decimal
    Dim decTot2 As Decimal
    ''' <summary>
    ''' Result of the most recent Calcular_Sum, adjusted by Calcular_Venta when averaging; callers
    ''' read it right after the call.
    ''' </summary>
    Dim decSum As Decimal
    Dim strSig As String
    Dim strSigA As String
    Dim strSigS As String
    Dim strMesOpeAnt As String
    Dim strFiltro As String
    Dim strReg As String
    Dim StrTc As String

    Dim strMon As String
    Dim strNomRep As String
    Dim strAno As String
    Dim decSubTot As Decimal() = New Decimal(100) {}
    Dim decRub As Decimal() = New Decimal(3) {}
    Dim decRubro As Decimal
    Dim decDebe As Decimal
    Dim decHaber As Decimal
    Dim decDeb As Decimal
    Dim decHab As Decimal
    Dim decFac As Decimal
    Dim decSum2 As Decimal
    Dim decVta As Decimal
    Dim GpoD As Decimal() = New Decimal(999) {}
    Dim intPer As Integer
    Dim intMes As Integer
    Dim intS As Integer
    Dim intCon As Integer
    Dim intMax As Integer
    Dim intMaxMes As Integer
    Dim decMes As Decimal() = New Decimal(13) {}
    Dim decTc As Decimal() = New Decimal(12) {}
    Dim decIng As Decimal
    Dim decEgr As Decimal
    Dim decUti As Decimal
    Dim decImp As Decimal
    Dim decCto As Decimal
    Dim decGto As Decimal
    Dim decTotGpo As Decimal
    Dim decTotG As Decimal
    Dim strOrd As String
    Dim Respuesta As Object

    ''' <summary>
    ''' First and last year of the five-year window, set in Validar_Cnx_a_BD to the selected year
    ''' minus 4 and the selected year.
    ''' </summary>
    Dim intAnoI As Integer
    Dim intAnoF As Integer
    Dim intAno As Integer
    ''' <summary>
    ''' One-based position of the year being processed within the window (1 is the oldest, 5 the
    ''' selected year). It picks the column a01 to a05 and the bolSta slot, and Verifica_promedio
    ''' treats 5 as the selected year.
    ''' </summary>
    Dim intK As Integer
    ''' <summary>
    ''' Number of months to average over in the selected year: the cmbMes index plus one.
    ''' </summary>
    Dim intMesSel As Integer
    Dim intCdx As Integer
    Dim strCnnBDAnv As String
    Dim strBDAnv As String
    Dim strAnoX As String
    Dim strMsgAno As String
    ''' <summary>
    ''' Per-year connection status in slots 1 to 5 (slot 0 is not used); a False slot makes the year
    ''' loop skip that year, so its column is not written.
    ''' </summary>
    Dim bolSta As Boolean() = New Boolean(5) {}
    Dim bolStaCnx As Boolean
    Dim bolRespuesta As Boolean
    ''' <summary>
    ''' True when the selected year is today's calendar year; only then does averaging divide the
    ''' last column by intMesSel instead of 12.
    ''' </summary>
    Dim BolAnoActual As Boolean
    ''' <summary>
    ''' True until Load finishes, so change handlers fired while the controls are being filled do
    ''' not look up a report.
    ''' </summary>
    Dim bLoad As Boolean = True

    ''' <summary>
    ''' Running group totals indexed by the row's aGpo value (0 to 999). It is cleared at the start
    ''' of each year, so group-total rows show that year's sum only.
    ''' </summary>
    Dim Gpo As Decimal() = New Decimal(999) {}
    Dim claRegSeg As New RalsaLor.claseRegistraSeguridad

    ''' <summary>
    ''' Order matters here: the year combo must be filled before today's year is selected, and bLoad
    ''' stays True until the combos are set, so their change handlers do not read a report yet.
    ''' </summary>
    Private Sub frmCnt_EdoRes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cargar combo de años
        Carga_ComboAno()

        strClaveParametros = "0001"

        Cursor.Current = Cursors.WaitCursor
        ' The grid is first loaded for the key AAA, before the user has chosen a report.
        strRep = "AAA"
        Me.Exhibe_Grid()
        Cursor.Current = Cursors.Default
        intCon = 0
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(Me.grdCdx) <> -1 Then
            Asigna_Campos()
        End If
        ImprimirToolStripButton.Enabled = False
        GraficaToolStripButton.Enabled = False
        CalcularToolStripButton1.Enabled = False

        CalcularToolStripButton1.Enabled = False

        ' Posiciona mes actual
        cmbAno.SelectedItem = Today.Year.ToString
        ' Selecting today's year just above fires cmbAno_SelectedIndexChanged, which sets the five
        ' year headers and the month combo; its Exhibe_RepPer call returns at once because bLoad
        ' is still True. cmbMes is zero-based, so April is index 3.
        cmbMes.SelectedIndex = Today.Month - 1
        cmbOpc.SelectedIndex = 0
        Inicializar_TotalesPorGrupo()
        Me.cmbMesCom.SelectedIndex = 0

        ' From here on, edits to txtRep and changes to the option combos read and show reports.
        bLoad = False

        Dim clrResize As RalsaLor.claseResizeForm = New claseResizeForm

        'Estableciendo objetos para form resize 
        clrResize.ResizeForm(Me, mWidht, mHeight)
        'asignando el objeto ala variable Grid publica definida en modulo
        mGrd = grdCdx
        'Resizando
        clrResize.ResizeGrid()

        Me.CenterToScreen()
        ' Exhibe logotipo
        Dim ClsRepLogo As New claseLogoSierra
        ClsRepLogo.clase_ExhibeLogo()

        ' Logo and icon failures are ignored, so the form still opens without them.
        Try
            Me.PicLogo.Image = ClsRepLogo.clase_picLogo1c()
        Catch ex As Exception

        End Try

        Try
            Me.Icon = ClsRepLogo.clase_icon()
        Catch ex As Exception

        End Try

        Me.txtRep.Focus()


    End Sub

    ''' <summary>
    ''' A lookup runs only once the text reaches MaxLength, so partial typing does not query; the
    ''' zero padding in txtRep_KeyDown also completes the text and so triggers it.
    ''' </summary>
    Private Sub txtRep_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged
        If bLoad Then
            Exit Sub
        End If

        If Len(txtRep.Text) = txtRep.MaxLength Then
            ErrorProv.SetError(txtRep, "")
            Leer_RepPer()
            Exhibe_RepPer()
        End If
    End Sub


    ''' <summary>
    ''' Acts on bolExisteRepPer as last set by Leer_RepPer. An existing report reloads the grid for
    ''' the typed key and enables only Calculate, because shown figures no longer match; a missing
    ''' one marks the box with an error and disables all three buttons.
    ''' </summary>
    Private Sub Exhibe_RepPer()
        If bLoad Then
            Exit Sub
        End If
        If bolExisteRepPer Then
            strRep = Me.txtRep.Text.Trim
            Exhibe_Grid()
            ImprimirToolStripButton.Enabled = False
            GraficaToolStripButton.Enabled = False

            CalcularToolStripButton1.Enabled = True

            ErrorProv.SetError(txtRep, "")
        Else
            Beep()
            ErrorProv.SetError(txtRep, "No existe el reporte")
            ImprimirToolStripButton.Enabled = False
            GraficaToolStripButton.Enabled = False

            CalcularToolStripButton1.Enabled = False

            txtRep.Focus()
        End If
    End Sub

    ' Llenar la variable de txtRep con ceros a la izquierda
    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown
        ' Pressing Enter or Down pads a short entry with leading zeros to three characters, so 7
        ' becomes 007; changing Text then raises TextChanged.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtRep.Text) <> txtRep.MaxLength Then
                txtRep.Text = StrDup(3 - Len(txtRep.Text.Trim), "0") & txtRep.Text.Trim
            End If
        End If
    End Sub

    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        ' Enter, Tab and Escape are swallowed; otherwise only numeric and control characters such
        ' as Backspace get through.
        If e.KeyChar = Chr(Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(Keys.Escape) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub

    ' Consultar modificar Reportes Personalizados
    Private Sub mnuRepPer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRepPer.Click
        ' Obtener numero de reporte
        Dim FrmRepPer As RalsaLor.frmAnv_ConsultarRepPer = New RalsaLor.frmAnv_ConsultarRepPer
        ' The picker dialog returns its choice through modRepPer, and an empty value means nothing
        ' was chosen. Setting txtRep.Text fires the normal TextChanged lookup.
        FrmRepPer.ShowDialog()
        FrmRepPer.Dispose()

        If modRepPer = "" Then
            txtRep.Focus()
        Else
            txtRep.Text = modRepPer
            ErrorProv.SetError(txtRep, "")
        End If
    End Sub


    ''' <summary>
    ''' Handles both click and double click: it publishes the selected row's fields through
    ''' Asigna_Campos and highlights the row. Renglon_Actual is used instead of CurrentRowIndex to
    ''' detect an empty grid.
    ''' </summary>
    Private Sub grdCdx_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdCdx.Click, grdCdx.DoubleClick
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then
            Asigna_Campos()
            Me.grdCdx.Select(grdCdx.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Runs the same five-year loop as Bw1_DoWork on the calling thread. PBar1 steps once per year
    ''' in the window, whether or not that year's database is reachable. Each reachable year gets
    ''' its four connections opened on its own database, has Calcular_Ventas fill its column, and is
    ''' closed before the next year.
    ''' </summary>
    Private Sub Iniciar_Proceso()

        ' Keeps the current modMesOpe, zero-padded to two digits, in strMesOpeAnt before the loop
        ' overwrites modMesOpe.
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe

        intK = 0
        intMax = 5

        Parametros_ProgressBar()
        For intAno = intAnoI To intAnoF
            PBar1.PerformStep()
            intK = intK + 1
            If bolSta(intK) Then

                ' Each year has its own database, named from the license key and the year.
                strBDAnv = "BDAnv_" & modClaveLicencia & "_" & intAno

                strCnnBDAnv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDAnv & ";POOLING=FALSE"

                cnnBDAnvTot.ConnectionString = strCnnBDAnv
                cnnBDAnvTot.Open()

                cnnBDAnvCdx5.ConnectionString = strCnnBDAnv
                cnnBDAnvCdx5.Open()

                cnnBDAnvSum2.ConnectionString = strCnnBDAnv
                cnnBDAnvSum2.Open()

                cnnBDAnvSum.ConnectionString = strCnnBDAnv
                cnnBDAnvSum.Open()

                ' Establecer mes para proceso
                modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") & intMes.ToString.Trim

                ' modMesOpe is set to intMes padded to two digits (3 becomes 03) just before the
                ' year is calculated.
                Calcular_Ventas()

                cnnBDAnvTot.Close()
                cnnBDAnvTot.Dispose()

                cnnBDAnvCdx5.Close()
                cnnBDAnvCdx5.Dispose()

                cnnBDAnvSum2.Close()
                cnnBDAnvSum2.Dispose()

                cnnBDAnvSum.Close()
                cnnBDAnvSum.Dispose()
            End If
        Next

        ImprimirToolStripButton.Enabled = True
        GraficaToolStripButton.Enabled = True
        CalcularToolStripButton1.Enabled = False
        PBar1.Visible = False

    End Sub

    ''' <summary>
    ''' Computes one year's column. It resets the error flag and the group totals, then moves the
    ''' grid's current row through every row of davCdx in aPos order, so Asignar_Valores and
    ''' Proceso_Calcular act on that row. Group-total rows take Gpo as accumulated by the rows
    ''' before them, so a total row must come after its detail rows in aPos order.
    ''' </summary>
    Private Sub Calcular_Ventas()

        bolErrSum = False
        Inicializar_TotalesPorGrupo()

        ' Recorrer el grid para obtener las cuentas que le
        ' corresponden al reporte
        For intCdx = 0 To davCdx.Count - 1
            ' Both helpers index davCdx by grdCdx.CurrentRowIndex, so the current row must be
            ' moved before they run.
            grdCdx.CurrentRowIndex = intCdx

            Asignar_Valores()
            Proceso_Calcular()
        Next

    End Sub

    ''' <summary>
    ''' Copies the current row's aCon, aTip, aGpo, aPlu and aDes into fields. Each read falls back
    ''' to a default (0, "0", "000" or empty) when it fails, for instance on a null cell, so one bad
    ''' column does not stop the row.
    ''' </summary>
    Private Sub Asignar_Valores()

        ' Verificar si la columna 0  hay ceros
        Try
            intCon = davCdx(grdCdx.CurrentRowIndex).Item("aCon")
        Catch ex As Exception
            intCon = 0
        End Try

        Try
            strTip = davCdx(grdCdx.CurrentRowIndex).Item("aTip")
        Catch ex As Exception
            strTip = "0"
        End Try

        Try
            strGpo = davCdx(grdCdx.CurrentRowIndex).Item("aGpo")
        Catch ex As Exception
            strGpo = "000"
        End Try

        ' The group must be a number from 0 to 999 to index Gpo; the default 000 sends the row to
        ' group 0.
        intGpo = CInt(strGpo)

        Try
            strPlu = davCdx(grdCdx.CurrentRowIndex).Item("aPlu").trim
        Catch ex As Exception
            strPlu = ""
        End Try

        Try
            strDes = davCdx(grdCdx.CurrentRowIndex).Item("aDes").trim
        Catch ex As Exception
            strDes = ""
        End Try

    End Sub

    ''' <summary>
    ''' Dispatches on the row type in strTip, which is compared numerically with the Case values.
    ''' Type 0 is a detail row summed from sales, 1 a group total, 2 and 3 rows whose five columns
    ''' are set to zero, and 4 a composite of several codes. The result goes into the column a01 to
    ''' a05 picked by intK.
    ''' </summary>
    Private Sub Proceso_Calcular()
        ' Totales por Grupo
        Select Case strTip
            Case 0
                strPlu = strPlu
                Calcular_Venta()
                decVta = decSum
                ' Example: two detail rows in group 5 selling 100 and 50 leave Gpo(5) at 150,
                ' which a later type 1 row with group 5 shows for this year.
                Gpo(intGpo) = Gpo(intGpo) + decVta
                decTot = decTot + decVta
                Select Case intK
                    Case 1
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a01") = decVta
                    Case 2
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a02") = decVta
                    Case 3
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a03") = decVta
                    Case 4
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a04") = decVta
                    Case 5
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a05") = decVta
                End Select


            ' Shows the group total collected so far this year. It is not reset after being shown,
            ' so later detail rows of the same group keep adding to it.
            Case 1
                Select Case intK
                    Case 1
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a01") = Gpo(intGpo)
                    Case 2
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a02") = Gpo(intGpo)
                    Case 3
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a03") = Gpo(intGpo)
                    Case 4
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a04") = Gpo(intGpo)
                    Case 5
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a05") = Gpo(intGpo)
                End Select

            ' Zeroed on every year's pass, so these rows never carry figures.
            Case 2, 3
                Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a01") = 0
                Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a02") = 0
                Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a03") = 0
                Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a04") = 0
                Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a05") = 0

            ' Sums the sales of every code listed for this key in vwRef. Like detail rows, they add
            ' to their group's total (Gpo).
            Case 4
                ' Platillo
                strPlu = strPlu
                ' Cargar_Ref replaces davCdx3 with the codes listed for this row's key; each
                ' code's sale is then summed under the same query rules as a detail row.
                Cargar_Ref()
                decVta = 0
                If davCdx3.Count > 0 Then
                    For intRef = 0 To davCdx3.Count - 1
                        strPlu = davCdx3(intRef).Item("aPlu").Trim

                        Calcular_Venta()
                        decVta = decVta + decSum
                    Next
                End If

                Gpo(intGpo) = Gpo(intGpo) + decVta
                decTotG = decTotG + decSum

                Select Case intK
                    Case 1
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a01") = decVta
                    Case 2
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a02") = decVta
                    Case 3
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a03") = decVta
                    Case 4
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a04") = decVta
                    Case 5
                        Me.davCdx(Me.grdCdx.CurrentRowIndex).Item("a05") = decVta
                End Select


        End Select
    End Sub

    ''' <summary>
    ''' Loads the codes linked to strPlu into davCdx3 (shown in the hidden grdcdx3) so the caller can walk
    ''' them by row index.
    ''' </summary>
    Private Sub Cargar_Ref()

        Try

            ' Clearing first empties the table the previous davCdx3 view points at, so if the new
            ' query fails the caller finds no rows rather than the previous key's codes.
            dasCdx3.Clear()

            ' The references are read from the database in modstrcnnBDANV, not from the year being
            ' processed.
            cnnBDAnvRef.ConnectionString = modstrcnnBDANV
            cnnBDAnvRef.Open()

            ' Refinar consulta.
            strCdx3 = "SELECT * FROM vwRef WHERE aCve = " & PreparaStr(strPlu) & " ORDER BY aPlu "
            ' PreparaStr quotes the key in the query text, so a blank key becomes aCve = NULL.
            dapCdx3 = New SqlDataAdapter(strCdx3, cnnBDAnvRef)

            dasCdx3 = New DataSet
            dapCdx3.Fill(dasCdx3, "tabCdx3")

            If Not (dasCdx3 Is Nothing) Then
                Me.grdcdx3.DataSource = dasCdx3.Tables("tabCdx3")
                davCdx3 = dasCdx3.Tables("tabCdx3").DefaultView
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx3.Dispose()
            dasCdx3.Dispose()

            cnnBDAnvRef.Close()
            cnnBDAnvRef.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the sum query for strPlu and runs it. intOpc picks the column (0 units, 1 amount),
    ''' and the code's length picks the level it is matched against: 1 character _Sup, 2 _Cat, 3
    ''' _Sub, 5 _Plu. A nonzero intMesCom adds a month filter. Example: intOpc 1, code 12 and
    ''' intMesCom 3 give SUM(AnvVtaPlu_VtaImporte) where AnvVtaPlu_Cat = '12' AND
    ''' MONTH(AnvVtaPlu_Fecha) = '3'.
    ''' </summary>
    Private Sub Calcular_Venta()
        Select Case intOpc
            Case 0

                Select Case Len(strPlu)
                    Case 1
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Sup = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Sup = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                    Case 2
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Cat = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Cat = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                    Case 3
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Sub = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Sub = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                    Case 4
                    Case 5
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                End Select


            Case 1
                Select Case Len(strPlu)
                    Case 1
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Sup = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Sup = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                    Case 2
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Cat = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Cat = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                    Case 3
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Sub = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Sub = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                    Case 5
                        If intMesCom = 0 Then
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strPlu)
                        Else
                            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strPlu) & " AND MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMesCom)
                        End If
                End Select
        End Select

        ' Sumar las ventas
        If Len(strPlu) > 0 Then
            ' An empty code skips the query and gives zero.
            Calcular_Sum()
        Else
            decSum = 0
        End If

        ' Averaging applies only to whole-year figures; a single month is shown as its plain sum.
        ' After dividing, units round to whole numbers and amounts to two decimals.
        If intMesCom = 0 Then
            ' Identificar si es promedio
            If chkProm.Checked Then
                Verifica_promedio()
                Select Case intOpc
                    Case 0
                        decSum = Math.Round(decSum, 0)
                    Case 1
                        decSum = Math.Round(decSum, 2)
                End Select
            End If
        End If

    End Sub


    ''' <summary>
    ''' Runs strSum as a scalar on cnnBDAnvSum, which the year loop must have opened on that year's
    ''' database. A SUM over no matching rows returns NULL, which becomes zero.
    ''' </summary>
    Private Sub Calcular_Sum()

        cmdSum = New SqlCommand(strSum, cnnBDAnvSum)

        Try
            Dim Dato As Object
            Dato = cmdSum.ExecuteScalar
            If IsDBNull(Dato) Then
                decSum = 0
            Else
                decSum = Dato
            End If

        Catch ex As Exception
            ' Any query error also yields zero, and its error is shown once per year.
            decSum = 0
            If Not bolErrSum Then
                bolErrSum = True
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Clears all 1000 group slots; it runs on load and at the start of each year's pass.
    ''' </summary>
    Private Sub Inicializar_TotalesPorGrupo()
        For intI = 0 To 999
            Gpo(intI) = 0
        Next intI
        decTotGpo = 0
    End Sub

    ''' <summary>
    ''' Turns a yearly sum into a monthly average. Earlier years, and a selected year that is not
    ''' the current one, divide by 12. When the selected year is the current year, it divides by the
    ''' months chosen in cmbMes. Example: with April chosen, intMesSel is 4, so 1200 becomes 300.
    ''' </summary>
    Private Sub Verifica_promedio()

        If chkProm.Checked Then
            If intK = 5 Then
                If BolAnoActual Then
                    decSum = decSum / intMesSel
                Else
                    decSum = decSum / 12
                End If
            Else
                decSum = decSum / 12
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes decSum into the month-named column of dr1 that matches year slot intK (slot 1 goes to
    ''' Ene, 5 to May); dr1 must already point at a row.
    ''' </summary>
    Private Sub AsignaDecSum_Ano()
        Select Case intK
            Case 1
                dr1("Ene") = decSum
            Case 2
                dr1("Feb") = decSum
            Case 3
                dr1("Mar") = decSum
            Case 4
                dr1("Abr") = decSum
            Case 5
                dr1("May") = decSum
        End Select
    End Sub


    ''' <summary>
    ''' Makes an SQL literal. A blank or all-space value becomes the unquoted keyword NULL;
    ''' otherwise single quotes are doubled and the trimmed text is wrapped in quotes, so ' 012 '
    ''' gives '012' and O'X gives 'O''X'. Numbers passed in are converted to text first, so month 3
    ''' becomes '3'.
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
    ''' Shows PBar1 from 0 to intMax in steps of 1; callers must set intMax first.
    ''' </summary>
    Private Sub Parametros_ProgressBar()

        Me.PBar1.Visible = True
        PBar1.Minimum = 0
        PBar1.Maximum = intMax
        PBar1.Value = 0
        PBar1.Step = 1

    End Sub


    ''' <summary>
    ''' Changing the month makes the shown results stale, so printing and charting wait for a new
    ''' calculation.
    ''' </summary>
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged

        ImprimirToolStripButton.Enabled = False
        GraficaToolStripButton.Enabled = False

        CalcularToolStripButton1.Enabled = True

    End Sub

    ''' <summary>
    ''' Publishes the current grid row's aPlu and aDes through the module variables modPlu and
    ''' modNomCta and keeps aCon in intCon. A failed read, such as a null cell, stops the copy
    ''' silently and leaves the later fields unchanged.
    ''' </summary>
    Private Sub Asigna_Campos()

        Try

            intCon = davCdx(grdCdx.CurrentRowIndex).Item("aCon")
            modPlu = davCdx(grdCdx.CurrentRowIndex).Item("aPlu")
            modNomCta = davCdx(grdCdx.CurrentRowIndex).Item("aDes")

            modNomCta = modNomCta.Trim

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Reloads davCdx with the vwRpx rows whose aRpe equals strRep, ordered by aPos, into a fresh
    ''' DataSet and binds it to grdCdx. Reloading discards any figures written by an earlier
    ''' calculation. lblReg then shows the row count of whatever view davCdx holds.
    ''' </summary>
    Private Sub Exhibe_Grid()

        Try

            dasCdx = New DataSet
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()

            strCdx = "SELECT * FROM vwRpx WHERE aRpe = " & PreparaStr(strRep) & " ORDER BY aPos"
            dapCdx.SelectCommand = New SqlCommand(strCdx, cnnBDAnv)
            dapCdx.Fill(dasCdx, "tblGrid")
            datCdx = dasCdx.Tables("tblGrid")

            davCdx = New DataView
            davCdx = dasCdx.Tables("tblGrid").DefaultView
            grdCdx.DataSource = davCdx
            ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
            If Renglon_Actual(grdCdx) <> -1 Then
                Asigna_Campos()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try

        lblReg.Text = davCdx.Count.ToString

    End Sub


    ''' <summary>
    ''' Looks up the header of the report typed in txtRep in vwRpe. When a row exists, its second
    ''' column is the report name kept in strNomRep, and bolExisteRepPer becomes True. With no row,
    ''' or on any error (a null name makes GetString throw), the flag stays False and the name stays
    ''' empty.
    ''' </summary>
    Private Sub Leer_RepPer()

        strNomRep = ""
        Try
            bolExisteRepPer = False
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()

            strRepPer = "SELECT * FROM vwRpe WHERE aCve = " & PreparaStr(txtRep.Text)
            cmdRepPer = New SqlCommand(strRepPer, cnnBDAnv)
            dapRepPer.SelectCommand = New SqlCommand(strRepPer, cnnBDAnv)
            darRepPer = cmdRepPer.ExecuteReader

            ' Lectura de registros del Reporte
            If darRepPer.HasRows Then
                If darRepPer.Read Then
                    strNomRep = darRepPer.GetString(1).Trim
                    bolExisteRepPer = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdRepPer.Dispose()
            dapRepPer.Dispose()
            If darRepPer IsNot Nothing Then
                darRepPer.Close()
            End If

            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Fills 2000 to 2100 as text, so the selection can match Today.Year.ToString.
    ''' </summary>
    Private Sub Carga_ComboAno()
        ' Carga combo de años

        For intI = 2000 To 2100
            strAno = intI.ToString
            Try
                cmbAno.Items.Add(strAno)
            Catch ex As Exception

            End Try
        Next

    End Sub


    ''' <summary>
    ''' Labels grid columns 2 to 6 with the five years ending at the selected one, so 2024 gives
    ''' 2020 through 2024; the text item is converted to a number for the subtraction. A year other
    ''' than the current one always covers the full year, so the month is fixed at December and
    ''' disabled.
    ''' </summary>
    Private Sub cmbAno_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAno.SelectedIndexChanged
        grdCdx.TableStyles(0).GridColumnStyles(2).HeaderText = (cmbAno.SelectedItem - 4).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(3).HeaderText = (cmbAno.SelectedItem - 3).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(4).HeaderText = (cmbAno.SelectedItem - 2).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(5).HeaderText = (cmbAno.SelectedItem - 1).ToString & "  ."
        grdCdx.TableStyles(0).GridColumnStyles(6).HeaderText = (cmbAno.SelectedItem - 0).ToString & "  ."
        grdCdx.Refresh()

        If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
            Status_Promedio()
        Else
            cmbMes.SelectedIndex = 11
            cmbMes.Enabled = False
        End If

        ' Any year change resets the buttons and, once loading is over, re-reads the report.
        Iniciar_botones()
        Exhibe_RepPer()

    End Sub

    ''' <summary>
    ''' Averaging always covers the whole year, so turning it on resets the compare-month combo to 0
    ''' (whole year); cmbMesCom in turn unchecks averaging when a month is chosen.
    ''' </summary>
    Private Sub chkProm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProm.CheckedChanged
        Status_Promedio()
        Iniciar_botones()
        Exhibe_RepPer()

        If chkProm.Checked Then
            Me.cmbMesCom.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' cmbMes is enabled only when averaging for the current year, because only then does its value
    ''' (the divisor in Verifica_promedio) matter. Otherwise it shows the current month or December
    ''' and stays locked.
    ''' </summary>
    Private Sub Status_Promedio()

        If chkProm.Checked Then
            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                cmbMes.SelectedIndex = Today.Month - 1
                cmbMes.Enabled = True
            Else
                cmbMes.SelectedIndex = 11
                cmbMes.Enabled = False
            End If
        Else
            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                cmbMes.SelectedIndex = Today.Month - 1
            Else
                cmbMes.SelectedIndex = 11
            End If
            cmbMes.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Fixes the window intAnoI to intAnoF as the selected year and the four before it, and tests
    ''' each year's database in turn, filling bolSta(1) to bolSta(5). bolStaCnx ends False if any
    ''' test fails, and strMsgAno lists the failing years, e.g. 2020, 2022.
    ''' </summary>
    Private Sub Validar_Cnx_a_BD()

        intAnoI = cmbAno.SelectedItem - 4
        intAnoF = cmbAno.SelectedItem
        intK = 0
        bolStaCnx = True
        strMsgAno = ""
        For intAno = intAnoI To intAnoF
            intK = intK + 1
            ' strCnnBDAnv and intK must be set before PruebaConexion_BDAnv runs, because it reads
            ' both fields.
            strBDAnv = "BDAnv_" & modClaveLicencia & "_" & intAno
            strCnnBDAnv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDAnv & ";POOLING=FALSE"

            bolSta(intK) = True

            If PruebaConexion_BDAnv() <> "" Then
                bolSta(intK) = False
                bolStaCnx = False
                If strMsgAno = "" Then
                    strMsgAno = intAno.ToString
                Else
                    strMsgAno = strMsgAno & ", " & intAno.ToString
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Tries to open cnnBDAnv with strCnnBDAnv. It returns an empty string on success or the error
    ''' message on failure, also recording the result in bolSta(intK), and it closes and disposes
    ''' the connection either way. If cnnBDAnv is already open, no test is made and an empty string
    ''' is returned.
    ''' </summary>
    Public Function PruebaConexion_BDAnv(Optional ByVal UserName As String = "", _
                                  Optional ByVal Password As String = "", _
                                  Optional ByVal DataSource As String = "") As String

        ' Permite ejecutar una conexión de datos.
        If cnnBDAnv.State <> ConnectionState.Open Then
            Try
                cnnBDAnv.ConnectionString = strCnnBDAnv
                cnnBDAnv.Open()
                bolSta(intK) = True
                Return ""
            Catch ex As Exception
                bolSta(intK) = False
                Return ex.Message
            Finally
                cnnBDAnv.Close()
                cnnBDAnv.Dispose()
            End Try
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Puts the buttons in the state for new, uncalculated input: Calculate on, print and chart
    ''' off.
    ''' </summary>
    Private Sub Iniciar_botones()

        ImprimirToolStripButton.Enabled = False
        GraficaToolStripButton.Enabled = False

        CalcularToolStripButton1.Enabled = True

    End Sub

    ''' <summary>
    ''' Switching between units and amounts re-reads the report once loading is over, and sets the
    ''' grid caption to match.
    ''' </summary>
    Private Sub cmbOpc_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOpc.SelectedIndexChanged
        If Not bLoad Then
            Exhibe_reporte()
        End If

        Select Case cmbOpc.SelectedIndex
            Case 0
                grdCdx.CaptionText = "REPORTE   PERSONALIZADO   DE   VENTAS   EN   UNIDADES"
            Case 1
                grdCdx.CaptionText = "REPORTE   PERSONALIZADO   DE   VENTAS   EN   IMPORTE"
        End Select

    End Sub


    ''' <summary>
    ''' Re-reads the report header for txtRep and, if the report exists, reloads its rows for a
    ''' fresh calculation; otherwise it flags the text box and disables every button. Unlike
    ''' Exhibe_RepPer, it does not rely on an earlier lookup.
    ''' </summary>
    Private Sub Exhibe_reporte()
        Leer_RepPer()
        If bolExisteRepPer Then
            ' Llenado de grid del reporte
            strRep = txtRep.Text.Trim

            strCdx = "SELECT * FROM vwRpx WHERE aRpe = " & PreparaStr(txtRep.Text) & " ORDER BY aPos"

            Exhibe_Grid()

            ImprimirToolStripButton.Enabled = False
            GraficaToolStripButton.Enabled = False
            CalcularToolStripButton1.Enabled = True
        Else
            Beep()
            ErrorProv.SetError(txtRep, "No existe el reporte")

            ImprimirToolStripButton.Enabled = False
            GraficaToolStripButton.Enabled = False
            CalcularToolStripButton1.Enabled = False
            txtRep.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Index 0 means the whole year and 1 to 12 a single month; choosing a month turns averaging
    ''' off, because averages apply only to whole years.
    ''' </summary>
    Private Sub cmbMesCom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMesCom.SelectedIndexChanged
        If Not bLoad Then
            Exhibe_reporte()
        End If

        If cmbMesCom.SelectedIndex <> 0 Then
            chkProm.Checked = False
        End If


    End Sub

    ''' <summary>
    ''' Sets from cmbMesCom the month label mMes that the print form uses: index 0 is the whole year
    ''' and 1 to 12 are the months.
    ''' </summary>
    Private Sub Calcular_Mes()

        Select Case cmbMesCom.SelectedIndex
            Case 0
                mMes = "ANUAL"
            Case 1
                mMes = "ENERO"
            Case 2
                mMes = "FEBRERO"
            Case 3
                mMes = "MARZO"
            Case 4
                mMes = "ABRIL"
            Case 5
                mMes = "MAYO"
            Case 6
                mMes = "JUNIO"
            Case 7
                mMes = "JULIO"
            Case 8
                mMes = "AGOSTO"
            Case 9
                mMes = "SEPTIEMBRE"
            Case 10
                mMes = "OCTUBRE"
            Case 11
                mMes = "NOVIEMBRE"
            Case 12
                mMes = "DICIEMBRE"
        End Select
    End Sub

    ''' <summary>
    ''' Runs the five-year loop on a background thread. For each reachable year it opens the four
    ''' connections on that year's database, checks for cancellation and reports the year slot as
    ''' progress. It then runs Calcular_Ventas on the UI thread through Invoke, because that method
    ''' moves the grid's current row and writes to the bound view.
    ''' </summary>
    Private Sub Bw1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles Bw1.DoWork

        ' The module month is saved here and restored by Bw1_RunWorkerCompleted after a normal
        ' finish.
        strMesOpeAnt = StrDup(2 - Len(modMesOpe), "0") & modMesOpe

        intK = 0
        For intAno = intAnoI To intAnoF
            intK = intK + 1
            If bolSta(intK) Then
                strBDAnv = "BDAnv_" & modClaveLicencia & "_" & intAno
                strCnnBDAnv = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & strBDAnv & ";POOLING=FALSE"

                cnnBDAnvTot.ConnectionString = strCnnBDAnv
                cnnBDAnvTot.Open()

                cnnBDAnvCdx5.ConnectionString = strCnnBDAnv
                cnnBDAnvCdx5.Open()

                cnnBDAnvSum2.ConnectionString = strCnnBDAnv
                cnnBDAnvSum2.Open()

                cnnBDAnvSum.ConnectionString = strCnnBDAnv
                cnnBDAnvSum.Open()

                intPer = 2

                ' Cancellation is checked once per year, after that year's connections are open,
                ' so on cancel they are still open and Bw1_RunWorkerCompleted closes them.
                If Me.Bw1.CancellationPending Then
                    e.Cancel = True
                    Exit For
                Else

                    ' Progress is the year slot 1 to 5, not a percentage; it matches the
                    ' PBar1.Maximum of 5 set before the worker starts.
                    Bw1.ReportProgress(intK)

                    ' Establecer mes para proceso
                    modMesOpe = StrDup(2 - Len(intMes.ToString.Trim), "0") & intMes.ToString.Trim

                    ' Invoke waits until Calcular_Ventas finishes, so the connections are not
                    ' closed while its queries run.
                    Me.Invoke(New MethodInvoker(AddressOf Calcular_Ventas))

                    cnnBDAnvTot.Close()
                    cnnBDAnvTot.Dispose()

                    cnnBDAnvCdx5.Close()
                    cnnBDAnvCdx5.Dispose()

                    cnnBDAnvSum2.Close()
                    cnnBDAnvSum2.Dispose()

                    cnnBDAnvSum.Close()
                    cnnBDAnvSum.Dispose()
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Runs on the UI thread and moves the bar to the reported year slot.
    ''' </summary>
    Private Sub Bw1_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles Bw1.ProgressChanged
        Me.PBar1.Value = e.ProgressPercentage
    End Sub

    ''' <summary>
    ''' Closing the connections again here covers a cancel or error that left them open; closing an
    ''' already closed connection does nothing. Only a normal finish restores modMesOpe and enables
    ''' printing and charting.
    ''' </summary>
    Private Sub Bw1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles Bw1.RunWorkerCompleted
        If e.Cancelled Then
            btnCancelar.Visible = False
            PBar1.Visible = False

            cnnBDAnvTot.Close()
            cnnBDAnvTot.Dispose()

            cnnBDAnvCdx5.Close()
            cnnBDAnvCdx5.Dispose()

            cnnBDAnvSum2.Close()
            cnnBDAnvSum2.Dispose()

            cnnBDAnvSum.Close()
            cnnBDAnvSum.Dispose()

            Beep()
            MessageBox.Show("Proceso Cancelado...", "Status...")
        ElseIf Not (e.Error Is Nothing) Then
            btnCancelar.Visible = False
            PBar1.Visible = False

            cnnBDAnvTot.Close()
            cnnBDAnvTot.Dispose()

            cnnBDAnvCdx5.Close()
            cnnBDAnvCdx5.Dispose()

            cnnBDAnvSum2.Close()
            cnnBDAnvSum2.Dispose()

            cnnBDAnvSum.Close()
            cnnBDAnvSum.Dispose()

            Beep()
            MessageBox.Show("Ocurrió un error...", "Status...")

        Else

            cnnBDAnvTot.Close()
            cnnBDAnvTot.Dispose()

            cnnBDAnvCdx5.Close()
            cnnBDAnvCdx5.Dispose()

            cnnBDAnvSum2.Close()
            cnnBDAnvSum2.Dispose()

            ' Establecer mes para proceso
            modMesOpe = StrDup(2 - Len(strMesOpeAnt.Trim), "0") & strMesOpeAnt.Trim

            btnCancelar.Visible = False
            PBar1.Visible = False

            ImprimirToolStripButton.Enabled = True
            GraficaToolStripButton.Enabled = True
            CalcularToolStripButton1.Enabled = False

            Beep()

        End If

        ' The bar is reset whatever the outcome.
        PBar1.Value = 0
    End Sub

    ''' <summary>
    ''' Only requests cancellation; the worker stops at its next per-year check.
    ''' </summary>
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        Bw1.CancelAsync()
    End Sub

    ''' <summary>
    ''' Passes the report to frmAnv_ImpReportes through module variables: the title, report number
    ''' 89, type 4, the five year labels, the units or amounts flag, the month label and the whole
    ''' davCdx view. After the dialog closes, the print is logged through Registra_seguridad.
    ''' </summary>
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            modTitRep = strNomRep
            modRep = 89
            mTipRep = 4
            mA01 = (cmbAno.SelectedItem - 4).ToString
            mA02 = (cmbAno.SelectedItem - 3).ToString
            mA03 = (cmbAno.SelectedItem - 2).ToString
            mA04 = (cmbAno.SelectedItem - 1).ToString
            mA05 = cmbAno.SelectedItem.ToString

            Select Case Me.cmbOpc.SelectedIndex
                Case 0
                    mMsg = "0"
                Case 1
                    mMsg = "1"
            End Select

            Calcular_Mes()

            modDataView = davCdx

            Dim FrmCon As RalsaLor.frmAnv_ImpReportes = New RalsaLor.frmAnv_ImpReportes
            FrmCon.ShowDialog()
            FrmCon.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Comparativo Anual. "
            Call RalsaLor.Module1.Registra_seguridad()
            bolNuevoCdx = True
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Charts only the rows that share the current row's aCon value, using type 5. The year labels
    ''' are joined with fixed runs of spaces between them. The rows are copied from davCdx into a
    ''' separate table, so the filter does not touch the grid's view.
    ''' </summary>
    Private Sub GraficaToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraficaToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        mMsgAnos = ""

        mA01 = (cmbAno.SelectedItem - 4).ToString
        mA02 = (cmbAno.SelectedItem - 3).ToString
        mA03 = (cmbAno.SelectedItem - 2).ToString
        mA04 = (cmbAno.SelectedItem - 1).ToString
        mA05 = cmbAno.SelectedItem.ToString

        mMsgAnos = StrDup(31, " ") & mA01

        mMsgAnos = mMsgAnos & StrDup(24, " ") & mA02

        mMsgAnos = mMsgAnos & StrDup(23, " ") & mA03

        mMsgAnos = mMsgAnos & StrDup(23, " ") & mA04

        mMsgAnos = mMsgAnos & StrDup(23, " ") & mA05

        modTitRep = strNomRep
        modRep = 89
        mTipRep = 5
        intS = grdCdx.CurrentRowIndex

        ' Clone copies only the structure; ImportRow then copies each row in view order, so the
        ' chart data is independent of davCdx.
        datCdx = davCdx.Table.Clone

        For intI = 0 To davCdx.Count - 1
            datCdx.ImportRow(davCdx.Item(intI).Row)
        Next

        davCdx2 = New DataView
        davCdx2 = datCdx.DefaultView

        ' With an empty grid there is no row to chart, so the method returns here.
        If Renglon_Actual(grdCdx) = -1 Then
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        ' aCon is quoted as text in the filter, so aCon 7 gives (aCon = '7').
        strFiltro = "(aCon = " & PreparaStr(davCdx(grdCdx.CurrentRowIndex).Item("aCon").ToString.Trim) & ")"
        davCdx2.RowFilter = strFiltro

        Select Case Me.cmbOpc.SelectedIndex
            Case 0
                mMsg = "0"
                mMsgUniImp = "VENTA EN UNIDADES"
            Case 1
                mMsg = "1"
                mMsgUniImp = "VENTAS NETAS EN IMPORTE"
        End Select

        Calcular_Mes()

        Try

            modDataView = davCdx2

            Dim FrmCon As RalsaLor.frmAnv_ImpReportes = New RalsaLor.frmAnv_ImpReportes
            FrmCon.ShowDialog()
            FrmCon.Dispose()

            strTipo = "R"
            strActividad = "Reporte: Gráfica de Barras Comparativo Anual. " & strMon
            Call RalsaLor.Module1.Registra_seguridad()

            ' Re-selects the row that was current before the dialog opened.
            grdCdx.Select(intS)

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Starts a calculation. It checks that a report is entered, tests the five databases and asks
    ''' whether to go on when any of them is unreachable. It then reloads the report rows and starts
    ''' Bw1.
    ''' </summary>
    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click

        Cursor.Current = Cursors.WaitCursor
        ErrorProv.SetError(txtRep, "")

        If txtRep.Text = "" Then
            Beep()
            MessageBox.Show("Debe seleccionar un reporte personalizado", "No autorizado...")
            txtRep.Focus()
            Exit Sub
        End If

        ' Fija intervalo de años y valida conexión a las BD para los años solicitados
        Call Validar_Cnx_a_BD()

        bolRespuesta = True
        If Not bolStaCnx Then
            Beep()

            ' Four characters in strMsgAno means a single year, so the singular message is used;
            ' more years give the plural one.
            If Len(strMsgAno) = 4 Then
                Respuesta = MessageBox.Show("No hay conexión con la Base de Datos " & vbCr & _
                                            "de Análisis de Ventas del año " & strMsgAno & vbCr & vbCr & _
                                            "Desea continuar ?", _
                                            "No hay conexión...", MessageBoxButtons.YesNo)
            Else
                Respuesta = MessageBox.Show("No hay conexión con las Bases de Datos" & vbCr & _
                                            "de Análisis de Ventas, de los años " & vbCr & _
                                            strMsgAno & vbCr & vbCr & "Desea continuar ? ", _
                                            "No hay conexión...", MessageBoxButtons.YesNo)
            End If

            ' Respuesta holds the DialogResult, and Yes has the same value as MsgBoxResult.Yes.
            If Respuesta = MsgBoxResult.Yes Then
                bolRespuesta = True
            Else
                bolRespuesta = False
            End If
        End If

        If bolRespuesta Then

            strRep = txtRep.Text
            ' Reloading clears figures from any earlier run before the columns are refilled.
            Exhibe_Grid()

            ' Month count for averaging: index 3 (April) gives 4.
            intMesSel = cmbMes.SelectedIndex + 1
            intMax = (cmbMes.SelectedIndex + 2) * davCdx.Count
            intMaxMes = cmbMes.SelectedIndex + 1

            If Today.Year.ToString = cmbAno.SelectedItem.ToString Then
                BolAnoActual = True
            Else
                BolAnoActual = False
            End If


            If chkProm.Checked Then
                mMsgPrm = "PROMEDIO MENSUAL"
            Else
                mMsgPrm = ""
            End If

            ' The bar counts one step per year slot, matching the worker's ReportProgress(intK).
            intMax = 5
            Parametros_ProgressBar()

            ' The combo values are copied into fields here, so the worker uses the options as they
            ' were when the calculation started.
            intMesCom = cmbMesCom.SelectedIndex
            intOpc = cmbOpc.SelectedIndex

            Me.btnCancelar.Visible = True
            Me.Bw1.WorkerReportsProgress = True
            Me.Bw1.WorkerSupportsCancellation = True
            Me.Bw1.RunWorkerAsync()
            Beep()
        End If
    End Sub

End Class
