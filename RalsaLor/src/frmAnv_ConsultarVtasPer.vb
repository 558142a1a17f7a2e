Imports System.Data.SqlClient

''' <summary>
''' Reporte personalizado diario: carga el formato de vwRpx por su clave de tres dígitos y llena
''' cada renglón con las unidades o el importe del día, del mes y del año hasta la fecha de venta.
''' Hermano diario de frmAnv_ConsultarVtasPer3.
''' </summary>
Public Class frmAnv_ConsultarVtasPer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' cnnBDAnv is opened and closed by each load step, while cnnBDAnvSum stays open for a whole
    ''' Calcular_Ventas pass so that every Calcular_Sum and Cargar_Ref query reuses it.
    ''' </summary>
    Dim cnnBDAnv As New SqlConnection
    Dim cnnBDAnvSum As New SqlConnection
    Dim dapCdx As New SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim davCdx As New DataView
    ''' <summary>
    ''' Holds the reference rows of the type 4 line being processed; Cargar_Ref replaces it for each
    ''' such line.
    ''' </summary>
    Dim davCdx3 As New DataView
    Dim strRep, strNomRep As String
    ''' <summary>
    ''' Set by Leer_RepPer and read right after by Exhibe_reporte to decide whether calculating is
    ''' allowed.
    ''' </summary>
    Dim bolExisteRepPer As Boolean
    ''' <summary>
    ''' Stays True through the first part of Load, so setting cmbOpc.SelectedIndex and the date
    ''' picker there does not trigger Exhibe_reporte through cmbOpc_SelectedIndexChanged.
    ''' </summary>
    Dim bLoad As Boolean = True
    ''' <summary>Acumulados por grupo (000 a 999) del día, del mes y del año.</summary>
    Dim GpoD(999) As Decimal, GpoM(999) As Decimal, GpoA(999) As Decimal

    Private Sub frmAnv_ConsultarVtasPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' txtRep accepts only digits, so the key AAA can never come from the user.
        Exhibe_Grid("AAA")          'liga el grid a las columnas de vwRpx sin reporte
        Calcular_RangoFechas()
        cmbOpc.SelectedIndex = 0
        ImprimirToolStripButton.Enabled = False
        CalcularToolStripButton1.Enabled = False
        bLoad = False

        Dim myResize As New claseResizeForm()
        myResize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        myResize.ResizeGrid()
        Me.CenterToScreen()
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch exc As Exception
        End Try
        txtRep.Focus()
    End Sub

    Private Sub Exhibe_Grid(ByVal strClave As String)
        Try
            dasCdx = New DataSet            'un DataView nuevo hace que el grid vuelva a pintar los renglones
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            ' The key is passed as a parameter; rows come ordered by aPos, which is the order
            ' Calcular_Ventas walks them and so the order in which group totals build up.
            dapCdx.SelectCommand = New SqlCommand("SELECT * FROM vwRpx WHERE aRpe = @Rpe ORDER BY aPos", cnnBDAnv)
            dapCdx.SelectCommand.Parameters.AddWithValue("@Rpe", strClave)
            dapCdx.Fill(dasCdx, "tabCdx")
            davCdx = dasCdx.Tables("tabCdx").DefaultView
            grdCdx.DataSource = davCdx
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            dapCdx.Dispose()
            cnnBDAnv.Close()
        End Try
        ' Runs after Finally, so if the fill failed lblReg shows the count of the view that was
        ' loaded before.
        lblReg.Text = davCdx.Count.ToString
    End Sub

    Private Sub Calcular_RangoFechas()
        Dim datFecha1 As Date = Today, datFecha2 As Date = Today
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            Try
                datFecha1 = CDate(New SqlCommand("SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot", cnnBDAnv).ExecuteScalar())
                datFecha2 = CDate(New SqlCommand("SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot", cnnBDAnv).ExecuteScalar())
            Catch exc As Exception
                'Sin ventas registradas queda el día de hoy
            End Try
        Catch exc As Exception
        Finally
            cnnBDAnv.Close()
        End Try
        ' The range is kept as short-date text in the current culture and reused in the label
        ' below.
        modFec1 = datFecha1.ToShortDateString
        modFec2 = datFecha2.ToShortDateString
        dtpFecVta.MinDate = datFecha1.Date
        dtpFecVta.MaxDate = datFecha2.Date
        ' The picker opens on the last day with sales; with no sales, min, max and value are all
        ' today.
        dtpFecVta.Value = datFecha2.Date
        lblFec.Text = "Ventas registradas Del " & modFec1 & " al " & modFec2
    End Sub

    Private Sub Exhibe_reporte()
        Leer_RepPer()
        If bolExisteRepPer Then
            ' strRep is taken only once the key is confirmed, so printing and the activity log use
            ' the key that produced the grid.
            strRep = txtRep.Text.Trim
            Exhibe_Grid(strRep)
            ErrorProv.SetError(txtRep, "")
            CalcularToolStripButton1.Enabled = True
        Else
            Beep()
            ErrorProv.SetError(txtRep, "No existe el reporte")
            CalcularToolStripButton1.Enabled = False
        End If
        ' Print is turned off on every reload because the a01 to a03 values of a freshly loaded
        ' view are not yet calculated.
        ImprimirToolStripButton.Enabled = False
    End Sub

    Private Sub Leer_RepPer()
        ' Both are reset first, so a failed query leaves the report marked as missing.
        bolExisteRepPer = False
        strNomRep = ""
        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            Dim cmdRep As New SqlCommand("SELECT AnvRpe_Des FROM AnvRpe WHERE AnvRpe_Cve = @Cve", cnnBDAnv)
            cmdRep.Parameters.AddWithValue("@Cve", txtRep.Text)
            ' ExecuteScalar returns Nothing when no row matches the key; a matching row with a
            ' null description returns DBNull, which is not Nothing and still counts as existing.
            Dim objDes As Object = cmdRep.ExecuteScalar()
            If objDes IsNot Nothing Then
                strNomRep = objDes.ToString.Trim
                bolExisteRepPer = True
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cnnBDAnv.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Recorre el formato por aPos: tipo 0 es un plu o nivel (1 Sup, 2 Cat, 3 Sub, 5 Plu), 1 el
    ''' total acumulado de su grupo, 2 y 3 títulos y espacios en 0, 4 la suma de las referencias
    ''' del grupo en vwRef.
    ''' </summary>
    Private Sub Calcular_Ventas()
        ' The group accumulators are cleared on every pass, so calculating twice does not double
        ' the totals.
        Array.Clear(GpoD, 0, 1000)
        Array.Clear(GpoM, 0, 1000)
        Array.Clear(GpoA, 0, 1000)
        Try
            cnnBDAnvSum.ConnectionString = modstrcnnBDANV
            cnnBDAnvSum.Open()
            For Each drv As DataRowView In davCdx
                ' Example: a type 0 row with aGpo 12 adds its three values into GpoD(12), GpoM(12)
                ' and GpoA(12); a later type 1 row with aGpo 12 shows those running sums. A group
                ' outside 0 to 999 throws, which the Catch below reports, ending the pass.
                Dim intGpo As Integer = CInt(Val(drv("aGpo").ToString))
                Dim strPlu As String = drv("aPlu").ToString.Trim
                ' Any type other than 0, 1 and 4 keeps these zeros.
                Dim decDMA() As Decimal = {0, 0, 0}
                Select Case CInt(Val(drv("aTip").ToString))
                    Case 0
                        decDMA = Calcular_Plu(strPlu)
                    Case 1
                        ' The group's sums are copied without being added to, so a total counts
                        ' only the type 0 and 4 rows above it in aPos order.
                        decDMA = New Decimal() {GpoD(intGpo), GpoM(intGpo), GpoA(intGpo)}
                    Case 4
                        ' Queries through the open cnnBDAnvSum and swaps davCdx3 for this line's
                        ' references.
                        Cargar_Ref(strPlu)
                        For Each drvRef As DataRowView In davCdx3
                            Dim decRef() As Decimal = Calcular_Plu(drvRef("aPlu").ToString.Trim)
                            For intI As Integer = 0 To 2
                                decDMA(intI) += decRef(intI)
                            Next
                        Next
                End Select
                Select Case CInt(Val(drv("aTip").ToString))
                    Case 0, 4
                        ' Only detail lines feed the group, so a total line never counts itself or
                        ' another total.
                        GpoD(intGpo) += decDMA(0)
                        GpoM(intGpo) += decDMA(1)
                        GpoA(intGpo) += decDMA(2)
                End Select
                ' Values are written into the view rows the grid shows; if an exception stops the
                ' pass, earlier rows keep their new values and Print stays disabled.
                drv("a01") = decDMA(0)
                drv("a02") = decDMA(1)
                drv("a03") = decDMA(2)
            Next
            ImprimirToolStripButton.Enabled = True
            CalcularToolStripButton1.Enabled = False
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cnnBDAnvSum.Close()
        End Try
    End Sub

    ''' <summary>Día, mes y año hasta la fecha de venta de un plu o nivel.</summary>
    Private Function Calcular_Plu(ByVal strPlu As String) As Decimal()
        ' For a day D of month M and year Y, the three sums cover D to D, the first of M to D, and
        ' the first of January of Y to D, all sent as yyyyMMdd text.
        Dim datFec As Date = dtpFecVta.Value.Date
        Dim strFec As String = Format(datFec, "yyyyMMdd")
        Return New Decimal() {Calcular_Sum(strPlu, strFec, strFec), _
                              Calcular_Sum(strPlu, Format(New Date(datFec.Year, datFec.Month, 1), "yyyyMMdd"), strFec), _
                              Calcular_Sum(strPlu, Format(New Date(datFec.Year, 1, 1), "yyyyMMdd"), strFec)}
    End Function

    Private Function Calcular_Sum(ByVal strPlu As String, ByVal strFecIni As String, ByVal strFecFin As String) As Decimal
        Dim strCol As String
        ' The key length picks the level column: length 1 uses _Sup, 2 _Cat, 3 _Sub, 5 _Plu; any
        ' other length, empty included, returns 0 without querying.
        Select Case Len(strPlu)
            Case 1 : strCol = "AnvVtaPlu_Sup"
            Case 2 : strCol = "AnvVtaPlu_Cat"
            Case 3 : strCol = "AnvVtaPlu_Sub"
            Case 5 : strCol = "AnvVtaPlu_Plu"
            Case Else : Return 0
        End Select
        'Las unidades cuentan sólo renglones con importe, como en el reporte anual
        Dim strSum As String
        ' Index 0 of cmbOpc sums units; any other index sums the amount.
        If cmbOpc.SelectedIndex = 0 Then
            strSum = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE " & strCol & " = @Plu AND AnvVtaPlu_VtaImporte > 0"
        Else
            strSum = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE " & strCol & " = @Plu"
        End If
        ' Dates are compared as yyyyMMdd text, and both bounds are inclusive.
        Dim cmdSum As New SqlCommand(strSum & " AND AnvVtaPlu_Fecha >= @FecIni AND AnvVtaPlu_Fecha <= @FecFin", cnnBDAnvSum)
        cmdSum.Parameters.AddWithValue("@Plu", strPlu)
        cmdSum.Parameters.AddWithValue("@FecIni", strFecIni)
        cmdSum.Parameters.AddWithValue("@FecFin", strFecFin)
        Dim objTotal As Object = cmdSum.ExecuteScalar()
        ' SUM over no matching rows is NULL, which becomes 0 here.
        If IsDBNull(objTotal) Then Return 0
        Return CDec(objTotal)
    End Function

    Private Sub Cargar_Ref(ByVal strCve As String)
        Dim dasRef As New DataSet
        Dim dapRef As New SqlDataAdapter("SELECT * FROM vwRef WHERE aCve = @Cve ORDER BY aPlu", cnnBDAnvSum)
        dapRef.SelectCommand.Parameters.AddWithValue("@Cve", strCve)
        dapRef.Fill(dasRef, "tabCdx3")
        ' The references are also bound to grdcdx3, so after a pass it shows those of the last
        ' type 4 line processed.
        grdcdx3.DataSource = dasRef.Tables("tabCdx3")
        davCdx3 = dasRef.Tables("tabCdx3").DefaultView
    End Sub

    Private Sub txtRep_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRep.KeyDown
        'Completa con ceros a la izquierda, p. ej. 7 queda 007
        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down) AndAlso Len(txtRep.Text) <> txtRep.MaxLength Then
            ' Setting the padded text raises TextChanged, which loads the report once the length
            ' reaches MaxLength.
            txtRep.Text = StrDup(3 - Len(txtRep.Text.Trim), "0") & txtRep.Text.Trim
        End If
    End Sub

    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        ' Enter, Tab and Escape are swallowed so they insert nothing; other characters that are
        ' neither digits nor control characters are dropped, while Backspace keeps working.
        If e.KeyChar = ChrW(Keys.Enter) Or e.KeyChar = vbTab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtRep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged
        ' The report loads as soon as the box is full, whether the key was typed, padded on Enter
        ' or Down, or set from the lookup dialog.
        If Len(txtRep.Text) = txtRep.MaxLength Then Exhibe_reporte()
    End Sub

    Private Sub ConsultarReportesPersonalizadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarReportesPersonalizadosToolStripMenuItem.Click
        Dim frmCon As New frmAnv_ConsultarRepPer
        frmCon.ShowDialog()
        frmCon.Dispose()
        ' An empty modRepPer means the lookup closed without a choice; otherwise the key goes into
        ' txtRep, whose TextChanged loads the report when the key is full length.
        If modRepPer = "" Then
            txtRep.Focus()
        Else
            txtRep.Text = modRepPer
        End If
    End Sub

    ''' <summary>
    ''' Reloading through Exhibe_reporte replaces the grid rows and disables Print, so Calcular must
    ''' be run again for the new option or date.
    ''' </summary>
    Private Sub cmbOpc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOpc.SelectedIndexChanged, dtpFecVta.ValueChanged
        'Otra opción o fecha descarta lo calculado
        If Not bLoad AndAlso Len(txtRep.Text) = txtRep.MaxLength Then Exhibe_reporte()
    End Sub

    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ' The cursor is restored right after, because Calcular_Ventas handles its own errors and
        ' always returns.
        Calcular_Ventas()
        Cursor.Current = Cursors.Default
        txtRep.Focus()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' modFechas is built as the heading: key, report name, units or net amount, then the
            ' weekday name and the date.
            modRep = 95
            mTipRep = 3
            modFechas = txtRep.Text & " " & strNomRep & "    -    "
            If cmbOpc.SelectedIndex = 0 Then
                modFechas &= "VENTAS EN UNIDADES "
            Else
                modFechas &= "VENTAS NETAS EN IMPORTE "
            End If
            modFechas &= WeekdayName(Weekday(dtpFecVta.Value.Date)) & " " & dtpFecVta.Value.ToShortDateString
            ' Print is enabled only after a full Calcular_Ventas pass, so this view holds the a01
            ' to a03 values of the last calculation.
            modDataView = davCdx

            Dim frmImp As New frmAnv_ImpReportes
            frmImp.ShowDialog()
            frmImp.Dispose()

            ' The activity is logged only if the report dialog opened and closed without an
            ' exception.
            strTipo = "R"
            strActividad = "Reporte personalizado: " & strRep & " " & strNomRep & "      Ventas diario " & dtpFecVta.Value.ToShortDateString
            Registra_seguridad()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        End Try
        Cursor.Current = Cursors.Default
        txtRep.Focus()
    End Sub

End Class
