' Shows one report's annual figures from the vwAnual view in a grid, with a total for each month
' and a yearly total in labels below it. On load, Exhibe_grid fills datVenta with the rows whose
' aRep matches modRepP and binds its default view davVenta to the grid. Procesa_grid then sums the
' month columns a01 to a12 into decTot and decAnual and writes the sums to the labels. Printing
' passes davVenta and the report settings through module-level variables to frmAnv_ImpReportes,
' then logs the action with Registra_seguridad.
#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
#End Region

Public Class frmAnv_Anual2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Declaraciones"
    Private cnnBDANV As New SqlConnection
    Private cnnBDAnvfac As New SqlConnection
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String

    Private davVenta As New DataView
    Private datVenta As New DataTable

    Private strFiltro As String
    Private intI, intJ As Integer
    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String

    ''' <summary>
    ''' Holds 13 elements, because the VB upper bound is 12, but only indexes 1 to 12 are used, one
    ''' for each month. intMax bounds the loop that resets them.
    ''' </summary>
    Private decTot(12) As Decimal
    Private intMax As Integer = 12
    Private decAnual As Decimal
    Private ctrStrTot(14) As String
    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strImpIni As String
    Private strImpFin As String
    Private strFacIni As String
    Private strFacFin As String
    Private strLoc As String

#End Region

#Region "Load"
    ''' <summary>
    ''' Exhibe_grid must run before Procesa_grid, because the totals are computed from the datVenta
    ''' table that it fills. ResizeGrid takes no argument and gets the grid through mGrd, so mGrd
    ''' has to be assigned first.
    ''' </summary>
    Private Sub frmAnv_Anual2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""
        Exhibe_grid()
        Procesa_grid()
        Me.lblTitRep.Text = modTitRep

        Dim resize As New claseResizeForm

        resize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        resize.ResizeGrid()

        Me.CenterToScreen()
        Dim ObjLogo As New claseLogoSierra
        ObjLogo.clase_ExhibeLogo()
        ' If the logo image or the icon cannot be loaded, the error is ignored and the form keeps
        ' the image or icon it already has.
        Try
            Me.PicLogo.Image = ObjLogo.clase_picLogo1c
        Catch exc As Exception

        End Try
        Try
            Me.Icon = ObjLogo.clase_icon
        Catch exc As Exception
        End Try
        Cursor.Current = Cursors.Default

    End Sub
#End Region

#Region "Grid"
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.DoubleClick, grdVenta.Click
        ' CurrentRowIndex is -1 when there is no current row, and that index is never passed to
        ' Select.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            ' Selecting the row highlights the whole current row on each click or double-click.
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    ''' <summary>
    ''' The grid is bound to davVenta again after the totals are refreshed.
    ''' </summary>
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub

    Private Sub Ejecuta_Proceso()
        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()
    End Sub

    Private Sub Calcula_totales()
        Inicializa_tot()
        intJ = CInt(Val(davVenta.Count.ToString))
        ' When the table has no rows, every month total stays at zero and decAnual keeps the value
        ' it held before.
        If datVenta.Rows.Count <> 0 Then
            ' The sums come from the table through strFiltro, not from the view, so sorting the
            ' grid does not change them. An exception stops the sums at the month where it
            ' happened and is swallowed, so the later months stay at zero and decAnual is not
            ' recalculated.
            Try
                ' If a month's column holds only nulls, Compute returns DBNull, which Suma_mes
                ' counts as zero.
                decTot(1) = Suma_mes(datVenta.Compute("SUM(a01)", strFiltro))
                decTot(2) = Suma_mes(datVenta.Compute("SUM(a02)", strFiltro))
                decTot(3) = Suma_mes(datVenta.Compute("SUM(a03)", strFiltro))
                decTot(4) = Suma_mes(datVenta.Compute("SUM(a04)", strFiltro))
                decTot(5) = Suma_mes(datVenta.Compute("SUM(a05)", strFiltro))
                decTot(6) = Suma_mes(datVenta.Compute("SUM(a06)", strFiltro))
                decTot(7) = Suma_mes(datVenta.Compute("SUM(a07)", strFiltro))
                decTot(8) = Suma_mes(datVenta.Compute("SUM(a08)", strFiltro))
                decTot(9) = Suma_mes(datVenta.Compute("SUM(a09)", strFiltro))
                decTot(10) = Suma_mes(datVenta.Compute("SUM(a10)", strFiltro))
                decTot(11) = Suma_mes(datVenta.Compute("SUM(a11)", strFiltro))
                decTot(12) = Suma_mes(datVenta.Compute("SUM(a12)", strFiltro))
                decAnual = 0
                ' decAnual is the plain sum of the twelve month totals, so twelve months of 1,000
                ' give 12,000.
                For intI = 1 To 12
                    decAnual = decAnual + decTot(intI)
                Next
            Catch exc As Exception
            End Try
        End If

    End Sub

    Private Sub Exhibe_Totales()

        ' This format rounds to whole units and adds group separators, so 1234567.6 is shown as
        ' 1,234,568.
        lbl01.Text = Format(decTot(1), "#,##0").ToString
        lbl02.Text = Format(decTot(2), "#,##0").ToString
        lbl03.Text = Format(decTot(3), "#,##0").ToString

        lbl04.Text = Format(decTot(4), "#,##0").ToString
        lbl05.Text = Format(decTot(5), "#,##0").ToString
        lbl06.Text = Format(decTot(6), "#,##0").ToString

        lbl07.Text = Format(decTot(7), "#,##0").ToString
        lbl08.Text = Format(decTot(8), "#,##0").ToString
        lbl09.Text = Format(decTot(9), "#,##0").ToString

        lbl10.Text = Format(decTot(10), "#,##0").ToString
        lbl11.Text = Format(decTot(11), "#,##0").ToString
        lbl12.Text = Format(decTot(12), "#,##0").ToString

        lblAnual.Text = Format(decAnual, "#,##0").ToString

    End Sub

    ''' <summary>
    ''' Blanks all thirteen total labels, and Exhibe_Totales fills them again right after.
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
#End Region

