' Queries daily PLU sales for a chosen date range and binds the totals to grdVenta, choosing one
' of five SQL shapes from BolCnxOpe, whether txtLoc holds a store key, and chkPluLoc.
' Inicializar_campos resets the filter controls and calls Limite_Fechas, which bounds both date
' pickers by the earliest and latest dates found in AnvVtaTot. Helper routines look up a PLU's
' names, either from a loaded view or from a fixed-width text file, test the operational
' connection, prepare the progress bar, and total a recipe's cost from its ingredient rows. Most
' results travel through form- or module-level fields rather than return values, so callers read
' those fields after each call. Every literal placed into SQL text goes through PreparaStr.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Partial Public Class frmAnv_FecPlu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the SQL text for the current filters, fills a fresh DataSet table named tblVenta, and
    ''' binds that table's default view to the grid. Cargar_Tipo runs at the end whether or not the
    ''' query succeeded.
    ''' </summary>
    Private Sub Exhibe_grid()

        Try
            ' The Finally block closes and disposes cnnBDANV, so the connection string is set
            ' again before every Open.
            cnnBDANV.ConnectionString = modstrcnnBDANV

            cnnBDANV.Open()

            ' Each picker day becomes eight digits, year then month then day with no separators,
            ' so string order matches date order and both ends of the range are inclusive.
            strFechaIni = Format(Me.dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(Me.dtpFechaFin.Value.Date, "yyyyMMdd").ToString

            ' Copies the range into the module-level fields so other code can see which range the
            ' grid holds.
            modFechaIni = strFechaIni
            modFechaFin = strFechaFin
            ' Under BolCnxOpe, the single-store query has no store columns and no join, while the
            ' other side adds the store key and its AnvLocPos description.
            If BolCnxOpe Then

                ' Only an empty box skips the store filter; a box holding only spaces passes this
                ' test, but PreparaStr then turns it into NULL, and the equality test matches no
                ' rows.
                If txtLoc.Text <> "" Then

                    '  Grid con la por PLU por 1 Local
                    strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " _
                    & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, " _
                    & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " _
                    & "AnvVtaPluLoc_NombLar AS aNol, AnvVtaPluLoc_NombCor AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, " _
                    & "SUM(AnvVtaPluLoc_Iva) AS aIva, " _
                    & "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, " _
                    & "SUM(AnvVtaPluLoc_CancImporte) AS aCai, " _
                    & "SUM(AnvVtaPluLoc_CancUnidades) AS aCau, " _
                    & "SUM(AnvVtaPluLoc_CancRegs) AS aCar, " _
                    & "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, " _
                    & "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " _
                    & "'-' AS aNSup, '-' AS aNCat, '-' AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti," _
                    & " 0.0000 AS aCto, 0.0000 AS aPre, 0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip, 0 as aSta2" _
                    & " FROM AnvVtaPluLoc" _
                    & " WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") and " _
                    & "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " _
                    & " AND AnvVtaPluLoc_Loc = " & PreparaStr(txtLoc.Text) _
                    & " GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor ORDER BY AnvVtaPluLoc_Plu"

                Else ' sin filtro de local

                    ' Grid con la Venta Consolidada por PLU
                    Select Case chkPluLoc.Checked()


                        Case False
                            ' All stores are merged per PLU and name pair; aLoc and aNomLoc are
                            ' empty strings so the table still has those columns. aSup, aCat and
                            ' aSub are the first one, two and three characters of the PLU, so PLU
                            ' 12345 gives 1, 12 and 123. In aPrp the added .0001 keeps a zero-unit
                            ' row from dividing by zero: a row with total 116 over 2 units gives
                            ' 116 / 2.0001, about 57.997.
                            strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " _
                            & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, " _
                            & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " _
                            & "AnvVtaPluLoc_NombLar AS aNol," _
                            & " AnvVtaPluLoc_NombCor AS aNoc," _
                            & " SUM(AnvVtaPluLoc_VtaImporte) AS aImp, SUM(AnvVtaPluLoc_Iva) AS aIva, SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, " _
                            & "SUM(AnvVtaPluLoc_CancImporte) AS aCai, " _
                            & "SUM(AnvVtaPluLoc_CancUnidades) AS aCau, " _
                            & "SUM(AnvVtaPluLoc_CancRegs) AS aCar, " _
                            & "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, " _
                            & "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " _
                            & "'-' AS aNSup, '-' AS aNCat, '-' AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti," _
                            & " 0.0000 AS aCto, 0.0000 AS aPre, 0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip, '' AS aLoc, '' AS aNomLoc, 0 as aSta2" _
                            & " FROM AnvVtaPluLoc WHERE " _
                            & "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") and " _
                            & "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " _
                            & " GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor ORDER BY AnvVtaPluLoc_Plu"

                        ' The checkbox is read only when no store is typed in txtLoc.
                        Case True ' PLU por Local

                            ' Also groups by store, giving one row per PLU and store ordered by
                            ' PLU, then store. The left outer join keeps sales whose store key has
                            ' no AnvLocPos row, and aNomLoc is null for those rows.
                            strVenta = "SELECT TOP (100) PERCENT AnvVtaPluLoc.AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " _
                               & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, " _
                               & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " _
                               & "AnvVtaPluLoc.AnvVtaPluLoc_NombLar AS aNol, " _
                               & "AnvVtaPluLoc.AnvVtaPluLoc_NombCor AS aNoc, " _
                               & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_VtaImporte) AS aImp, " _
                               & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_Iva) AS aIva, " _
                               & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_VtaUnidades) AS aCan, " _
                               & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_CancImporte) AS aCai, " _
                               & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_CancUnidades) AS aCau, " _
                               & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_CancRegs) AS aCar, " _
                               & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc.AnvVtaPluLoc_Iva) AS aTot, " _
                               & "AVG((AnvVtaPluLoc.AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc.AnvVtaPluLoc_Iva) / (AnvVtaPluLoc.AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " _
                               & "'-' AS aNSup, '-' AS aNCat, '-' AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 AS aPre, 0.0000 AS aDif, " _
                               & "0.0000 AS aRea, 0.0000 AS aIde, 0 AS aSta, '-' AS aTip, " _
                               & "AnvVtaPluLoc.AnvVtaPluLoc_Loc AS aLoc, AnvLocPos.AnvLocPos_Des AS aNomLoc, 0 as aSta2 " _
                               & "FROM AnvVtaPluLoc LEFT OUTER JOIN " _
                               & "AnvLocPos ON AnvVtaPluLoc.AnvVtaPluLoc_Loc = AnvLocPos.AnvLocPos_Cve " _
                               & "WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") " _
                               & "AND (AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " _
                               & "GROUP BY AnvVtaPluLoc.AnvVtaPluLoc_Plu, " _
                               & "AnvVtaPluLoc.AnvVtaPluLoc_NombLar, AnvVtaPluLoc.AnvVtaPluLoc_NombCor, " _
                               & "AnvVtaPluLoc.AnvVtaPluLoc_Loc, AnvLocPos.AnvLocPos_Des ORDER BY aPlu, aLoc"
                    End Select


                End If

            Else

                ' The WHERE clause already fixes the store, so grouping by store and its
                ' description still yields one row per PLU and name pair.
                If txtLoc.Text <> "" Then

                    '  Grid con la por PLU por 1 Local
                    strVenta = "SELECT TOP (100) PERCENT AnvVtaPluLoc.AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " _
                    & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, " _
                    & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " _
                    & "AnvVtaPluLoc.AnvVtaPluLoc_NombLar AS aNol, " _
                    & "AnvVtaPluLoc.AnvVtaPluLoc_NombCor AS aNoc, " _
                    & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_VtaImporte) AS aImp, " _
                    & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_Iva) AS aIva, " _
                    & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_VtaUnidades) AS aCan, " _
                    & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_CancImporte) AS aCai, " _
                    & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_CancUnidades) AS aCau, " _
                    & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_CancRegs) AS aCar, " _
                    & "SUM(AnvVtaPluLoc.AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc.AnvVtaPluLoc_Iva) AS aTot, " _
                    & "AVG((AnvVtaPluLoc.AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc.AnvVtaPluLoc_Iva) / (AnvVtaPluLoc.AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " _
                    & "'-' AS aNSup, '-' AS aNCat, '-' AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 AS aPre, 0.0000 AS aDif, " _
                    & "0.0000 AS aRea, 0.0000 AS aIde, 0 AS aSta, '-' AS aTip, " _
                    & "AnvVtaPluLoc.AnvVtaPluLoc_Loc AS aLoc, AnvLocPos.AnvLocPos_Des AS aNomLoc, 0 as aSta2 " _
                    & "FROM      AnvVtaPluLoc LEFT OUTER JOIN " _
                    & "AnvLocPos ON AnvVtaPluLoc.AnvVtaPluLoc_Loc = AnvLocPos.AnvLocPos_Cve " _
                    & "WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") " _
                    & "and (AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " _
                    & " AND AnvVtaPluLoc_Loc = " & PreparaStr(txtLoc.Text) _
                    & "GROUP BY AnvVtaPluLoc.AnvVtaPluLoc_Plu, AnvVtaPluLoc.AnvVtaPluLoc_Loc, " _
                    & "AnvVtaPluLoc.AnvVtaPluLoc_NombLar, AnvVtaPluLoc.AnvVtaPluLoc_NombCor, " _
                    & "AnvLocPos.AnvLocPos_Des ORDER BY aPlu"

                Else

                    ' Same shape as the merged all-stores query: one row per PLU and name pair,
                    ' with empty store columns.
                    strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, " _
                    & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, " _
                    & "SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " _
                    & "AnvVtaPluLoc_NombLar AS aNol, AnvVtaPluLoc_NombCor AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, " _
                    & "SUM(AnvVtaPluLoc_Iva) AS aIva, " _
                    & "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, " _
                    & "SUM(AnvVtaPluLoc_CancImporte) AS aCai, " _
                    & "SUM(AnvVtaPluLoc_CancUnidades) AS aCau, " _
                    & "SUM(AnvVtaPluLoc_CancRegs) AS aCar, " _
                    & "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, " _
                    & "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " _
                    & "'-' AS aNSup, '-' AS aNCat, '-' AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti," _
                    & " 0.0000 AS aCto, 0.0000 AS aPre, 0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip, '' AS aLoc, '' AS aNomLoc, 0 as aSta2" _
                    & " FROM AnvVtaPluLoc" _
                    & " WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") and " _
                    & "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " _
                    & " GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor ORDER BY AnvVtaPluLoc_Plu"

                End If
            End If

            ' Fill opens nothing itself here because cnnBDANV was opened above; the table is
            ' replaced on every call because the DataSet is new.
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")


            If Not (dasVenta Is Nothing) Then
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                ' The grid is bound to the table's default view, so any sort or filter applied
                ' through davVenta changes what the grid shows.
                Me.grdVenta.DataSource = davVenta

                ' Select(0) runs only when there is a row (under Mono CurrentRowIndex stays 0 on an
                ' empty grid).
                If davVenta.Count > 0 Then
                    Me.grdVenta.Select(0)
                End If

                ' Set only when the fill and binding finish; any exception above skips it.
                bolFecha = True

            End If

        Catch ex As System.Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success and failure alike, so each call leaves cnnBDANV closed.
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
        ' Called after the Try block, so it also runs when the query failed.
        Cargar_Tipo()
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to 3 needs at least four items in each combo; with fewer, the setter
    ''' throws. The date bounds are reloaded last, through Limite_Fechas.
    ''' </summary>
    Private Sub Inicializar_campos()
        txtPlu.Text = ""
        Me.lblDescripcion.Text = ""
        Me.cmbCat.SelectedIndex = 3
        Me.cmbTipo.SelectedIndex = 3
        Me.dtpFecEsp.Value = Today.Date
        Me.chkEsp.Checked = False
        Me.nupMax.Value = 65
        Me.txtLoc.Text = ""
        Me.lblCveGpo.Text = ""
        Me.lblGpo.Text = ""
        Limite_Fechas()
    End Sub


    ''' <summary>
    ''' Uses its own connection, cnnBDAnvFec, and closes and disposes it in the Finally block.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try

            cnnBDAnvFec.ConnectionString = modstrcnnBDANV
            cnnBDAnvFec.Open()


            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)

            ' On an empty table MIN returns NULL, ExecuteScalar yields DBNull, and CDate throws,
            ' so the bound falls back to today.
            Try
                datFecha1 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha1 = Today
            End Try

            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlClient.SqlCommand(strAnv, cnnBDAnvFec)

            Try
                datFecha2 = CDate(cmdAnv.ExecuteScalar)
            Catch ex As Exception
                datFecha2 = Today
            End Try


            ' Min is set before Max. A picker rejects a MinDate later than its current MaxDate,
            ' and any such exception is dropped by the empty Catch below, leaving the bounds set
            ' so far.
            Me.dtpFechaIni.MinDate = datFecha1
            Me.dtpFechaIni.MaxDate = datFecha2
            Me.dtpFechaFin.MinDate = datFecha1
            Me.dtpFechaFin.MaxDate = datFecha2

            ' Starts each picker at its bound, so the default range covers every date in
            ' AnvVtaTot. ToShortDateString uses the current culture, the same one the picker uses
            ' to parse Text.
            Me.dtpFechaIni.Text = datFecha1.ToShortDateString
            Me.dtpFechaFin.Text = datFecha2.ToShortDateString

        Catch ex As Exception
        Finally
            cnnBDAnvFec.Close()
            cnnBDAnvFec.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Zeroes decTot from index 1 through intMaxSup; index 0 is left untouched, and the array must
    ''' reach intMaxSup.
    ''' </summary>
    Private Sub Inicializa_tot()

        For intI = 1 To intMaxSup
            decTot(intI) = 0
        Next

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input gives the unquoted word NULL. Otherwise single quotes are
    ''' doubled and the value is trimmed and wrapped in quotes, so the input O'Neil becomes
    ''' 'O''Neil'. Trimming comes after the quotes are doubled, so outer spaces never reach the SQL.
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
    ''' The fourteenth character of modVecRep picks the source: "1" reads davCatPlu, and anything
    ''' else reads the text file.
    ''' </summary>
    Private Sub Asignar_nombreCompleto()
        ' Recupera los nombres completos y cortos

        strNomPlu = ""

        '
        ' Lee por Grid
        ' -------------------------------
        If Mid(modVecRep, 14, 1) = "1" Then

            modNol = ""
            modNoc = ""

            ' Linear scan in which the first row whose aPlu equals strNumPlu wins. With no match,
            ' both names stay empty and lblDescripcion keeps its old text.
            For intI = 0 To (davCatPlu.Count - 1)
                ' Recuperar el NCo
                If strNumPlu = davCatPlu(intI).Item("aPlu") Then
                    ' A null or non-string aNol makes Trim fail, and the name then stays empty.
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


            Next

            ' Lee por archivo
            ' -------------------------------
        Else
            Try
                ' File number 5 is fixed, so a call made while another routine holds that number
                ' fails here and reaches the message box.
                FileOpen(5, strPathTrf & "\" & strPluToCsv, OpenMode.Input)

                While Not EOF(5)

                    strLineaAsc = LineInput(5)
                    ' Fixed-width layout: columns 1–5 hold the PLU, 7–18 go to strNcoPlu, and
                    ' 20–43 hold the name.
                    strPlux = Mid(strLineaAsc, 1, 5) '5 caracteres

                    If strPlux = strNumPlu Then

                        ' A matching line with a blank name is skipped, and the search goes on to
                        ' later lines with the same PLU.
                        If Mid(strLineaAsc, 20, 24).Trim <> "" Then

                            strNomPlu = Mid(strLineaAsc, 20, 24).Trim
                            strNcoPlu = Mid(strLineaAsc, 7, 12).Trim
                            FileClose(5)
                            ' Leaving inside the Try still runs the Finally block.
                            Exit Sub
                        End If

                    End If
                    intLinea += 1
                End While

            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(5)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' An empty string means success. If cnnBDOpe is already open it is left untouched; otherwise
    ''' it is opened only as a test and then closed and disposed whatever the outcome.
    ''' </summary>
    Public Function PruebaConexion_BDOpe(Optional ByVal UserName As String = "",
Optional ByVal Password As String = "",
Optional ByVal DataSource As String = "") _
As String
        Dim strError As String

        If cnnBDOpe.State <> ConnectionState.Open Then
            Try
                cnnBDOpe.ConnectionString = modstrcnnBDOpe
                cnnBDOpe.Open()
                strError = ""
            Catch ex As Exception
                strError = ex.Message
            Finally
                cnnBDOpe.Close()
                cnnBDOpe.Dispose()
            End Try
        Else
            Return ""
        End If

        Return strError

    End Function

    ''' <summary>
    ''' Each PerformStep advances one unit out of intMax, so intMax must be set before this runs; a
    ''' negative value makes the Maximum setter throw.
    ''' </summary>
    Private Sub Parametros_ProgressBar()
        ' Inicializa cuando se carga la forma
        Me.PBar1.Visible = True
        Me.PBar1.Minimum = 0
        Me.PBar1.Maximum = intMax
        Me.PBar1.Value = 0
        Me.PBar1.Step = 1
    End Sub

    ''' <summary>
    ''' Sums the ingredient rows of recipe strClave from vwCdx into decCtoRec and into the
    ''' decCtoMap, decCtoMao and decCtoEqu buckets. Only decCtoRec is reset here, so the buckets
    ''' carry whatever they held before the call.
    ''' </summary>
    Private Sub Calcular_CostoUnitarioReceta()
        ' Recalcula el costo con Precios de Compra Estimados por Coordinadores
        Try

            strCdxPru = "SELECT * FROM vwCdx WHERE aCve = " & PreparaStr(strClave)  ' Igual al Costo Unitario
            ' Fill opens cnnBDOpeCdxPru if it is closed and returns it to its earlier state
            ' afterwards.
            dapCdxPru.SelectCommand = New SqlClient.SqlCommand(strCdxPru, cnnBDOpeCdxPru)
            dasCdxPru = New DataSet
            dapCdxPru.Fill(dasCdxPru, "tabCdxPru")
            datCdxPru = dasCdxPru.Tables("tabCdxPru")

            If Not (dasCdxPru Is Nothing) Then

                davCdxPru = New DataView
                davCdxPru = dasCdxPru.Tables("tabCdxPru").DefaultView
                decCtoRec = 0

                For intJ = 0 To (davCdxPru.Count - 1)
                    Try

                        ' Recupera los ingredientes de la Receta
                        'calculo y separacion del costo ya sea costo basico, maquinaria etc
                        dr2 = dasCdxPru.Tables("tabCdxPru").Rows(intJ)

                        ' Verificacion del porcentaje de desperdicio para Ingredientes
                        Try
                            ' A missing or null waste percentage counts as zero.
                            decPde = dr2("aPde")
                        Catch ex As Exception

                            decPde = 0

                        End Try


                        ' Ingredient keys starting with 4 take their unit cost from claCtoBas,
                        ' divided by decFr. decFr is reset to 1 before Leer_decFr runs, so 1 stays
                        ' unless that call changes it.
                        If Mid(dr2("aIns"), 1, 1) = "4" Then
                            strClaveBas = dr2("aIns")
                            claCtoBas.ClaveBasico = strClaveBas
                            claCtoBas.Calcular_CostoBasico()
                            decCtoBas = claCtoBas.CostoBasico 'costo basico

                            decFr = 1
                            Leer_decFr()

                            ' With aVol 2, aPde 10, decCtoBas 30 and decFr 3: 2 × 1.1 × 10 = 22.
                            ' The first character here is always 4, so the row lands in decCtoMap.
                            decCto = dr2("aVol") * (1 + (decPde / 100)) * (decCtoBas / decFr) 'costo de la receta con desperdicio
                            Select Case Val(Mid(dr2("aIns"), 1, 1))
                                Case 0, 1, 4
                                    decCtoMap = decCtoMap + decCto
                                Case 2
                                    decCtoMao = decCtoMao + decCto
                                Case 3
                                    decCtoEqu = decCtoEqu + decCto
                            End Select
                            ' The running recipe total leaves out waste for these rows: the same
                            ' row adds 2 × 30 / 3 = 20.
                            decCtoRec = decCtoRec + ((dr2("aVol") * decCtoBas) / decFr)
                        Else

                            ' El costo es calculado en el SP
                            Try
                                ' If aVol or aPan cannot be read, the row adds nothing to any total
                                ' and Calcular_Costo reports the error once, after its loop.
                                decCto = dr2("aVol") * (1 + (decPde / 100)) * dr2("aPan")

                                ' Val of a non-digit first character is 0, so such keys count in
                                ' decCtoMap; keys starting 5 to 9 reach no bucket but still add to
                                ' decCtoRec.
                                Select Case Val(Mid(dr2("aIns"), 1, 1))
                                    Case 0, 1, 4
                                        decCtoMap = decCtoMap + decCto
                                    Case 2
                                        decCtoMao = decCtoMao + decCto
                                    Case 3
                                        decCtoEqu = decCtoEqu + decCto
                                End Select

                                ' Unlike the branch above, this total includes the waste factor.
                                decCtoRec = decCtoRec + (dr2("aVol") * (1 + (decPde / 100)) * dr2("aPan"))
                            Catch ex As Exception
                                ' Later failures overwrite earlier ones, so only the last message
                                ' remains.
                                strErrCto = ex.Message.ToString
                            End Try
                        End If
                    Catch ex As Exception
                        MessageBox.Show(ex.Message.ToString)
                    End Try

                Next

                ' With Map 100, Mao 50, Equ 20, decPmi 10, modDecUsoHer 5 and modDecInd 8: direct
                ' cost 170, ManInt 5, UsoHer 2.5, Ind 8, unit cost 185.5.
                decCtoDir = decCtoMap + decCtoMao + decCtoEqu
                decManInt = decCtoMao * (decPmi / 100)
                decUsoHer = (decCtoMao) * (modDecUsoHer / 100)
                decCtoInd = decCtoMap * (modDecInd / 100)
                decCtoUni = decCtoMap + decCtoMao + decCtoEqu + decManInt + decUsoHer + decCtoInd

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            ' Only the adapter and DataSet are released; the connection's state is left as Fill
            ' restored it.
            dapCdxPru.Dispose()
            dasCdxPru.Dispose()
        End Try
    End Sub

End Class
