' Computes per-item sales quantity, amount and day count from AnvVtaPlu for one period chosen by
' intPer (1 = the day in dtpFecEsp, 2 = that date's month number, 3 = no date filter), then ranks
' the items and copies them into the davCdx view. Carga_Plus walks the items, runs each scalar
' query through Sumar and writes aCan, aImp and aDv back into the tabPlu rows. It then filters and
' sorts davPlu, and Carga_Vista walks that sorted view, handing each item to Registra_EnGrid.
' Sumar takes its SQL from strAnv and returns its result in decTem, so every call must set strAnv
' first and read decTem before the next call. The date and type handlers rebuild through
' Exhibe_grid then Procesa_grid unless bLoad is set.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Image
Imports System.Windows.Forms
Imports Microsoft.VisualBasic


Partial Public Class frmAnv_FecPlu
    Inherits System.Windows.Forms.Form

    'Declaracion de variables de conexion
    Private cnnBDANV As New SqlConnection
    ''' <summary>
    ''' Shared by Carga_Plus, Sumar and Calcular_Dias; Sumar never opens it, so each caller opens it
    ''' before the first Sumar call and closes it afterwards.
    ''' </summary>
    Private cnnBDPlu As New SqlConnection
    ''' <summary>
    ''' Declared without New; Exhibe_TipVta sets ConnectionString and opens it, so this field must
    ''' already hold an instance when that method runs.
    ''' </summary>
    Private cnnBDTipVta As SqlConnection
    Private cnnBDTipVta2 As SqlConnection
    'Declaracion de variables para tablas y vistas
    Private dapTipVta As SqlDataAdapter
    ''' <summary>
    ''' strTipVta is the SQL text used both by Exhibe_TipVta as a query and by Borrar_Vista as a
    ''' statement.
    ''' </summary>
    Private cmdTipVta As SqlCommand
    Private dasTipVta As DataSet
    Private strTipVta As String
    Private davTipVta As DataView
    Private datTipVta As DataTable

    ''' <summary>
    ''' This second set is used only by Exhibe_TipVta2, in the same way as the first set.
    ''' </summary>
    Private dapTipVta2 As SqlDataAdapter
    Private dasTipVta2 As DataSet
    Private strTipVta2 As String
    Private davTipVta2 As DataView
    Private datTipVta2 As DataTable

    ''' <summary>
    ''' Target view written by Registra_EnGrid; its rows are addressed by the same index as the item
    ''' being processed.
    ''' </summary>
    Private davCdx As DataView
    ''' <summary>
    ''' Items read by Carga_Plus from table "tabPlu"; davPlu then gets the filter and sort that fix
    ''' the ranking order.
    ''' </summary>
    Private dasPlu As DataSet
    Private davPlu As DataView

    'Declaracion de variables para ejecucion de comandos SQL y lectura del resultado
    Private cnnBDAnvFec As New SqlConnection
    ''' <summary>
    ''' strAnv holds the SQL for the next Sumar call; datFecha receives the earliest date from
    ''' Calcular_PrimerFecha.
    ''' </summary>
    Private cmdAnv As SqlCommand
    Private strAnv As String
    Private datFecha As Date
    'Declaracion de variables string para instrucciones SQL
    Private strFiltro As String
    'Declaracion de variables para manejo de cilos y contadores
    Private intI, intMax As Int32
    'Declaracion de variables y de objetos para manejo de datos
    Private dr1 As DataRow
    'Declaracion de variables para datos del Plu
    Private intTip, intPos, intPer, intMes, intDv As Integer
    Private strTip, strNomPlu, strNumPlu, strFechaG, strPos As String
    ''' <summary>
    ''' decTem is Sumar's output; decCan and decImp hold the current item's quantity and amount.
    ''' </summary>
    Private decTem, decCan, decImp As Decimal
    'Declaracion de variables boolean
    Private bolFecha As Boolean
    Private bLoad As Boolean

    ''' <summary>
    ''' Fills a new DataSet from strTipVta into table "tabTipVta" and keeps datTipVta and davTipVta
    ''' pointing at that table, while Finally disposes the adapter, the DataSet and the connection.
    ''' </summary>
    Private Sub Exhibe_TipVta()
        Try
            cnnBDTipVta.ConnectionString = modstrcnnBDANV
            cnnBDTipVta.Open()

            dapTipVta.SelectCommand = New SqlCommand(strTipVta, cnnBDTipVta)

            dasTipVta = New DataSet
            dapTipVta.Fill(dasTipVta, "tabTipVta")
            datTipVta = dasTipVta.Tables("tabTipVta")
            ' dasTipVta was created two lines above, so whenever execution reaches this check it
            ' passes.
            If Not dasTipVta Is Nothing Then
                davTipVta = New DataView
                davTipVta = dasTipVta.Tables("tabTipVta").DefaultView
            End If
        Catch Exp As Exception
            MessageBox.Show(Exp.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTipVta.Dispose()
            dasTipVta.Dispose()
            cnnBDTipVta.Close()
            cnnBDTipVta.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors Exhibe_TipVta using strTipVta2 and table "tabTipVta2", leaving datTipVta2 and
    ''' davTipVta2 set.
    ''' </summary>
    Private Sub Exhibe_TipVta2()
        Try
            cnnBDTipVta2.ConnectionString = modstrcnnBDANV
            cnnBDTipVta2.Open()

            dapTipVta2.SelectCommand = New SqlCommand(strTipVta2, cnnBDTipVta2)

            dasTipVta2 = New DataSet
            dapTipVta2.Fill(dasTipVta2, "tabTipVta2")
            datTipVta2 = dasTipVta2.Tables("tabTipVta2")
            If Not dasTipVta2 Is Nothing Then
                davTipVta2 = New DataView
                davTipVta2 = dasTipVta2.Tables("tabTipVta2").DefaultView
            End If

        Catch Exp As Exception
            MessageBox.Show(Exp.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapTipVta2.Dispose()
            dasTipVta2.Dispose()
            cnnBDTipVta2.Close()
            cnnBDTipVta2.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strTipVta as a non-query on cnnBDANV; the caller must load strTipVta with the statement
    ''' first, and any error is swallowed by the empty Catch.
    ''' </summary>
    Private Sub Borrar_Vista()
        Try
            cnnBDANV.ConnectionString = modstrcnnBDANV
            cnnBDANV.Open()

            cmdTipVta = New SqlCommand(strTipVta, cnnBDANV)
            dapTipVta.InsertCommand = New SqlCommand(strTipVta, cnnBDANV)
            cmdTipVta.ExecuteNonQuery()
        Catch Exp As Exception
        Finally
            dapTipVta.Dispose()
            cmdTipVta.Dispose()
            cnnBDANV.Close()
            cnnBDANV.Dispose()
        End Try
    End Sub

    Private Sub Carga_Plus()
        ' With no items nothing happens: the connection stays closed and the progress bar is
        ' untouched.
        If davPlu.Count > 0 Then
            cnnBDPlu.ConnectionString = modstrcnnBDANV
            cnnBDPlu.Open()
            ' intMax is set to the item count before Parametros_ProgressBar is called.
            intMax = davPlu.Count
            Parametros_ProgressBar()

            'Fijar Parametros para comando del Plu
            intTip = cmbTipo.SelectedIndex
            Select Case intTip
                Case 0 'Auto
                    strTip = "A"
                Case 1 'Boton
                    strTip = "B"
                Case 2 'Off
                    strTip = "O"
            End Select

            ' One progress step per item; an exception for one item is swallowed by the outer
            ' Catch, the loop continues, and that row keeps whatever aCan, aImp and aDv it already
            ' had.
            For intI = 0 To davPlu.Count - 1 'Manda al PerformStep
                PBar1.PerformStep()
                Try
                    'Ubicarse en el Plu a analizar
                    dr1 = dasPlu.Tables("tabPlu").Rows(intI)
                    'Obtiene numero del Plu
                    Try
                        ' A missing or null item number becomes an empty string, and the queries
                        ' then match an empty plu value.
                        strNumPlu = dr1.Item("aPlu")
                    Catch exp1 As Exception
                        strNumPlu = ""
                    End Try
                    'Obtiene nombre del Plu
                    If chkNomCto.Checked = False Then
                        Try
                            strNomPlu = dr1.Item("aNol").Trim
                        Catch exp2 As Exception
                            strNomPlu = 0
                        End Try
                    Else
                        Try
                            strNomPlu = dr1.Item("aNoc").Trim
                        Catch exp3 As Exception
                            strNomPlu = 0
                        End Try
                    End If

                    ' Eight-digit year, month, day text compared with AnvVtaPlu_Fecha for the day
                    ' period; it is recomputed for each row and also reused by the day totals
                    ' after the loop.
                    strFechaG = Format(dtpFecEsp.Value.Date, "yyyyMMdd")
                    ' Month number 1 to 12; the month queries carry no year condition, so month 3
                    ' sums March rows from every year in the table.
                    intMes = dtpFecEsp.Value.Month

                    ' Each period runs two or three scalar queries per item; the date condition
                    ' narrows from none (3) to month (2) to a single day (1).
                    Select Case intPer
                        Case 1
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) & " AND AnvVtaPlu_plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) & " AND AnvVtaPlu_plu = " & PreparaStr(strNumPlu)
                            End Select
                            ' decTem is copied at once because the next Sumar call overwrites it.
                            Sumar()
                            decCan = decTem
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) & " AND AnvVtaPlu_Plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) & " AND AnvVtaPlu_Plu = " & PreparaStr(strNumPlu)
                            End Select
                            Sumar()
                            decImp = decTem
                            ' The day period covers exactly one date, so the day count is fixed at
                            ' 1 instead of being queried.
                            intDv = 1
                        Case 2
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_plu = " & PreparaStr(strNumPlu)
                            End Select
                            Sumar()
                            decCan = decTem
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_Plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_Plu = " & PreparaStr(strNumPlu)
                            End Select
                            Sumar()
                            decImp = decTem
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT COUNT(AnvVtaPlu_PluFecha) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_Plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT COUNT(AnvVtaPlu_PluFecha) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_Plu = " & PreparaStr(strNumPlu)
                            End Select
                            Sumar()
                            ' COUNT of the item's rows in that month becomes the day count; a
                            ' failed query gives 0 through Sumar.
                            intDv = Convert.ToInt32(decTem)
                        Case 3
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_plu = " & PreparaStr(strNumPlu)
                            End Select
                            Sumar()
                            decCan = decTem
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strNumPlu)
                            End Select
                            Sumar()
                            decImp = decTem
                            Select Case cmbTipo.SelectedIndex
                                Case 0, 1, 2
                                    strAnv = "SELECT COUNT(AnvVtaPlu_PluFecha) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strNumPlu) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                                Case 3
                                    strAnv = "SELECT COUNT(AnvVtaPlu_PluFecha) FROM AnvVtaPlu WHERE AnvVtaPlu_Plu = " & PreparaStr(strNumPlu)
                            End Select
                            Sumar()
                            intDv = Convert.ToInt32(decTem)
                    End Select
                    ' Writing into the table row makes the values visible through davPlu for the
                    ' filter and sort below.
                    dr1("aCan") = decCan
                    dr1("aImp") = decImp
                    dr1("aDv") = intDv
                Catch Exp As Exception
                End Try
            Next

            ' Grand totals for the whole period, using the strFechaG and intMes computed in the
            ' loop, are stored in mCanDia, mImpDia and the month and year counterparts.
            Select Case intPer
                Case 1     'Carga Totales del Dia
                    Select Case cmbTipo.SelectedIndex
                        Case 0, 1, 2
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                        Case 3
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG)
                    End Select
                    Sumar()
                    mCanDia = decTem 'Variable de Totales del Dia
                    Select Case cmbTipo.SelectedIndex
                        Case 0, 1, 2
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                        Case 3
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechaG)
                    End Select
                    Sumar()
                    mImpDia = decTem 'Variable de Totales del Dia
                Case 2     'Carga Totales del Mes
                    Select Case cmbTipo.SelectedIndex
                        Case 0, 1, 2
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                        Case 3
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes)
                    End Select
                    Sumar()
                    mCanMes = decTem 'Variable de Totales del Mes
                    Select Case cmbTipo.SelectedIndex
                        Case 0, 1, 2
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                        Case 3
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE MONTH(AnvVtaPlu_Fecha) = " & PreparaStr(intMes)
                    End Select
                    Sumar()
                    mImpMes = decTem 'Variable de Totales del Mes
                Case 3      'Carga Totales del Año
                    Select Case cmbTipo.SelectedIndex
                        Case 0, 1, 2
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu WHERE AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                        Case 3
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaUnidades) FROM AnvVtaPlu "
                    End Select
                    Sumar()
                    mCanAno = decTem 'Variable de Totales del Año
                    Select Case cmbTipo.SelectedIndex
                        Case 0, 1, 2
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE AnvVtaPlu_Tipo = " & PreparaStr(strTip)
                        Case 3
                            strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu "
                    End Select
                    Sumar()
                    mImpAno = decTem 'Variable de Totales del Año
            End Select

            ' Only items with an amount above zero remain visible, so items whose queries failed
            ' or returned no sales drop out of the ranking.
            strFiltro = "(aImp > " & PreparaStr(0) & ")"
            davPlu.RowFilter = strFiltro
            ' Descending sort on quantity or amount; Carga_Vista relies on this order to number
            ' the ranks.
            If chkImp.Checked = False Then
                davPlu.Sort = "aCan DESC"
            Else
                davPlu.Sort = "aImp DESC"
            End If

            ' The connection is disposed here, and later callers set ConnectionString and reopen
            ' the same field.
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
            PBar1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Runs strAnv as a scalar on the already-open cnnBDPlu; a NULL result (SUM over no rows) and
    ''' any exception both give 0, so a failed query reads like no sales, while COUNT returns 0
    ''' directly.
    ''' </summary>
    Private Sub Sumar()
        cmdAnv = New SqlCommand(strAnv, cnnBDPlu)
        Try
            Dim chkIsNull As Object = cmdAnv.ExecuteScalar
            If IsDBNull(chkIsNull) Then
                decTem = 0
            Else
                ' The Object result converts implicitly to Decimal, which covers both SUM values
                ' and COUNT integers.
                decTem = chkIsNull
            End If
        Catch Exp As Exception
            decTem = 0
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks the filtered, sorted davPlu in order, builds a zero-padded rank, reads the item's
    ''' values with zero fallbacks and passes them to Registra_EnGrid through the shared fields.
    ''' </summary>
    Private Sub Carga_Vista()
        If davPlu.Count > 0 Then
            For intI = 0 To davPlu.Count - 1
                ' Setting the grid row and then indexing davPlu with it assumes grdPlu is bound to
                ' davPlu so the two indexes match.
                grdPlu.CurrentRowIndex = intI
                intPos = intI + 1
                ' Left-pads the rank to four digits: rank 7 becomes "0007" and rank 12 becomes
                ' "0012".
                strPos = StrDup(4 - Len(intPos.ToString.Trim), "0") & intPos.ToString.Trim
                'Obtiene numero del Plu
                Try
                    strNumPlu = davPlu.Item(grdPlu.CurrentRowIndex)("aPlu").ToString.Trim
                Catch exp1 As Exception
                    strNumPlu = ""
                End Try
                'Obtiene nombre del Plu
                If chkNomCto.Checked = False Then
                    Try
                        strNomPlu = davPlu.Item(grdPlu.CurrentRowIndex)("aNol").ToString.Trim
                    Catch exp2 As Exception
                        strNomPlu = ""
                    End Try
                Else
                    Try
                        strNomPlu = davPlu.Item(grdPlu.CurrentRowIndex)("aNoc").ToString.Trim
                    Catch exp3 As Exception
                        ' A missing short name takes the fallback set here, while a missing long
                        ' name gives an empty string.
                        strNomPlu = 0
                    End Try
                End If
                'En caso de no tener datos del Indicador pone Cero en el campo (para realizar operaciones posteriores )
                Try
                    ' A missing or DBNull value fails the conversion and falls back to 0, so later
                    ' arithmetic always gets a number.
                    decCan = davPlu.Item(grdPlu.CurrentRowIndex)("aCan")
                Catch exp4 As Exception
                    decCan = 0
                End Try
                Try
                    decImp = davPlu.Item(grdPlu.CurrentRowIndex)("aImp")
                Catch exp5 As Exception
                    decImp = 0
                End Try
                Try
                    intDv = davPlu.Item(grdPlu.CurrentRowIndex)("aDv")
                Catch exp5 As Exception
                    intDv = 0
                End Try
                Registra_EnGrid()
            Next

            ' For the full period the rows were appended, so the first existing davCdx row is
            ' deleted afterwards, with errors ignored, and mMaxReg records the item count.
            If intPer = 3 Then
                Try
                    grdCdx.CurrentRowIndex = 0
                    davCdx.Delete(grdCdx.CurrentRowIndex)
                Catch Exp As Exception
                End Try
                mMaxReg = davPlu.Count
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens cnnBDPlu so Sumar can count the dates in AnvVtaTot, stores the count in mDias, then
    ''' closes the connection.
    ''' </summary>
    Private Sub Calcular_Dias()
        cnnBDPlu.ConnectionString = modstrcnnBDANV
        cnnBDPlu.Open()

        strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot "
        Sumar()
        mDias = decTem
        cnnBDPlu.Close()
        cnnBDPlu.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the earliest AnvVtaTot date on its own connection; if the query fails, including a
    ''' NULL from an empty table that cannot convert to Date, today's date is used.
    ''' </summary>
    Private Sub Calcular_PrimerFecha()
        cnnBDAnvFec.ConnectionString = modstrcnnBDANV
        cnnBDAnvFec.Open()
        strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
        cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
        Try
            datFecha = cmdAnv.ExecuteScalar
        Catch Exp As Exception
            datFecha = Today
        End Try
        cnnBDAnvFec.Close()
        cnnBDAnvFec.Dispose()
    End Sub

    ''' <summary>
    ''' Day and month periods overwrite the columns of an existing davCdx row at index intI, so
    ''' davCdx must already hold at least as many rows as items, or the error is shown in a message
    ''' box.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Select Case intPer
            Case 1 'Carga Totales del Dia
                ' As in Carga_Vista, this assumes grdCdx is bound to davCdx so the grid index
                ' addresses the view row.
                grdCdx.CurrentRowIndex = intI
                Try
                    davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = strPos
                    davCdx.Item(grdCdx.CurrentRowIndex)("aPluDia") = strNumPlu
                    davCdx.Item(grdCdx.CurrentRowIndex)("aNomDia") = strNomPlu
                    davCdx.Item(grdCdx.CurrentRowIndex)("aUniDia") = decCan
                    davCdx.Item(grdCdx.CurrentRowIndex)("aVtaDia") = decImp
                    davCdx.Item(grdCdx.CurrentRowIndex)("aDiaDia") = intDv
                Catch exp As Exception
                    MessageBox.Show(exp.Message.ToString)
                End Try
            Case 2 'Carga Totales del Mes
                grdCdx.CurrentRowIndex = intI
                Try
                    davCdx.Item(grdCdx.CurrentRowIndex)("aPos") = strPos
                    davCdx.Item(grdCdx.CurrentRowIndex)("aPluMes") = strNumPlu
                    davCdx.Item(grdCdx.CurrentRowIndex)("aNomMes") = strNomPlu
                    davCdx.Item(grdCdx.CurrentRowIndex)("aUniMes") = decCan
                    davCdx.Item(grdCdx.CurrentRowIndex)("aVtaMes") = decImp
                    davCdx.Item(grdCdx.CurrentRowIndex)("aDiaMes") = intDv
                Catch exp As Exception
                    MessageBox.Show(exp.Message.ToString)
                End Try
            ' The full period appends a new row per item with the day and month columns blanked,
            ' so only the year columns carry data.
            Case 3 'Carga Totales del Año
                Try
                    Dim mrow As DataRowView
                    ' AddNew creates a pending row, and EndEdit commits it to the view.
                    mrow = davCdx.AddNew
                    mrow.BeginEdit()
                    mrow("aPos") = strPos
                    mrow("aPluDia") = ""
                    mrow("aNomDia") = ""
                    mrow("aUniDia") = 0
                    mrow("aVtaDia") = 0
                    mrow("aDiaDia") = 0
                    mrow("aPluMes") = ""
                    mrow("aNomMes") = ""
                    mrow("aUniMes") = 0
                    mrow("aVtaMes") = 0
                    mrow("aDiaMes") = 0
                    mrow("aPluAno") = strNumPlu
                    mrow("aNomAno") = strNomPlu
                    mrow("aUniAno") = decCan
                    mrow("aVtaAno") = decImp
                    mrow("aDiaAno") = intDv
                    mrow.EndEdit()
                Catch exp As Exception
                    MessageBox.Show(exp.Message.ToString)
                End Try
        End Select
    End Sub

    ''' <summary>
    ''' The results frame and the calculate button are shown and enabled only while chkCto is
    ''' checked.
    ''' </summary>
    Private Sub chkCto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCto.CheckedChanged
        If chkCto.Checked = False Then
            fraRes.Visible = False
            CalcularToolStripButton1.Enabled = False
        Else
            fraRes.Visible = True
            CalcularToolStripButton1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Ignored until bolFecha is True; with bLoad True the rebuild is skipped but the calculate
    ''' button still follows chkCto.
    ''' </summary>
    Private Sub dtpFechaIni_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaIni.ValueChanged
        If bolFecha = True Then
            If bLoad = False Then
                ' Exhibe_grid runs before Procesa_grid, under a wait cursor that is restored
                ' afterwards.
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            End If
            If chkCto.Checked = True Then
                CalcularToolStripButton1.Enabled = True
            Else
                CalcularToolStripButton1.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rules as the start-date handler: bolFecha gates it, bLoad skips the rebuild, and chkCto
    ''' drives the button.
    ''' </summary>
    Private Sub dtpFechaFin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFechaFin.ValueChanged
        If bolFecha = True Then
            If bLoad = False Then
                Cursor.Current = Cursors.WaitCursor
                Exhibe_grid()
                Procesa_grid()
                Cursor.Current = Cursors.Default
            End If
            If chkCto.Checked = True Then
                CalcularToolStripButton1.Enabled = True
            Else
                CalcularToolStripButton1.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the date handlers, only bLoad gates this rebuild; bolFecha is not checked.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        If bLoad = False Then
            Cursor.Current = Cursors.WaitCursor
            Exhibe_grid()
            Procesa_grid()
            Cursor.Current = Cursors.Default
        End If
    End Sub

End Class
