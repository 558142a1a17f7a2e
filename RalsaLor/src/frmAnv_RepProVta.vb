Imports System.Data.SqlClient
''' <summary>
''' Reportes de promotores de venta sobre las cuentas que graba la acumulación diaria (AnvCta,
''' vista vwCta), según el modRep con que la abre el menú: 92 detalle de cuentas por fechas y
''' promotor, 93 resumen por promotor en las fechas, 88 anual: vwRps con la venta de cada mes.
''' </summary>
Public Class frmAnv_RepProVta

    ''' <summary>
    ''' Report code copied from modRep when the form loads. Exhibe_grid, Exhibe_Totales and the
    ''' print button use it so the report cannot change while the form is open. Only 92 and 93 have
    ''' their own branches; any other value takes the annual path.
    ''' </summary>
    Dim intRep As Integer
    Dim cnnBDAnv As New SqlConnection
    Dim dapVenta As New SqlDataAdapter
    Dim dasVenta As New DataSet
    Dim datVenta As New DataTable
    Dim davVenta As New DataView
    ''' <summary>
    ''' This dialog instance is reused on every right-click lookup. MenuItem1_Click reads its choice
    ''' back through modClaveRps.
    ''' </summary>
    Dim frmConsulta As New frmAnv_ConsultarRps
    ''' <summary>
    ''' Kept False while Inicializar_campos sets the pickers and key, because each of those changes
    ''' fires an event that would otherwise reload the grid.
    ''' </summary>
    Dim bolCargado As Boolean = False
    ''' <summary>
    ''' Month column names in calendar order. Sumar_Meses maps MONTH() 1..12 to indexes 0..11 here,
    ''' and Estilo_grid uses the list to format the month columns as amounts.
    ''' </summary>
    Dim aMes() As String = {"aEne", "aFeb", "aMar", "aAbr", "aMay", "aJun", "aJul", "aAgo", "aSep", "aOct", "aNov", "aDic"}

    Private Sub frmAnv_RepProVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intRep = modRep
        Select Case intRep
            Case 92
                Me.Text = Me.Text & " - Reporte Detalle"
                ' Each column spec must name a field returned by that report's query in
                ' Exhibe_grid; otherwise the column has no data to show.
                Estilo_grid("aCve|Promotor|55", "aNom|Nombre|200", "aFec|Fecha|70", "aHor|Hora|45", "aFol|Folio|55",
                            "aCta|Cuenta|55", "aLoc|Loc|35", "aPer|Personas|60", "aVta|Venta|90")
            Case 93
                Me.Text = Me.Text & " - Reporte Resúmen"
                ' The summary query in Exhibe_grid ignores the promoter key, and the annual report
                ' ignores both dates and key. That is why group boxes are hidden for these
                ' reports.
                GroupBox3.Visible = False
                Estilo_grid("aCve|Promotor|55", "aNom|Nombre|250", "aCtas|Cuentas|70", "aPer|Personas|70", "aVta|Venta|100")
            Case Else
                Me.Text = Me.Text & " - Reporte Anual " & modAno
                GroupBox3.Visible = False
                GroupBox4.Visible = False
                Estilo_grid("aCve|Promotor|55", "aNom|Nombre|120", "aEne|Ene|50", "aFeb|Feb|50", "aMar|Mar|50", "aAbr|Abr|50",
                            "aMay|May|50", "aJun|Jun|50", "aJul|Jul|50", "aAgo|Ago|50", "aSep|Sep|50", "aOct|Oct|50",
                            "aNov|Nov|50", "aDic|Dic|50", "aTot|Total|70")
        End Select
        ' The order matters. The dates must be set before the first query, and bolCargado is
        ' turned on only afterwards so that setting the pickers does not trigger extra loads.
        Inicializar_campos()
        Exhibe_grid()
        bolCargado = True

        Dim frmClaseResizeForm As New claseResizeForm
        frmClaseResizeForm.ResizeForm(Me, mWidht, mHeight)
        ' mGrd is assigned before ResizeGrid, which takes no argument and is called right after.
        mGrd = grdVenta
        frmClaseResizeForm.ResizeGrid()
        Me.CenterToScreen()
        Dim frmLogoSierra As New claseLogoSierra
        frmLogoSierra.clase_ExhibeLogo()
        ' If the logo or icon cannot be loaded, the error is ignored and the form opens without
        ' it.
        Try
            PicLogo.Image = frmLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = frmLogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Columnas del grid, cada una "campo|encabezado|ancho"; las cantidades a la derecha.</summary>
    Private Sub Estilo_grid(ByVal ParamArray aCol() As String)
        For Each strCol As String In aCol
            ' Example: "aVta|Venta|90" gives MappingName aVta, header Venta, width 90, format
            ' #,##0.00 and right alignment. A spec with fewer than three parts, or a width that is
            ' not a number, throws here.
            Dim a() As String = strCol.Split("|"c)
            Dim col As New DataGridTextBoxColumnNoActiveCell
            col.MappingName = a(0)
            col.HeaderText = a(1)
            col.Width = CInt(a(2))
            col.NullText = ""
            col.ReadOnly = True
            ' Sales, totals and the twelve month columns get two decimals. Counts are only
            ' right-aligned, and the date gets day/month/year.
            If a(0) = "aVta" Or a(0) = "aTot" Or Array.IndexOf(aMes, a(0)) >= 0 Then
                col.Format = "#,##0.00"
                col.Alignment = HorizontalAlignment.Right
            ElseIf a(0) = "aCtas" Or a(0) = "aPer" Then
                col.Alignment = HorizontalAlignment.Right
            ElseIf a(0) = "aFec" Then
                col.Format = "dd/MM/yyyy"
            End If
            DataGridTableStyle1.GridColumnStyles.Add(col)
        Next
    End Sub

    Private Sub Inicializar_campos()
        'Las fechas de las cuentas grabadas
        txtClave.Text = ""
        lblDescripcion.Text = ""
        ' Both pickers start at today. If AnvCta has no rows, MIN and MAX return DBNull and the
        ' pickers stay on today.
        dtpFechaIni.Value = Today
        dtpFechaFin.Value = Today
        Try
            cnnBDAnv = New SqlConnection(modstrcnnBDANV)
            cnnBDAnv.Open()
            Dim objFecha = New SqlCommand("SELECT MIN(AnvCta_Fec) FROM AnvCta", cnnBDAnv).ExecuteScalar()
            If Not IsDBNull(objFecha) Then dtpFechaIni.Value = CDate(objFecha)
            objFecha = New SqlCommand("SELECT MAX(AnvCta_Fec) FROM AnvCta", cnnBDAnv).ExecuteScalar()
            If Not IsDBNull(objFecha) Then dtpFechaFin.Value = CDate(objFecha)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Close runs even when Open failed; a connection that never opened is simply closed
            ' again.
            cnnBDAnv.Close()
        End Try
    End Sub

    Private Sub Exhibe_grid()
        Dim strVenta As String
        Select Case intRep
            Case 92
                ' Both ends are inclusive and compared with the picked days at midnight. The
                ' promoter filter is added only when a key was typed.
                strVenta = "SELECT * FROM vwCta WHERE aFec >= @Fec1 AND aFec <= @Fec2"
                If txtClave.Text.Trim <> "" Then strVenta = strVenta & " AND aCve = @Cve"
                strVenta = strVenta & " ORDER BY aCve, aFec, aHor"
            Case 93
                strVenta = "SELECT aCve, aNom, COUNT(aCta) AS aCtas, SUM(aPer) AS aPer, SUM(aVta) AS aVta FROM vwCta " & _
                           "WHERE aFec >= @Fec1 AND aFec <= @Fec2 GROUP BY aCve, aNom ORDER BY aCve"
            Case Else
                ' The annual view is read whole, so the dates and key bound below are not used by
                ' it.
                strVenta = "SELECT * FROM vwRps ORDER BY aCve"
        End Select
        Try
            cnnBDAnv = New SqlConnection(modstrcnnBDANV)
            cnnBDAnv.Open()
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDAnv)
            dapVenta.SelectCommand.Parameters.AddWithValue("@Fec1", dtpFechaIni.Value.Date)
            dapVenta.SelectCommand.Parameters.AddWithValue("@Fec2", dtpFechaFin.Value.Date)
            ' All three parameters are always bound, even when the chosen SQL does not reference
            ' @Cve or the dates.
            dapVenta.SelectCommand.Parameters.AddWithValue("@Cve", txtClave.Text.Trim)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            ' This must run inside the Try, before the Finally closes cnnBDAnv, because
            ' Sumar_Meses reads through that same open connection.
            If intRep = 88 Then Sumar_Meses()
            davVenta = datVenta.DefaultView
            grdVenta.DataSource = davVenta
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDAnv.Close()
        End Try
        ' Runs even if the query failed, working on whatever davVenta held before.
        Exhibe_Totales()
        ' Saved for the print header built in ImprimirToolStripButton1_Click.
        modFec1 = dtpFechaIni.Value.ToShortDateString
        modFec2 = dtpFechaFin.Value.ToShortDateString
    End Sub

    ''' <summary>Llena los meses de vwRps (ceros en la vista) con la venta de las cuentas de cada promotor.</summary>
    Private Sub Sumar_Meses()
        ' Groups all of vwCta by promoter and month with no date filter, so each month holds the
        ' sale for that calendar month across every date in the table.
        Dim cmdMes As New SqlCommand("SELECT aCve, MONTH(aFec) AS aMes, SUM(aVta) AS aVta FROM vwCta GROUP BY aCve, MONTH(aFec)", cnnBDAnv)
        Using darMes As SqlDataReader = cmdMes.ExecuteReader()
            While darMes.Read()
                For Each dr As DataRow In datVenta.Rows
                    ' Each reader row scans the whole table. If a promoter key appeared in two
                    ' rows, both rows would be filled.
                    If dr("aCve").ToString.Trim = darMes("aCve").ToString.Trim Then
                        ' Example: a reader row (aCve 12, aMes 3, aVta 500) writes 500 into aMar
                        ' of promoter 12's row and adds 500 to that row's aTot. This relies on the
                        ' view starting aTot at zero and not null, or CDec fails.
                        dr(aMes(CInt(darMes("aMes")) - 1)) = darMes("aVta")
                        dr("aTot") = CDec(dr("aTot")) + CDec(darMes("aVta"))
                    End If
                Next
            End While
        End Using
        ' Marks the filled months as the rows' original values, leaving them unchanged for the
        ' DataView and the grid.
        datVenta.AcceptChanges()
    End Sub

    Private Sub Exhibe_Totales()
        lblReg.Text = davVenta.Count.ToString
        lblCta.Text = ""
        lblPer.Text = ""
        lblVta.Text = ""
        Try
            Select Case intRep
                Case 92
                    ' In the detail report each row is one account, so the row count is the
                    ' account count. In the summary, rows are promoters, so accounts come from
                    ' summing aCtas.
                    lblCta.Text = davVenta.Count.ToString
                    lblPer.Text = Format(datVenta.Compute("SUM(aPer)", ""), "##0")
                    lblVta.Text = Format(datVenta.Compute("SUM(aVta)", ""), "#,##0.00")
                Case 93
                    lblCta.Text = Format(datVenta.Compute("SUM(aCtas)", ""), "##0")
                    lblPer.Text = Format(datVenta.Compute("SUM(aPer)", ""), "##0")
                    lblVta.Text = Format(datVenta.Compute("SUM(aVta)", ""), "#,##0.00")
                Case Else
                    ' Only the grand total applies to the annual report; the count and person
                    ' labels stay blank.
                    lblVta.Text = Format(datVenta.Compute("SUM(aTot)", ""), "#,##0.00")
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dtpFecha_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged, dtpFechaFin.ValueChanged
        If bolCargado Then Exhibe_grid()
    End Sub

    Private Sub txtClave_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtClave.TextChanged
        lblDescripcion.Text = ""
        If bolCargado Then Exhibe_grid()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Cleared first so that an empty value after the dialog closes means nothing was picked.
        modClaveRps = ""
        frmConsulta.ShowDialog()
        If modClaveRps = "" Then
            txtClave.Focus()
        Else
            ' Setting the text fires txtClave_TextChanged, which reloads the grid and clears
            ' lblDescripcion. The name is therefore filled afterwards, from the first row of the
            ' reloaded view.
            txtClave.Text = modClaveRps
            If davVenta.Count > 0 Then lblDescripcion.Text = davVenta(0)("aNom").ToString.Trim
        End If
    End Sub

    Private Sub grdVenta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Lowered during the reset so the picker and key changes do not each reload the grid;
        ' Exhibe_grid is called once explicitly instead.
        bolCargado = False
        Inicializar_campos()
        Exhibe_grid()
        bolCargado = True
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        Try
            ' The print form reads the report code, header text and rows from these module values.
            modRep = intRep
            modFechas = "Ventas Del " & modFec1 & " al " & modFec2
            modDataView = davVenta
            Dim printForm As New frmAnv_ImpReportes
            printForm.ShowDialog()
            printForm.Dispose()

            strTipo = "R"
            ' Logs the title text after its last "- "; for example "… - Reporte Resúmen" logs
            ' "Reporte Resúmen".
            strActividad = "Reporte: Promotores de Venta " & Me.Text.Substring(Me.Text.LastIndexOf("- ") + 2)
            Registra_seguridad()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
