' Loads operating parameters and catalogs from SQL Server into form-level fields, and builds a
' per-PLU sales grid for a date range and an optional location. Leer_Parametros and Leer_decFr
' fill shared values such as tax rates, the currency factor and decFr, giving each column its own
' fallback. Typing a full-length location code validates it through Leer_Loc. Carga_Loc then
' queries aggregated sales, binds them to grdVenta through davVenta and recomputes totals, and
' Exhibe_grid and Procesa_grid are called afterwards. The catalog loaders fill DataViews that
' other code reads, and Asigna_Gpo tags each sales row in davVenta with a group from davGpo.
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Text
Imports System.Math
Imports Microsoft.VisualBasic.DateAndTime
Imports CrystalDecisions.CrystalReports.Engine
Imports ZipForge
Imports System.Runtime.InteropServices


Partial Public Class frmAnv_FecPlu
    Inherits System.Windows.Forms.Form

#Region "Decl"
    ''' <summary>
    ''' Reads the OpeBas row whose key is strClaveBas and keeps column 9 in decFr. It never opens or
    ''' closes cnnBDOpeBas, so the caller must already have that connection open. If no row matches,
    ''' decFr keeps whatever value it held before.
    ''' </summary>
    Private Sub Leer_decFr()
        Try

            ' The key is passed through PreparaStr and concatenated into the SQL text, as in every
            ' query in this form.
            strBas = "SELECT * FROM OpeBas WHERE OpeBas_Cve = " & PreparaStr(strClaveBas)
            cmdBas = New SqlCommand(strBas, cnnBDOpeBas)
            dapBas.SelectCommand = New SqlCommand(strBas, cnnBDOpeBas)
            darBas = cmdBas.ExecuteReader
            If darBas.HasRows Then
                If darBas.Read Then
                    Try
                        ' The column is read by position, so it depends on the column order that
                        ' SELECT * returns from OpeBas.
                        decFr = darBas.GetDecimal(9)
                    Catch exc As Exception
                        ' A null or non-decimal value in column 9 falls back to 1 rather than
                        ' failing the whole read.
                        decFr = 1
                    End Try
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally
            cmdBas.Dispose()
            dapBas.Dispose()
            darBas.Close()

        End Try
    End Sub


    ''' <summary>
    ''' Opens its own connection, reads the OpePrm row for strClavePrm and copies columns into
    ''' module-level parameters by position. Each column sits in its own Try, so one null or
    ''' mistyped column gets its default while the other columns are still read. If no row is found,
    ''' every parameter keeps its previous value.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try

            '
            ' Lee parametros de operacion
            '
            cnnBDOpePrm.ConnectionString = modstrcnnBDOpe
            ' The connection string is reassigned just before opening because the Finally block
            ' disposes the connection on every call.
            cnnBDOpePrm.Open()
            strPrm = "SELECT * FROM OpePrm WHERE OpePrm_Cve = " & PreparaStr(strClavePrm)
            cmdPrm = New SqlCommand(strPrm, cnnBDOpePrm)
            dapPrm.SelectCommand = New SqlCommand(strPrm, cnnBDOpePrm)
            darPrm = cmdPrm.ExecuteReader
            If darPrm.HasRows Then
                If darPrm.Read Then
                    Try
                        modDecUsoHer = darPrm.GetDecimal(1)
                    Catch exc As Exception
                        modDecUsoHer = 0
                    End Try
                    Try
                        modDecInd = darPrm.GetDecimal(2)
                    Catch exc As Exception
                        modDecInd = 0
                    End Try
                    Try
                        modDecIva = darPrm.GetDecimal(3)
                    Catch exc As Exception
                        modDecIva = 0
                    End Try
                    Try
                        ' Column 4 is read as a string, and its fallback is the text "0" rather
                        ' than a number.
                        modIvaInc = darPrm.GetString(4)
                    Catch exc As Exception
                        modIvaInc = "0"
                    End Try
                    Try
                        modPctoMin = darPrm.GetDecimal(5)
                    Catch exc As Exception
                        ' The string "0" is converted implicitly to the numeric field type.
                        modPctoMin = "0"
                    End Try
                    Try
                        modPctoMax = darPrm.GetDecimal(6)
                    Catch exc As Exception
                        modPctoMax = "0"
                    End Try
                    Try
                        modTca = darPrm.GetDecimal(13)
                    Catch exc As Exception
                        modTca = 1
                    End Try
                    ' This guarantees modTca is never zero once a row has been read. For example,
                    ' a stored 0 or a null both end up as 1.
                    If modTca = 0 Then
                        modTca = 1
                    End If
                    Try
                        modVecCom = darPrm.GetString(26)
                    Catch exc As Exception
                        ' The fallback is a 30-character string of "0", so code that reads
                        ' positions of the vector still has 30 characters to work with.
                        modVecCom = StrDup(30, "0")
                    End Try
                    Try
                        modvecFac = darPrm.GetString(32)
                    Catch exc As Exception
                        modvecFac = StrDup(30, "0")
                    End Try
                Else
                End If
            Else
            End If

        Catch excSql As Exception
            MessageBox.Show(excSql.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdPrm.Dispose()
            dapPrm.Dispose()
            ' The reader is only closed if ExecuteReader created it, because a failure opening the
            ' connection leaves darPrm as Nothing.
            If darPrm IsNot Nothing Then darPrm.Close()
            cnnBDOpePrm.Close()
            cnnBDOpePrm.Dispose()

        End Try
    End Sub


    ''' <summary>
    ''' Maps intMes 1 to 12 onto the uppercase Spanish month name in strMes. Any other value,
    ''' including 0, leaves strMes unchanged.
    ''' </summary>
    Private Sub Definir_Mes()
        '
        ' define descripcion de mes
        '
        Select Case intMes
            Case 1
                strMes = "ENERO"
            Case 2
                strMes = "FEBRERO"
            Case 3
                strMes = "MARZO"
            Case 4
                strMes = "ABRIL"
            Case 5
                strMes = "MAYO"
            Case 6
                strMes = "JUNIO"
            Case 7
                strMes = "JULIO"
            Case 8
                strMes = "AGOSTO"
            Case 9
                strMes = "SEPTIEMBRE"
            Case 10
                strMes = "OCTUBRE"
            Case 11
                strMes = "NOVIEMBRE"
            Case 12
                strMes = "DICIEMBRE"
        End Select
    End Sub

#End Region


#Region "Localizaciones"


    ''' <summary>
    ''' Runs on every keystroke. The code is validated and sales are reloaded only when the text
    ''' reaches MaxLength. Shorter text, including empty text, just reruns Exhibe_grid and
    ''' Procesa_grid over the data already loaded, without querying again.
    ''' </summary>
    Private Sub txtLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLoc.TextChanged

        If Len(txtLoc.Text) = txtLoc.MaxLength Then

            ' The whole string is compared with "0" and "F", so the result is decided by the first
            ' character that differs. For example, "G1" is rejected because it sorts after "F",
            ' while "1Z" passes because '1' sorts before "F".
            If txtLoc.Text < "0" Or txtLoc.Text > "F" Then
                Beep()
                MessageBox.Show("Valor inválido.  Permitido sólo de 0-9 y A-F", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtLoc.Focus()
            Else
                ' Leer_Loc sets bolExisteLoc, which the next line depends on.
                Leer_Loc()
                If Not bolExisteLoc Then
                    Beep()
                    MessageBox.Show("No existe localización", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    txtLoc.Focus()
                Else
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    ' Carga_Loc requeries sales, so the grid is rebuilt only after the location
                    ' has been confirmed to exist.
                    Call Carga_Loc()
                    Exhibe_grid()
                    Call Procesa_grid()
                    System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                End If

            End If
        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Exhibe_grid()
            Call Procesa_grid()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If
    End Sub
    ''' <summary>
    ''' Checks that txtLoc.Text exists in AnvLocPos and keeps its name from column 1, trimmed.
    ''' </summary>
    Private Sub Leer_Loc()
        Try
            ' Both results are reset first, so any failure or missing row leaves the location
            ' reported as not existing.
            strNomLoc = ""
            bolExisteLoc = False
            '
            ' Existe Localización
            '
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            strLoc = "SELECT * FROM AnvLocPos WHERE AnvLocPos_Cve = " & PreparaStr(txtLoc.Text)
            cmdLoc = New SqlCommand(strLoc, cnnBDANV)
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDANV)
            darLoc = cmdLoc.ExecuteReader
            If darLoc.HasRows Then
                If darLoc.Read Then
                    Try
                        strNomLoc = darLoc.GetString(1).Trim
                    Catch exc As Exception
                        strNomLoc = ""
                    End Try
                    bolExisteLoc = True
                Else
                End If
            Else
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)

        Finally
            cmdLoc.Dispose()
            dapLoc.Dispose()
            darLoc.Close()
            cnnBDANV.Close()
            cnnBDANV.Dispose()

        End Try
    End Sub
    ''' <summary>
    ''' Loads sales aggregated per PLU for the inclusive range from dtpFechaIni to dtpFechaFin,
    ''' binds them to grdVenta and refreshes the period totals.
    ''' </summary>
    Private Sub Carga_Loc()
        '
        ' Carga grid plu local
        '
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()
            ' Dates are formatted as yyyyMMdd with the time removed, so that AnvVtaPluLoc_Fecha
            ' can be compared with them as text. Both ends of the range are inclusive.
            strFechaIni = Format(dtpFechaIni.Value.Date, "yyyyMMdd").ToString
            strFechaFin = Format(dtpFechaFin.Value.Date, "yyyyMMdd").ToString
            ' The range is copied to the module-level fields so that other code sees the period
            ' that was loaded.
            modFechaIni = strFechaIni
            modFechaFin = strFechaFin

            ' When BolCnxOpe is false, the queries also return AnvVtaPluLoc_Loc as aLoc and group
            ' by it. With no location filter, this gives one row per PLU per location instead of
            ' one row per PLU.
            If BolCnxOpe Then
                ' An empty location drops the location filter and summarizes every location.
                If txtLoc.Text <> "" Then
                    ' aSup, aCat and aSub are the first 1, 2 and 3 characters of the PLU; for
                    ' example, PLU "12345" gives "1", "12" and "123". The .0001 added to the units
                    ' keeps aPrp from dividing by zero: a row with 0 units and a total of 10
                    ' contributes 100000 to the average. The literal zero columns and aTip create
                    ' named, writable columns in the DataTable, starting at 0 or "-".
                    strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " & _
                               "AnvVtaPluLoc_NombLar AS aNol, AnvVtaPluLoc_NombCor AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, SUM(AnvVtaPluLoc_Iva) AS aIva, " & _
                               "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, SUM(AnvVtaPluLoc_CancImporte) AS aCai, SUM(AnvVtaPluLoc_CancUnidades) AS aCau, SUM(AnvVtaPluLoc_CancRegs) AS aCar, " & _
                               "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, " & _
                               "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " & _
                               "AnvVtaPluLoc_NomSup AS aNSup,  " & _
                               " AnvVtaPluLoc_NomCat AS aNCat,  " & _
                               " AnvVtaPluLoc_NomSub AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 AS aPre, " & _
                               "0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip " & _
                               "FROM AnvVtaPluLoc " & _
                               "WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") and " & _
                               "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " & _
                               " AND AnvVtaPluLoc_Loc = " & PreparaStr(txtLoc.Text) & " " & _
                               "GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor, AnvVtaPluLoc_NomSup, " & _
                               "AnvVtaPluLoc_NomCat, AnvVtaPluLoc_NomSub " & _
                               "ORDER BY AnvVtaPluLoc_Plu"

                Else
                    strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " & _
                              "AnvVtaPluLoc_NombLar AS aNol, AnvVtaPluLoc_NombCor AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, SUM(AnvVtaPluLoc_Iva) AS aIva, " & _
                              "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, SUM(AnvVtaPluLoc_CancImporte) AS aCai, SUM(AnvVtaPluLoc_CancUnidades) AS aCau, SUM(AnvVtaPluLoc_CancRegs) AS aCar, " & _
                              "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, " & _
                              "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " & _
                              "AnvVtaPluLoc_NomSup AS aNSup,  " & _
                              " AnvVtaPluLoc_NomCat AS aNCat,  " & _
                              " AnvVtaPluLoc_NomSub AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 AS aPre, " & _
                              "0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip " & _
                              "FROM AnvVtaPluLoc " & _
                              "WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") and " & _
                              "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " & _
                              " GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor, AnvVtaPluLoc_NomSup, " & _
                              "AnvVtaPluLoc_NomCat, AnvVtaPluLoc_NomSub " & _
                              "ORDER BY AnvVtaPluLoc_Plu"
                End If

            Else
                If txtLoc.Text <> "" Then
                    strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " & _
                                 "AnvVtaPluLoc_NombLar AS aNol, AnvVtaPluLoc_NombCor AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, SUM(AnvVtaPluLoc_Iva) AS aIva, " & _
                                 "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, SUM(AnvVtaPluLoc_CancImporte) AS aCai, SUM(AnvVtaPluLoc_CancUnidades) AS aCau, SUM(AnvVtaPluLoc_CancRegs) AS aCar, " & _
                                 "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, " & _
                                 "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " & _
                                 "AnvVtaPluLoc_NomSup AS aNSup,  " & _
                                 " AnvVtaPluLoc_NomCat AS aNCat,  " & _
                                 " AnvVtaPluLoc_NomSub AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 AS aPre, " & _
                                 "0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip, AnvVtaPluLoc_Loc AS aLoc " & _
                                 "FROM AnvVtaPluLoc " & _
                                 "WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") and " & _
                                 "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " & _
                                  " AND AnvVtaPluLoc_Loc = " & PreparaStr(txtLoc.Text) & " " & _
                                 "GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_Loc, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor, AnvVtaPluLoc_NomSup, " & _
                                 "AnvVtaPluLoc_NomCat, AnvVtaPluLoc_NomSub " & _
                                 "ORDER BY AnvVtaPluLoc_Plu"

                Else
                    strVenta = "SELECT AnvVtaPluLoc_Plu AS aPlu, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 1) AS aSup, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 2) AS aCat, SUBSTRING(AnvVtaPluLoc.AnvVtaPluLoc_Plu, 1, 3) AS aSub, " & _
                                 "AnvVtaPluLoc_NombLar AS aNol, AnvVtaPluLoc_NombCor AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, SUM(AnvVtaPluLoc_Iva) AS aIva, " & _
                                 "SUM(AnvVtaPluLoc_VtaUnidades) AS aCan, SUM(AnvVtaPluLoc_CancImporte) AS aCai, SUM(AnvVtaPluLoc_CancUnidades) AS aCau, SUM(AnvVtaPluLoc_CancRegs) AS aCar, " & _
                                 "SUM(AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) AS aTot, " & _
                                 "AVG((AnvVtaPluLoc_VtaImporte + AnvVtaPluLoc_Iva) / (AnvVtaPluLoc_VtaUnidades + .0001)) AS aPrp, " & _
                                 "AnvVtaPluLoc_NomSup AS aNSup,  " & _
                                 " AnvVtaPluLoc_NomCat AS aNCat,  " & _
                                 " AnvVtaPluLoc_NomSub AS aNSub, 0.0000 AS aExt, 0.0000 AS aUti, 0.0000 AS aCto, 0.0000 AS aPre, " & _
                                 "0.0000 AS aDif, 0.0000 AS aRea, 0.0000 AS aIde, 0 as aSta, '-' AS aTip, AnvVtaPluLoc_Loc AS aLoc " & _
                                 "FROM AnvVtaPluLoc " & _
                                 "WHERE (AnvVtaPluLoc.AnvVtaPluLoc_Fecha >= " & PreparaStr(strFechaIni) & ") and " & _
                                 "(AnvVtaPluLoc.AnvVtaPluLoc_Fecha <= " & PreparaStr(strFechaFin) & ") " & _
                                 " GROUP BY AnvVtaPluLoc_Plu, AnvVtaPluLoc_Loc, AnvVtaPluLoc_NombLar, AnvVtaPluLoc_NombCor, AnvVtaPluLoc_NomSup, " & _
                                 "AnvVtaPluLoc_NomCat, AnvVtaPluLoc_NomSub " & _
                                 "ORDER BY AnvVtaPluLoc_Plu"
                End If


            End If

            ' A new SqlCommand is built for the query chosen above on the freshly opened
            ' connection.
            dapVenta.SelectCommand = New SqlCommand(strVenta, cnnBDANV)
            dasVenta = New DataSet
            dapVenta.Fill(dasVenta, "tblVenta")
            datVenta = dasVenta.Tables("tblVenta")
            If dasVenta Is Nothing Then
            Else
                davVenta = New DataView
                davVenta = dasVenta.Tables("tblVenta").DefaultView
                ' Binding the DataView means that later sorting or filtering of davVenta is
                ' reflected in the grid.
                grdVenta.DataSource = davVenta
                ' The first row is selected only when there is one.
                If davVenta.Count = 0 Then
                Else
                    grdVenta.Select(0)
                End If
                ' bolFecha is set only after a successful fill, never when the query throws.
                bolFecha = True
            End If


        Catch excSql As Exception
            MessageBox.Show(excSql.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()

        End Try

        '
        ' Inicializacion de _Totales para el periodo
        '
        Inicializa_Totales()
        '
        ' Totales del grid
        ' 
        Calcula_totales()
        ' These run after the Try block, so the totals are reset and recomputed even when the
        ' query failed, using whatever davVenta last held.
        Exhibe_Totales()

    End Sub
#End Region

#Region "Consultar_PLULOC"

    ''' <summary>
    ''' Shows the location lookup dialog modally. When it closes, a non-empty modClave is copied
    ''' into txtLoc. Setting Text raises txtLoc_TextChanged, so a full-length code is validated and
    ''' loaded straight away.
    ''' </summary>
    Private Sub ConsultarLocalizacionesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarLocalizacionesToolStripMenuItem.Click
        '
        ' Llama a Consulta de Localizaciones de PDV
        '
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim frmAnvConsultarLocs As New RalsaLor.frmAnv_ConsultaLoc
        frmAnvConsultarLocs.ShowDialog()
        If modClave <> "" Then
            txtLoc.Text = modClave
        End If
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Ignored while bLoad is set. Otherwise the grid is redisplayed without querying the database
    ''' again.
    ''' </summary>
    Private Sub chkPluLoc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPluLoc.CheckedChanged
        If bLoad Then

        Else
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Exhibe_grid()
            Call Procesa_grid()
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End If
    End Sub


#End Region




    ''' <summary>
    ''' Loads into davCat only the catalog entries whose PLU has fewer than 4 characters. These are
    ''' the codes of length 1 to 3, the same lengths as the aSup, aCat and aSub prefixes built in
    ''' Carga_Loc.
    ''' </summary>
    Private Sub Carga_Cat()
        '
        ' Carga catalogo de plus
        '

        Try
            cnnBDCat.ConnectionString = modstrcnnBDANV
            cnnBDCat.Open()
            strCat = "SELECT AnvCat_Plu AS aPlu, AnvCat_Nol AS aNol, AnvCat_Noc AS aNoc, LEN(AnvCat_Plu) AS Expr1 " & _
                     "FROM    AnvCatPlu " & _
                     "WHERE (Len(AnvCat_Plu) < 4)"
            dapCat.SelectCommand = New SqlCommand(strCat, cnnBDCat)
            dasCat = New DataSet
            dapCat.Fill(dasCat, "tblCat")
            datCat = dasCat.Tables("tblCat")
            If dasCat Is Nothing Then
            Else
                davCat = New DataView
                davCat = dasCat.Tables("tblCat").DefaultView
            End If

        Catch excSql As Exception
            MessageBox.Show(excSql.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCat.Dispose()
            dasCat.Dispose()
            cnnBDCat.Close()
            cnnBDCat.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Loads the distinct pairs of type number and description into davCatTip. It shares cnnBDCatC,
    ''' dapCatC, dasCatC and datCatC with Carga_CatC, so datCatC holds the table of whichever of the
    ''' two ran last.
    ''' </summary>
    Private Sub Carga_CatTip()
        '
        ' Carga catalogo de tipos
        '
        Try
            cnnBDCatC.ConnectionString = modstrcnnBDANV
            cnnBDCatC.Open()

            strCatC = "SELECT * FROM vwTpo"
            ' GROUP BY on both columns collapses repeated sales rows to one row per type number
            ' and description pair.
            strCatC = "SELECT  AnvVtaPluTip_Tip AS aNum, AnvVtaPluTip_NomTip AS aDes " & _
                      "FROM AnvVtaPluTip " & _
                      "GROUP BY AnvVtaPluTip_Tip, AnvVtaPluTip_NomTip"
            dapCatC.SelectCommand = New SqlCommand(strCatC, cnnBDCatC)
            dasCatC = New DataSet
            dapCatC.Fill(dasCatC, "tblCatTip")
            datCatC = dasCatC.Tables("tblCatTip")
            If dasCatC Is Nothing Then
            Else
                davCatTip = New DataView
                davCatTip = dasCatC.Tables("tblCatTip").DefaultView
            End If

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
    ''' Loads the whole PLU catalog into davCatC, with no filter on code length.
    ''' </summary>
    Private Sub Carga_CatC()
        '
        ' Carga catalogo de plus
        '
        Try
            cnnBDCatC.ConnectionString = modstrcnnBDANV

            cnnBDCatC.Open()
            strCatC = "SELECT AnvCat_Plu AS aPlu, AnvCat_Nol AS aNol, AnvCat_Noc AS aNoc, LEN(AnvCat_Plu) AS Expr1 " & _
                      "FROM    AnvCatPlu "

            dapCatC.SelectCommand = New SqlCommand(strCatC, cnnBDCatC)
            dasCatC = New DataSet
            dapCatC.Fill(dasCatC, "tblCatC")
            datCatC = dasCatC.Tables("tblCatC")
            If dasCatC Is Nothing Then
            Else
                davCatC = New DataView
                davCatC = dasCatC.Tables("tblCatC").DefaultView
            End If

        Catch excSql As Exception
            MessageBox.Show(excSql.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapCatC.Dispose()
            dasCatC.Dispose()
            cnnBDCatC.Close()
            cnnBDCatC.Dispose()

        End Try
    End Sub


    ' GPOS
    Private Sub Carga_Gpo()
        '
        ' Carga catalogo de gpos
        '

        Try
            ' Loads the PLUs in the group shown in lblCveGpo.Text, with their names. Because the
            ' joins are inner joins, a PLU that is in the group but missing from AnvCatPlu is left
            ' out.
            cnnBDGpo.ConnectionString = modstrcnnBDANV
            cnnBDGpo.Open()
            strGpo = "SELECT AnvGpoPdv.AnvGpoPdv_Cve AS aGpo, AnvGpoPdv.AnvGpoPdv_Des AS aDes, AnvGplPdv.AnvGplPdv_Plu AS aPlu, " & _
                  "AnvCatPlu.AnvCat_Nol AS aNol, AnvCatPlu.AnvCat_Noc AS aNoc " & _
                  "FROM   AnvGpoPdv INNER JOIN " & _
                  "AnvGplPdv ON AnvGpoPdv.AnvGpoPdv_Cve = AnvGplPdv.AnvGplPdv_Gpo INNER JOIN " & _
                  "AnvCatPlu ON AnvGplPdv.AnvGplPdv_Plu = AnvCatPlu.AnvCat_Plu " & _
                  "WHERE AnvGpoPdv.AnvGpoPdv_Cve = " & PreparaStr(lblCveGpo.Text)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDGpo)
            dasGpo = New DataSet
            dapGpo.Fill(dasGpo, "tblGpo")
            datGpo = dasGpo.Tables("tblGpo")
            If dasGpo Is Nothing Then
            Else
                davGpo = New DataView
                davGpo = dasGpo.Tables("tblGpo").DefaultView
            End If

        Catch excSql As Exception
            MessageBox.Show(excSql.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            dapGpo.Dispose()
            dasGpo.Dispose()
            cnnBDGpo.Close()
            cnnBDGpo.Dispose()

        End Try
    End Sub

#Region "AsignaGpo"

    ''' <summary>
    ''' Requires an aGpo column in the table behind davVenta, and requires Carga_Gpo to have filled
    ''' davGpo. Each sales row is first set to "000" and then takes the group of the first matching
    ''' PLU in davGpo, so later duplicates are ignored. Every sales row is checked against every
    ''' group row.
    ''' </summary>
    Private Sub Asigna_Gpo()

        For intI = 0 To davVenta.Count - 1
            davVenta(intI)("aGpo") = "000"
            For intJ = 0 To davGpo.Count - 1
                If davVenta(intI)("aPlu") = davGpo(intJ)("aPlu") Then
                    davVenta(intI)("aGpo") = davGpo(intJ)("aGpo")
                    Exit For
                End If
            Next
        Next
    End Sub
#End Region

End Class