#Region "Cargar datos"
    Private Sub Exhibe_grid()
        Try
            'Cargar SELECT a objeto DataAdapter.
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' The report key is passed as the @aRep parameter and is not joined into the SQL text.
            strVenta = "SELECT * FROM vwAnual WHERE aRep = @aRep"

            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)

            Dim strRep As String = modRepP
            ' A missing or blank report key is sent as a database null, not as an empty string.
            ' Any other key is trimmed before it is sent.
            If strRep Is Nothing OrElse strRep.Trim = "" Then
                dapVenta.SelectCommand.Parameters.AddWithValue("@aRep", DBNull.Value)
            Else
                dapVenta.SelectCommand.Parameters.AddWithValue("@aRep", strRep.Trim)
            End If

            dasVenta = New DataSet
            ' The filled table is named grdVenta. datVenta keeps this table and davVenta keeps its
            ' default view, and both fields are still used after the Finally block disposes the
            ' adapter and the dataset and closes the connection.
            dapVenta.Fill(dasVenta, "grdVenta")
            datVenta = dasVenta.Tables("grdVenta")
            If dasVenta Is Nothing Then
            Else
                davVenta = New DataView
                davVenta = dasVenta.Tables("grdVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If

        Catch exc As Exception
            ' A load error is only shown in a message box, so the form still opens. With no rows
            ' loaded, the totals show zero.
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try

    End Sub
#End Region

#Region "Funciones"

    ''' <summary>
    ''' Any value that is not null goes through CDec, so a value that cannot be converted throws,
    ''' and Calcula_totales swallows that exception.
    ''' </summary>
    Private Function Suma_mes(ByVal objValor As Object) As Decimal
        If IsDBNull(objValor) Then Return 0
        Return CDec(objValor)
    End Function

    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As String
        'Preparar string para SQL.
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

#End Region

#Region "Impresión"
    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Try
            ' The report number, the mZro flag taken from chkExl and the current view in
            ' modDataView are all set before the report dialog opens.
            modRep = 68

            If chkExl.Checked Then
                mZro = 1
            Else
                mZro = 0
            End If

            modDataView = davVenta

            Dim objReportes As New frmAnv_ImpReportes
            objReportes.ShowDialog()
            objReportes.Dispose()

            ' Registra_seguridad logs the report only after the dialog closes. If any earlier step
            ' throws, the error is shown and nothing is logged.
            strTipo = "R"
            strActividad = "Reporte: Anual - " & modTitRep
            Registra_seguridad()

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
#End Region

End Class
