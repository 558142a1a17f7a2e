''' <summary>
''' Totals cancellation records per cancellation reason over a date range and sends the result to a
''' report. The total can be limited to one employee or manager number. Loading reads the date
''' bounds of AnvVod into both pickers, then Iniciar_grid fills the grid from AnvMoc with zeroed
''' aNum, aPlu, aImp and aPor columns. Calcular_Campos walks davCdx, building one query at a time in
''' strSum and calling Sumar, which returns its result through decTem on the connection
''' Calcular_Campos keeps open. Changing dates or radio buttons reloads the zeroed grid, and editing
''' the number re-enables Calcular, which printing checks to decide whether to recompute first.
''' </summary>
Public Class frmAnv_ConsultaMotCan

    Dim cnnBDAnv As New SqlClient.SqlConnection
    Dim cnnBDAnvFec As New SqlClient.SqlConnection
    ''' <summary>
    ''' Opened by Calcular_Campos and left open for every Sumar call; Sumar never opens it itself.
    ''' </summary>
    Dim cnnBDSum As New SqlClient.SqlConnection
    Dim cnnBDAnvMro As New SqlClient.SqlConnection
    Dim dapCdx As New SqlClient.SqlDataAdapter
    Dim dasCdx As New DataSet
    Dim cmdCdx As New SqlClient.SqlCommand
    Dim strCdx As String
    ''' <summary>
    ''' Default view of the grid's table; Calcular_Campos writes results through it, and printing
    ''' hands it to the report together with its RowFilter.
    ''' </summary>
    Dim davCdx As New DataView
    Dim cmdAnv As SqlClient.SqlCommand
    Dim strAnv As String
    Dim cmdDatos As New SqlClient.SqlCommand
    Dim darDatos As SqlClient.SqlDataReader
    Dim cmdSum As SqlClient.SqlCommand
    Dim strSum As String
    ''' <summary>
    ''' True while Load sets the date pickers, so their change handlers do not reload the grid; Load
    ''' then calls Iniciar_grid once itself.
    ''' </summary>
    Dim bLoad As Boolean = False
    Dim datFecha1 As Date
    Dim datFecha2 As Date
    Dim claRegSeg As New claseRegistraSeguridad
    Dim intMensaje As Integer
    Dim intI As Integer
    Dim intJ As Integer
    ''' <summary>
    ''' Result of the last Sumar call, zero when the query returned NULL or failed; Calcular_Campos
    ''' also reuses it for the percentage.
    ''' </summary>
    Dim decTem As Decimal
    ''' <summary>
    ''' Running totals of the three columns across all rows, shown in the labels.
    ''' </summary>
    Dim decNum As Decimal
    Dim decPlu As Decimal
    Dim decImp As Decimal

    Dim strFilFec As String
    Dim strFec1 As String
    Dim strFec2 As String
    Dim strCve As String
    Dim strMro As String
    Dim strNumMro As String
    ''' <summary>
    ''' Name found by the last Leer_Mro call, cleared while the number is incomplete; printed in the
    ''' report header.
    ''' </summary>
    Dim strNomMro As String
    Private Sub frmAnv_ConsultaMeseros_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modClave = ""
        bLoad = True
        ' bLoad is raised around these two calls because setting the picker values fires
        ' ValueChanged, which would otherwise rebuild the grid extra times.
        Limite_Fechas()
        Iniciar_grid()
        bLoad = False
        Tool_tips()
        lblNUm.Text = ""
        lblPlu.Text = ""
        lblImp.Text = ""
        txtMro.Text = ""
        radGte.Checked = True
        chkZro.Checked = False
        'Hace llamadas para limitar tamaño y cargar logo
        Dim lr As New claseResizeForm
        lr.ResizeForm(Me, mWidht, mHeight)
        mGrd = grdCdx
        lr.ResizeGrid()
        Me.CenterToScreen()
        Dim QuienSoy As New claseLogoSierra
        QuienSoy.clase_ExhibeLogo()
        ' A missing or failing logo is ignored so the form still opens.
        Try
            PicLogo.Image = QuienSoy.clase_picLogo1c
        Catch ex As Exception
            'nada
        End Try
        Try : Me.Icon = QuienSoy.clase_icon : Catch ex As Exception : End Try
        modStrSort = ""
        txtMro.Focus()
    End Sub

    'Procura que no se puedan escoger renglones vacíos
    Private Sub grdCdx_Click(ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles grdCdx.DoubleClick, grdCdx.Click

        ' Selects the whole current row whenever a row is clicked.
        ' Mono: con la rejilla vacía CurrentRowIndex es 0, no -1
        If Renglon_Actual(grdCdx) <> -1 Then grdCdx.Select(grdCdx.CurrentRowIndex)

    End Sub

    Private Sub Tool_tips()
        Me.ToolTip1.SetToolTip(grdCdx, "Doble click en registro para insertar" & Chr(13) & "Click en columna para ordenar")
    End Sub
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                MessageBox.Show("Campo sin información", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("No se permite doble click", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub
    Private Sub Exhibe_grid()
        Try
            ' Runs whatever query Iniciar_grid left in strCdx; the grid binds to the filled table
            ' and davCdx to its default view, so edits made through davCdx show in the grid.
            ' Errors appear in a message box.
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()
            'carga la info del DataGrid
            dapCdx = New SqlClient.SqlDataAdapter(strCdx, cnnBDAnv)
            dasCdx = New DataSet
            dapCdx.Fill(dasCdx, "tblGrid")


            If Not dasCdx Is Nothing Then
                grdCdx.DataSource = dasCdx.Tables("tblGrid")
                davCdx = CType(dasCdx.Tables("tblGrid").DefaultView, DataView)
            End If

        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCdx.Dispose()
            dasCdx.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub
    Private Sub Limite_Fechas()
        'Lee los límites de las fechas de análisis desde bd
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()
            ' MIN or MAX over an empty table yields NULL, which CDate rejects, so each bound falls
            ' back to Today on its own.
            strAnv = "SELECT MIN(AnvVod_Fec) FROM AnvVod"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = CDate(cmdAnv.ExecuteScalar)
            Catch eIni As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvVod_Fec) FROM AnvVod"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = CDate(cmdAnv.ExecuteScalar)
            Catch eFin As Exception
                datFecha2 = Today
            End Try

            ' Any exception from here on goes to the empty handler below, so the pickers keep
            ' whatever settings were already applied.
            dtpFecha1.MinDate = datFecha1
            dtpFecha1.MaxDate = datFecha2
            dtpFecha2.MinDate = datFecha1
            dtpFecha2.MaxDate = datFecha2
            dtpFecha1.Value = datFecha1
            dtpFecha2.Value = datFecha2
            dtpFecha1.Text = datFecha1.ToShortDateString
            dtpFecha2.Text = datFecha2.ToShortDateString

        Catch eFec As Exception


        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try
    End Sub
    Private Sub dtpFecha1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecha1.ValueChanged
        ' Any date change discards computed values by reloading zeros; the totals need Calcular
        ' again.
        If Not bLoad Then
            Iniciar_grid()
        End If
    End Sub
    Private Sub dtpFecha2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFecha2.ValueChanged
        If Not bLoad Then
            Iniciar_grid()
        End If
    End Sub
    Private Sub Calcular_Campos()

        Dim bValida As Boolean = True
        'Calcula el número de movimientos de cancelaciones x motivo

        cnnBDSum.ConnectionString = modstrcnnBDANV
        cnnBDSum.Open()

        ' Dates become eight-digit yyyyMMdd strings compared as quoted literals; the upper bound
        ' is the second picker's date at midnight.
        strFec1 = Format(dtpFecha1.Value.Date, "yyyyMMdd")
        strFec2 = Format(dtpFecha2.Value.Date, "yyyyMMdd")
        strFilFec = "(AnvVod_Fec >= " & PreparaStr(strFec1) & " AND AnvVod_Fec <= " & PreparaStr(strFec2) & ")"
        decNum = 0
        decPlu = 0
        decImp = 0

        ' Iterates davCdx, so only rows passing its current RowFilter are updated; each row costs
        ' three scalar queries on cnnBDSum.
        For Me.intI = 0 To davCdx.Count - 1
            Try
                ' A missing key becomes empty, which PreparaStr turns into NULL in the query.
                strCve = davCdx.Item(intI).Item("aCve").ToString.Trim
            Catch [exiT] As Exception
                strCve = ""
            End Try

            ' The person filter applies only when txtMro has text: radGte unchecked filters on
            ' AnvVod_Mea, checked on AnvVod_Ger, using the same text either way.
            If Len(txtMro.Text) = 0 Then
                strSum = "SELECT COUNT(AnvVod_Plu) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND " & strFilFec
            Else
                Select Case radGte.Checked
                    Case False

                        strSum = "SELECT COUNT(AnvVod_Plu) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND AnvVod_Mea = " & PreparaStr(txtMro.Text) & " AND " & strFilFec
                    Case True

                        strSum = "SELECT COUNT(AnvVod_Plu) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND AnvVod_Ger = " & PreparaStr(txtMro.Text) & " AND " & strFilFec
                End Select
            End If

            Sumar()
            ' Writing through the DataRowView changes the bound table, so the grid shows the value
            ' at once.
            davCdx.Item(intI).Item("aNum") = decTem
            decNum += decTem

            ' Same filter choice as the count, now summing AnvVod_Can into aPlu.
            If Len(txtMro.Text) = 0 Then
                strSum = "SELECT SUM(AnvVod_Can) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND " & strFilFec
            Else
                Select Case radGte.Checked
                    Case False

                        strSum = "SELECT SUM(AnvVod_Can) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND AnvVod_Mea = " & PreparaStr(txtMro.Text) & " AND " & strFilFec
                    Case True

                        strSum = "SELECT SUM(AnvVod_Can) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND AnvVod_Ger = " & PreparaStr(txtMro.Text) & " AND " & strFilFec
                End Select
            End If

            Sumar()
            davCdx.Item(intI).Item("aPlu") = decTem
            decPlu += decTem

            ' Same again for AnvVod_Imp into aImp, the column the percentage is based on.
            If Len(txtMro.Text) = 0 Then
                strSum = "SELECT SUM(AnvVod_Imp) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND " & strFilFec
            Else
                Select Case radGte.Checked
                    Case False

                        strSum = "SELECT SUM(AnvVod_Imp) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND AnvVod_Mea = " & PreparaStr(txtMro.Text) & " AND " & strFilFec
                    Case True

                        strSum = "SELECT SUM(AnvVod_Imp) FROM AnvVod WHERE AnvVod_Moc = " & PreparaStr(strCve) & " AND AnvVod_Ger = " & PreparaStr(txtMro.Text) & " AND " & strFilFec
                End Select
            End If
            Sumar()
            davCdx.Item(intI).Item("aImp") = decTem
            decImp += decTem
        Next intI

        cnnBDSum.Close()
        cnnBDSum.Dispose()


        ' Percentages are set only when the amount total is positive, avoiding division by zero;
        ' otherwise aPor keeps the 0.0 from Iniciar_grid. Example: aImp 250 with decImp 1000 gives
        ' 0.25, stored as 25.
        If decImp > 0 Then
            For Me.intI = 0 To davCdx.Count - 1
                Try
                    decTem = davCdx.Item(intI).Item("aImp")
                Catch eSum As Exception
                    decTem = 0
                End Try
                decTem = decTem / decImp
                davCdx.Item(intI).Item("aPor") = decTem * 100
            Next intI
        End If
        lblNUm.Text = Format(decNum, "#,##0").ToString
        lblPlu.Text = Format(decPlu, "#,##0").ToString
        lblImp.Text = Format(decImp, "#,##0.00").ToString
        ' Stays disabled until something changes, so printing reuses these values instead of
        ' recomputing.
        CalcularToolStripButton1.Enabled = False
    End Sub
    Private Sub Sumar()

        ' Expects strSum to be built and cnnBDSum to be open. A NULL result, as SUM gives over no
        ' rows, or any failure, including a value not convertible to Decimal, leaves decTem at 0,
        ' so a failed query reads as zero.
        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDSum)
        Try
            Dim lData As Object

            Try
                lData = cmdSum.ExecuteScalar
                If IsDBNull(lData) Then
                    decTem = 0
                Else
                    decTem = CType(lData, Decimal)
                End If
            Catch eNul As Exception
                decTem = 0
            End Try

        Catch eRe As Exception
            decTem = 0
        Finally
            cmdSum.Dispose()
        End Try

    End Sub
    Private Function PreparaStr(ByVal strValor As String) As String
        'Agrega apóstrofes y convierte valores a enviar al sql-server
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub radMro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radMro.CheckedChanged
        ' Either radio switch changes which person column is filtered, so the zeroed grid is
        ' reloaded.
        If Not bLoad Then
            Iniciar_grid()
        End If
    End Sub
    Private Sub radGte_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radGte.CheckedChanged
        If Not bLoad Then
            Iniciar_grid()
        End If
    End Sub
    Private Sub Leer_Mro()
        'Lee num de Mro y regresa nombre para exhibirlo


        strNomMro = ""

        Try
            cnnBDAnvMro.ConnectionString = modstrcnnBDANV
            cnnBDAnvMro.Open()
            ' Takes the second column of the first matching vwMros row as the name; the error mark
            ' on txtMro is cleared only when a non-empty name is found, and with no match the name
            ' stays empty.
            strMro = "SELECT * FROM vwMros WHERE aMro = " & PreparaStr(txtMro.Text)
            cmdDatos = New SqlClient.SqlCommand(strMro, cnnBDAnvMro)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                If darDatos.Read Then
                    strNomMro = darDatos.GetString(1).Trim
                    If Len(strNomMro) > 0 Then ErrorProv.SetError(txtMro, "")
                End If

            End If
        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
            cnnBDAnvMro.Close()
            cnnBDAnvMro.Dispose()
        End Try


    End Sub
    Private Sub txtMro_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMro.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtMro.Text) <> 0 Then
                ' Pads the number with leading zeros to four characters, so 7 becomes 0007; the
                ' new text goes through TextChanged, which reloads and looks up the name once the
                ' length equals MaxLength.
                txtMro.Text = StrDup(4 - Len(txtMro.Text), "0") & txtMro.Text
            Else
                txtMro.Focus()
            End If
        End If
    End Sub
    Private Sub txtMro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMro.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Tab) Or e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            ' Enter, Tab and Escape are swallowed here; digits and control keys such as Backspace
            ' pass through; any other character is rejected.
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) = True Or Char.IsControl(e.KeyChar) = True Then
        Else
            e.Handled = True
        End If
    End Sub
    Private Sub txtMro_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMro.TextChanged


        ' Only a complete number reloads the grid and reads the name; shorter text just clears the
        ' name and re-enables Calcular, leaving the grid's old values in place.
        If Len(txtMro.Text) = txtMro.MaxLength Then
            Iniciar_grid()
            Leer_Mro()
        Else
            strNomMro = ""
            CalcularToolStripButton1.Enabled = True
        End If

    End Sub

    Private Sub ConsultarEmpleadosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarEmpleadosToolStripMenuItem.Click
        Dim frm As New frmAnv_ConsultaMeseros
        frm.ShowDialog()
        frm.Dispose()
        ' modClave is read after the dialog closes; a non-empty value goes into txtMro and through
        ' TextChanged like typed text.
        If modClave = "" Then txtMro.Focus() Else txtMro.Text = modClave
    End Sub

    Private Sub Iniciar_grid()

        'Carga campos en el grid por primera ocasión

        strCdx = "SELECT  " & _
     "AnvMoc_Cve AS aCve, " & _
     "AnvMoc_Des AS aDes, " & _
     "0 AS aNum, " & _
     "0 AS aPlu, " & _
     "0.00 AS aImp, " & _
     "0.0 AS aPor " & _
     "FROM  AnvMoc"

        Exhibe_grid()

        lblNUm.Text = ""
        lblPlu.Text = ""
        lblImp.Text = ""
        ' Re-enabling Calcular marks the shown values as stale for printing.
        CalcularToolStripButton1.Enabled = True

    End Sub
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click

        Cursor.Current = Cursors.WaitCursor

        ' Resets the filters and rereads the date bounds; bLoad is not raised here, so picker
        ' changes can also reload the grid before the explicit Iniciar_grid.
        txtMro.Text = ""
        radGte.Checked = True
        chkZro.Checked = False
        ErrorProv.SetError(txtMro, "")
        Limite_Fechas()
        Iniciar_grid()

        Cursor.Current = Cursors.Default

    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click

        'Lanza el formulario de impresión en pantalla del reporte 

        Dim bValida As Boolean = True

        ' Recomputes only when the values are stale, as flagged by the Calcular button.
        If CalcularToolStripButton1.Enabled Then
            Calcular_Campos()
        End If

        Cursor.Current = Cursors.WaitCursor
        Try

            modRep = 1
            mTipRep = 6
            mFecha = "Del  " & dtpFecha1.Value.ToShortDateString & "  al  " & dtpFecha2.Value.ToShortDateString
            ' The employee or manager line is added whenever a number is used as a filter.
            ' strNomMro comes from the last Leer_Mro call.
            If Len(txtMro.Text) <> 0 Then
                Select Case radGte.Checked
                    Case False
                        mFecha += "  Empleado " & txtMro.Text & " " & strNomMro
                    Case True
                        mFecha += "  Gerente " & txtMro.Text & " " & strNomMro
                End Select
            End If
            'Para mostrar sólo motivos con valor
            If chkZro.Checked = True Then davCdx.RowFilter = "aPlu > 0" Else davCdx.RowFilter = ""

            ' The report form receives modDataView, so the RowFilter set above decides which
            ' reasons appear; with chkZro checked, rows whose aPlu (the sum of AnvVod_Can) is zero
            ' are hidden, and the filter stays on davCdx afterwards.
            modDataView = davCdx

            Dim frm As New frmAnv_ImpReportes
            frm.ShowDialog()
            frm.Dispose()

            ' Set before Registra_seguridad, which runs only after the report form closes without
            ' an exception.
            strTipo = "R"
            strActividad = "Reporte: Motivos de cancelación"
            Registra_seguridad()


        Catch eErr As Exception
            MessageBox.Show(eErr.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ErrorProv.SetError(txtMro, "")
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub CalcularToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalcularToolStripButton1.Click
        Cursor.Current = Cursors.WaitCursor
        ' The button path always recomputes, unlike printing.
        Calcular_Campos()
        ErrorProv.SetError(txtMro, "")
        Cursor.Current = Cursors.Default
    End Sub
End Class
