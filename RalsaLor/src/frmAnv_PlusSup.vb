' Shows sales by supercategory code from the vwAnvVtaPluSup view in a grid, filtered by a code
' prefix and a date range, with summed totals in labels, and prints the filtered view as a report.
' On load, the date pickers are bounded by the earliest and latest dates in AnvVtaTot, and the
' whole view is read into memory once. After that, each change of the code box or of either date
' only rebuilds one RowFilter string and recomputes the totals with that same string. Descriptions
' for the typed code come either from the vwCatPlu catalog or from a fixed-width CSV file, chosen
' by character 14 of modVecRep. When mMet is 1, the form sets its own dates, prints the report and
' closes without user input.
Imports System.Data.SqlClient
Imports System.IO
Public Class frmAnv_PlusSup
    Inherits System.Windows.Forms.Form

    Private cnnBDANV As New SqlConnection
    Private cnnBDAnvfac As New SqlConnection
    Private frmConsulta As New frmAnv_ConsultarSup
    Private dapVenta As New SqlDataAdapter
    Private dasVenta As New DataSet
    Private cmdVenta As New SqlCommand
    Private strVenta As String
    Private davVenta As New DataView
    Private datVenta As New DataTable

    Private dapCatPlu As New SqlDataAdapter
    Private dasCatPlu As New DataSet
    Private cmdCatPlu As New SqlCommand
    Private strCatPlu As String
    Private davCatPlu As New DataView
    Private datCatPlu As New DataTable

    Private cnnBDAnvFec As New SqlConnection
    Private cmdAnv As SqlCommand
    Private strAnv As String
    Private datFecha1 As Date
    Private datFecha2 As Date

    Private strFiltro As String
    Private intI As Integer
    Private intJ As Integer

    Private intRenglon As Integer = -1
    Private intCol As Integer = -1
    Private intColAnt As Integer = -1
    Private strColSort As String

    ''' <summary>
    ''' Slots 1 to 8 hold the column sums filled by Calcula_totales; slot 0 is never written or
    ''' read.
    ''' </summary>
    Private decTot(8) As Decimal
    Private intMax As Integer = 8
    Private intLinea As Integer

    Private strFilFecha As String
    Private strFilLoc As String
    Private strFilTipo As String
    Private strFilPlu As String

    Private strImpIni As String
    Private strImpFin As String
    Private strFacIni As String
    Private strFacFin As String
    Private strLoc As String

    Private strLineaAsc As String
    Private strPlux As String
    Private strNomPlu As String
    Private strNumPlu As String

    Private strFecha1 As String
    Private strFecha2 As String
    Private strPluToCsv As String = "PLUtoCSV.csv"
    ''' <summary>
    ''' The drive letter of the current directory plus a fixed folder; a current directory of C:\App
    ''' gives C:\TrfAnv.
    ''' </summary>
    Private strPathTrf As String = Mid(CurDir, 1, 2) & "\TrfAnv"
    Private datFec As Date
    Private strMsgLog As String
    Private strNcoPlu As String

    Private Sub frmAnv_PlusSup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PicLogo.Image = Image.FromFile(modPathImag & "\sierra1x.png")
        Catch ex As Exception
        End Try

        'Inicializa valores requeridos
        modStrFiltro = ""
        modStrSort = ""
        modStrFactura = ""

        ' Runs before the data is loaded, so the TextChanged and ValueChanged events it raises
        ' reach Ejecuta_Proceso while datVenta is still empty; that method skips the filter in
        ' that case.
        Inicializar_campos()
        Select Case mMet
            Case 0
            Case Is = 1
                datFec = Today.AddDays(-1)
                Try
                    ' With mMet 1 the start date is the first day of the month of yesterday, which
                    ' matches the MinDate Limite_Fechas set for this mode.
                    dtpFechaIni.Value = DateSerial(Year(Today.AddDays(-1)), Month(Today.AddDays(-1)), 1)
                Catch ex As Exception
                    strMsgLog = "frmAnv_PlusSup - FechaIni - Anv"
                    Grabar_ErrLog()
                End Try
                Try
                    dtpFechaFin.Value = datFecha2
                Catch ex As Exception
                    strMsgLog = "frmAnv_PlusSup - FechaFin - Anv"
                    Grabar_ErrLog()
                End Try
        End Select

        Exhibe_grid()

        'Prepara para conciliar
        If mPre = 1 Then
            ' Zeroing these columns in every row of the view before Procesa_grid makes their sums,
            ' and the labels built from them, come out as zero.
            For intI = 0 To davVenta.Count - 1
                davVenta(intI)("asVen") = 0
                davVenta(intI)("asIva") = 0
                davVenta(intI)("asTot") = 0
                davVenta(intI)("asPpl") = 0
                davVenta(intI)("asCai") = 0
            Next intI
        End If
        Procesa_grid()
        ' The catalog is loaded only after the first Procesa_grid, so a description lookup raised
        ' before this point finds no catalog rows.
        If Mid(modVecRep, 14, 1) = "1" Then
            Cargar_CatPlus()
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Select Case mMet
            Case 0
            Case Is = 1
                mPre = 0
                ' Printing happens before the resize and logo code below, and the form is closed
                ' right after.
                Imprimir_Reporte()
                Me.Close()
        End Select

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        'Modifica tamaños de formas y grids en tiempo de ejecucion.
        Dim resize As New claseResizeForm
        ' Solo para establecer posición toma final real de la forma
        resize.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdVenta
        resize.ResizeGrid()

        CenterToScreen()
        'LOGO SIERRA
        With Me
            Dim logoSierra As New claseLogoSierra
            logoSierra.clase_ExhibeLogo()
            Try
                PicLogo.Image = logoSierra.clase_picLogo1c
            Catch ex As Exception
            End Try
            Try
                Me.Icon = logoSierra.clase_icon
            Catch ex As Exception
            End Try
        End With
        txtPlu.Focus()

    End Sub
    Private Sub grdventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdVenta.Click, grdVenta.DoubleClick
        ' Highlights the whole clicked row, since the grid is read-only.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdVenta) <> -1 Then
            grdVenta.Select(grdVenta.CurrentRowIndex)
        End If
    End Sub
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        Procesa_grid()
    End Sub
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        Procesa_grid()
    End Sub
    Private Sub txtPlu_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPlu.TextChanged
        ' Pads the code with spaces to five characters so it compares equal to the five-character
        ' codes in the catalog or the CSV; "12" becomes "12" plus three spaces.
        strNumPlu = txtPlu.Text.Trim & StrDup(5 - Len(txtPlu.Text), " ")
        Asignar_nombreCompleto()
        Procesa_grid()
        ' Set after Procesa_grid because Inicializa_Totales, which it calls, clears
        ' lblDescripcion.
        lblDescripcion.Text = strNomPlu
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        frmConsulta.ShowDialog()
        ' An empty modClave after the search dialog closes is treated as no selection.
        If modClave = "" Then
            txtPlu.Focus()
            Return
        End If
        ' Assigning the text raises txtPlu_TextChanged, which refilters the grid; the description
        ' label is then overwritten with the name picked in the dialog.
        txtPlu.Text = modClave
        lblDescripcion.Text = modNol
    End Sub
    Private Sub Procesa_grid()
        Ejecuta_Proceso()
        grdVenta.DataSource = davVenta
    End Sub
    Private Sub Ejecuta_Proceso()
        ' Prefix match on the supercategory code, because of the trailing asterisk; the filter is
        ' used only when the box is not empty.
        strFilPlu = "(asSup LIKE " & PreparaStr(EscapaLike(txtPlu.Text) & "*") & ")"
        strFecha1 = Format(dtpFechaIni.Value.Date, "yyyyMMdd")
        strFecha2 = Format(dtpFechaFin.Value.Date, "yyyyMMdd")

        ' The dates are embedded as quoted short-date strings, so the comparison inside the
        ' DataView expression depends on the current culture's date format.
        strFilFecha = "(asFec >= " _
        & PreparaStr(dtpFechaIni.Value.ToShortDateString) _
        & " AND " & "asFec <= " _
        & PreparaStr(dtpFechaFin.Value.ToShortDateString) _
        & ")"

        If txtPlu.Text = "" Then
            strFiltro = strFilFecha
        Else
            strFiltro = strFilPlu & " AND " & strFilFecha
        End If

        ' With no rows loaded, the previous RowFilter and modStrFiltro stay as they were.
        If datVenta.Rows.Count <> 0 Then
            davVenta.RowFilter = strFiltro
            modStrFiltro = strFiltro
        End If

        Inicializa_Totales()
        Calcula_totales()
        Exhibe_Totales()

        ' The first ten characters of each picker's text are kept in module variables for the
        ' report.
        modFec1 = Mid(dtpFechaIni.Text, 1, 10)
        modFec2 = Mid(dtpFechaFin.Text, 1, 10)
    End Sub
    Private Sub Calcula_totales()
        Inicializa_tot()

        ' The number of rows visible through the filtered view, shown in lblDias.
        intJ = Val(davVenta.Count.ToString)

        If datVenta.Rows.Count <> 0 Then
            ' Compute uses the same filter string as the view, so the sums match the visible rows.
            ' When no row matches, SUM returns DBNull and the cast to Decimal throws; the catch
            ' leaves that sum and all later ones at zero.
            Try
                decTot(1) = datVenta.Compute("SUM(asVen)", strFiltro)
                decTot(2) = datVenta.Compute("SUM(asIva)", strFiltro)
                decTot(3) = datVenta.Compute("SUM(asTot)", strFiltro)
                decTot(4) = datVenta.Compute("SUM(asUni)", strFiltro)
                decTot(5) = datVenta.Compute("SUM(asPpl)", strFiltro)
                decTot(6) = datVenta.Compute("SUM(asCai)", strFiltro)
                decTot(7) = datVenta.Compute("SUM(asCau)", strFiltro)
                decTot(8) = datVenta.Compute("SUM(asCar)", strFiltro)
            Catch exc As Exception
            End Try
        End If
    End Sub
    Private Sub Exhibe_Totales()
        lblDias.Text = Format(intJ, "###0").ToString
        lblVtaNeta.Text = Format(decTot(1), "#,##0.00").ToString
        lblIva.Text = Format(decTot(2), "#,##0.00").ToString
        lblVtaBruta.Text = format(decTot(3), "#,##0.00").ToString
        lblPlus.Text = format(decTot(4), "##0").ToString
        ' Average price is the gross total divided by units: 1500.00 over 60 units shows 25.00.
        ' With zero units, the label keeps the empty text set by Inicializa_Totales.
        If 0 <> decTot(4) Then
            lblPplu.Text = Format(decTot(3) / decTot(4), "#,##0.00").ToString
        End If
        lblCancImp.Text = Format(decTot(6), "#,##0.00").ToString
        lblCancPlus.Text = Format(decTot(7), "##0").ToString
        lblCancRegs.Text = Format(decTot(8), "##0").ToString
    End Sub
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
    Private Sub Exhibe_grid()
        Try
            'Recibe los datos
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' Loads the entire view with no WHERE clause; all later filtering is done in memory on
            ' this table.
            strVenta = "SELECT * FROM vwAnvVtaPluSup ORDER BY asFec"
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            'Rellena los datos de ventas
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")

            If Not dasVenta Is Nothing Then
                davVenta = New DataView
                ' The grid binds to the table's DefaultView, so RowFilter changes made later in
                ' Ejecuta_Proceso act on this same view.
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                grdVenta.DataSource = davVenta
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
    Private Sub Inicializar_campos()
        txtPlu.Text = "" : lblDescripcion.Text = ""
        Limite_Fechas()
    End Sub
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            ' A failing query, including a NULL result that cannot be cast to Date, falls back to
            ' today for that bound.
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar()
            Catch exc As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar()
            Catch exc As Exception
                datFecha2 = Today
            End Try

            'Fija limites para los controles DateTimePicker
            Select Case mMet
                Case 0
                    ' In interactive mode, the start picker may go one day before the earliest
                    ' stored date.
                    dtpFechaIni.MinDate = datFecha1.AddDays(-1)
                    dtpFechaIni.MaxDate = datFecha2
                Case Is = 1
                    dtpFechaIni.MinDate = DateSerial(Year(Today.AddDays(-1)), Month(Today.AddDays(-1)), 1)
                    dtpFechaIni.MaxDate = datFecha2
            End Select
            dtpFechaFin.MinDate = datFecha1
            dtpFechaFin.MaxDate = datFecha2
            ' Setting the pickers' text raises their ValueChanged events, which call Procesa_grid.
            dtpFechaIni.Text = datFecha1.ToShortDateString
            dtpFechaFin.Text = datFecha2.ToShortDateString
        Catch exc As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub
    Private Sub Inicializa_tot()
        For intI = 1 To intMax
            decTot(intI) = 0
        Next intI
    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        ' A blank value becomes the bare keyword NULL; otherwise single quotes are doubled and the
        ' trimmed value is quoted, so O'Neil becomes 'O''Neil'.
        If strValor.Trim = "" Then
            Return ("NULL")
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" + strValor.Trim + "'"
    End Function
    Private Sub Asignar_nombreCompleto()
        strNomPlu = ""
        ' Character 14 of modVecRep set to "1" selects the database catalog; any other value reads
        ' the CSV file under strPathTrf.
        If Mid(modVecRep, 14, 1) = "1" Then
            With Me
                modNol = ""
                modNoc = ""
                ' Linear scan of the catalog that stops at the first row whose code equals the
                ' padded code; a DBNull name fails on Trim and is stored as empty.
                For intI = 0 To davCatPlu.Count - 1
                    If strNumPlu = davCatPlu.Item(intI)("aPlu") Then
                        Try
                            modNol = davCatPlu.Item(intI)("aNol").Trim
                        Catch ex As Exception
                            modNol = ""
                        End Try
                        Try
                            modNoc = davCatPlu.Item(intI)("aNoc").Trim
                        Catch ex As Exception
                            modNoc = ""
                        End Try
                        lblDescripcion.Text = modNol
                        strNomPlu = modNol
                        Exit For
                    End If
                Next intI
            End With
        Else
            Try
                ' Fixed-width lines: characters 1 to 5 hold the code, 7 to 18 go to strNcoPlu, and
                ' 20 to 43 hold the name. The first matching line with a non-blank name wins, and
                ' matching lines with a blank name are skipped.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                Do While Not EOF(5)
                    strLineaAsc = LineInput(5)
                    strPlux = Mid(strLineaAsc, 1, 5)
                    If strPlux = strNumPlu Then
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then
                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            FileClose(5)
                            Return
                        End If
                    End If
                    intLinea += 1
                Loop
                Return
            Catch exc As Exception
                MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Runs on the early Return as well, so file number 5 is released on every path out
                ' of the Try, including a missing file.
                FileClose(5)
            End Try
        End If
        Return
    End Sub
    Private Sub Imprimir_Reporte()
        modFiltros = ""
        modFiltros = modFiltros & "   " & modClaveLoc & " " & modNombreLoc
        Try
            ' The report form takes its data from these module variables rather than from
            ' parameters.
            modRep = 11
            modDataView = davVenta
            Select Case mMet
                Case 0
                Case Is = 1
                    Dim ImpReportes As New frmAnv_ImpReportes
                    ImpReportes.WindowState = FormWindowState.Minimized
                    ImpReportes.Dispose()
            End Select

            Dim frmReportes As New frmAnv_ImpReportes
            frmReportes.ShowDialog()
            frmReportes.Dispose()

            'Registro de seguridad
            strTipo = "R"
            strActividad = "Reporte: Ventas por supercatgoria"
            Registra_seguridad()
        Catch exc As Exception
            strMsgLog = "frmAnv_PlusSup - Imprimir_Reporte - " & exc.Message
            Grabar_ErrLog()
            ' In the unattended mode, errors are only written to the log, with no message box.
            If mMet <> 1 Then
                System.Windows.Forms.MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try
    End Sub
    Private Sub Grabar_ErrLog()
        ' Opened in append mode on the current drive. Each line starts with the time in
        ' dd-MMM-yyyy HH:mm:ss format, with the month abbreviation upper-cased.
        Dim writer As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\SierraDocs\Bitacoras\Bitacora_Anv.log", True)
        writer.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog, False)
        writer.Close()
    End Sub
    Private Sub Cargar_CatPlus()
        Try
            'Recibe los datos
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            ' The whole catalog is loaded and later searched row by row in Asignar_nombreCompleto.
            strCatPlu = "SELECT * FROM vwCatPlu"
            dapCatPlu.SelectCommand = New SqlCommand(strCatPlu, cnnBDANV)
            dasCatPlu = New DataSet
            'Rellena los datos de plus
            dapCatPlu.Fill(dasCatPlu, "tblCatPlu")
            datCatPlu = dasCatPlu.Tables("tblCatPlu")

            If Not dasCatPlu Is Nothing Then
                davCatPlu = New DataView
                davCatPlu = dasCatPlu.Tables("tblCatPlu").DefaultView
            End If
        Catch exc As Exception
            System.Windows.Forms.MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCatPlu.Dispose()
            dasCatPlu.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Resets the code box and the date range to the stored limits, then refilters. The data
        ' already in memory is not reloaded from the database.
        Inicializar_campos()
        Procesa_grid()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    Private Sub ImprimirToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton1.Click
        ' Same report steps as Imprimir_Reporte, except that errors are always shown in a message
        ' box and never logged.
        modFiltros = ""
        modFiltros = modFiltros & "   " & modClaveLoc & " " & modNombreLoc
        Try
            modRep = 11
            modDataView = davVenta
            Select Case mMet
                Case 0
                Case Is = 1
                    Dim ImpReportes As New frmAnv_ImpReportes
                    ImpReportes.WindowState = FormWindowState.Minimized
                    ImpReportes.Dispose()
            End Select

            Dim frmReportes As New frmAnv_ImpReportes
            frmReportes.ShowDialog()
            frmReportes.Dispose()

            'Registro de seguridad
            strTipo = "R"
            strActividad = "Reporte: Ventas por supercatgoria"
            Registra_seguridad()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
