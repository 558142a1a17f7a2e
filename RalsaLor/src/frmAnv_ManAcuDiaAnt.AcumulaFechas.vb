' Accumulates a range of days into the Anv tables, then rebuilds monthly summaries, updating two
' progress bars and status labels as it goes. Acumula_Fechas runs the per-day steps for
' intMaxFecha days starting at datFecha. It then removes days whose AnvVtaTot amount is zero
' through Borrar_VtasCero, and calls Finalizar to write totals plus per-location, per-hour and
' per-PLU concentrates month by month. Methods communicate through form-level fields: a caller
' sets strAnv, strPlu, strLoc, strHor or intLoc, and the next call reads them, so the order of
' assignments before each call matters.
Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    Dim cnnBDAnv As New System.Data.SqlClient.SqlConnection
    ''' <summary>
    ''' Second connection. The Borrar_Plus* deletes run on it, so cnnBDAnv is not the only open
    ''' connection during Finalizar.
    ''' </summary>
    Dim cnnBDAnvPlu As New System.Data.SqlClient.SqlConnection
    Dim dapPlu As New System.Data.SqlClient.SqlDataAdapter
    Dim strPlu As String
    Dim dapVenta As New System.Data.SqlClient.SqlDataAdapter
    Dim dasVenta As DataSet
    Dim strVenta As String
    Dim davVenta As DataView
    Dim datVenta As DataTable
    Dim dapAnv As New System.Data.SqlClient.SqlDataAdapter
    Dim strAnv As String
    Dim cmdDatos As System.Data.SqlClient.SqlCommand
    Dim darDatos As System.Data.SqlClient.SqlDataReader
    Dim strDatos As String
    Dim bolExisteRegistro As Boolean
    ''' <summary>
    ''' Location selector for the concentrate routines. 0 means all locations together; 1 to 15
    ''' picks one location.
    ''' </summary>
    Dim intLoc As Integer
    Dim intHor As Integer
    Dim intPluDif As Integer

    'Ago08
    Dim intDiasAcum As Integer
    Dim intMax As Integer
    Dim strLoc As String
    Dim strPluLoc As String
    Dim strNumPlu As String
    Dim strFecha As String
    Dim strFechag As String
    Dim decVenta As Decimal
    Dim intMes As Integer
    Dim strHor As String
    Dim intRep As Integer
    Dim strRep As String
    Dim strNol As String
    Dim strNoc As String
    ''' <summary>
    ''' Day being processed. It advances by one day per loop pass whether or not that day succeeded.
    ''' </summary>
    Dim datFecha As Date
    ''' <summary>
    ''' Loop counter over days. Divided by intMaxFecha, it gives the percentage shown in lblAvance.
    ''' </summary>
    Dim intFecha As Long
    Dim intMaxFecha As Long
    Dim strBKmmddaaaa As String
    Dim strAaaammdd As String
    ''' <summary>
    ''' Set when any AnvVtaTot row with a zero amount is found. Together with intDiasAcum, it
    ''' decides whether Finalizar runs.
    ''' </summary>
    Dim bolVtaCero As Boolean
    Dim strRepLoc As String
    Dim strHorLoc As String
    Dim strOrd As String
    Dim StrSel As String
    Dim intZro As Integer
    ''' <summary>
    ''' Number of zero-sale days actually deleted. Borrar_Venta takes one back when its delete
    ''' throws.
    ''' </summary>
    Dim intVtaZro As Integer
    Dim dr1 As DataRow
    Dim strFechagRp As String
    ''' <summary>
    ''' Set by Leer_AnvTit when reading the titles of a report number fails, so Finalizar skips that
    ''' number.
    ''' </summary>
    Dim bolErrTit As Boolean

    ''' <summary>
    ''' Runs the whole accumulation: a per-day loop, deletion of zero-sale days, the finalize phase,
    ''' then a summary shown or logged according to mMet.
    ''' </summary>
    Private Sub Acumula_Fechas()
        ' The connection string is assigned before every Open, because the same connection objects
        ' are closed and disposed between phases.
        cnnBDAnv.ConnectionString = modstrcnnBDANV
        cnnBDAnv.Open()
        'Mar10
        cnnBDAnvPlu.ConnectionString = modstrcnnBDANV
        cnnBDAnvPlu.Open()

        'ago08
        For intFecha = 1 To intMaxFecha
            Try
                ' AnvPlu is emptied before each day, whose distinct PLUs it counts. If this fails, a
                ' message is shown but the day still runs.
                strPlu = "DELETE FROM AnvPlu"

                dapPlu.DeleteCommand = New System.Data.SqlClient.SqlCommand(strPlu, cnnBDAnv)
                strDatos = strPlu
                ' The DELETE text is placed in strDatos before Actualiza_datos is called.
                Actualiza_datos()

            Catch excGen As Exception
                MessageBox.Show(excGen.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapPlu.Dispose()
            End Try

            strFecha = datFecha.ToString
            PBar2.PerformStep()
            ' strFecha comes from datFecha.ToString, so the first 10 characters hold the date part
            ' in the current culture's format.
            lblFecMsg.Text = Mid(strFecha, 1, 10)
            ' Progress is the fraction of days done. For example, day 3 of 8 gives 0.375, shown as
            ' 37.5%.
            lblAvance.Text = Format(intFecha / intMaxFecha, "##0.0%").ToString
            Try
                'dic08
                strBKmmddaaaa = "BK" & Format(datFecha.Month, "00") & Format(datFecha.Day, "00") & datFecha.Year & ".zip"
                ' Takes characters 7 to 10 (year), 3 to 4 (month) and 5 to 6 (day) from the BK
                ' name. For the same example, this gives the year followed by 0305.
                strAaaammdd = Mid$(strBKmmddaaaa, 7, 4) & Mid$(strBKmmddaaaa, 3, 2) & Mid$(strBKmmddaaaa, 5, 2)

                strFechag = Format(datFecha.Date, "yyyyMMdd")
                'Ago08
                strFechagRp = strFechag

                ' The three steps run in this order for each day and read strFechag, strAaaammdd
                ' and strBKmmddaaaa from the fields set just above.
                Cargar_Salones()
                Proceso_iniciar()
                Borrar_BKmmddaaaa()
            Catch excc As Exception
                Avisar_Error(excc)
            End Try

            ' The date advances even when the day fails, because errors above are reported and
            ' not rethrown. A failed day is skipped and never retried.
            datFecha = datFecha.AddDays(1)
        Next intFecha

        cnnBDAnv.Close()
        cnnBDAnv.Dispose()
        'Mar10
        cnnBDAnvPlu.Close()
        cnnBDAnvPlu.Dispose()

        'Nov 2012
        bolVtaCero = False
        intVtaZro = 0
        Call Borrar_VtasCero()

        cnnBDAnv.ConnectionString = modstrcnnBDANV
        cnnBDAnv.Open()
        'Mar10
        cnnBDAnvPlu.ConnectionString = modstrcnnBDANV
        cnnBDAnvPlu.Open()

        ' Finalizar runs when at least one day was accumulated or a zero-sale day was deleted.
        ' Even then, it is skipped when modVecRep starts with 1.
        If intDiasAcum = 0 And bolVtaCero = False Then
        Else
            Select Case Mid(modVecRep, 1, 1)
                Case "1"    ' Si está efectuandose acumulación proviniente de reasignación de grupos o departamentos no debe afectar plus x ejem iva globales
                Case Else
                    Finalizar()
            End Select
        End If

        If intDiasAcum = 0 Then
        Else
            ' Limite_Fechas is called only when some day was accumulated.
            Limite_Fechas()
        End If

        cnnBDAnv.Close()
        cnnBDAnv.Dispose()
        'Mar10
        cnnBDAnvPlu.Close()
        cnnBDAnvPlu.Dispose()

        PBar2.Visible = False
        PBar1.Visible = False
        lblAcuDia.Visible = False
        lblFecMsg.Visible = False
        lblAvance.Visible = False
        Cursor.Current = Cursors.Default

        If intVtaZro > 0 Then
            ' Different picker values mean a range was requested, so the message reports
            ' accumulated versus requested days.
            If dtpFecha1.Value <> dtpFecha2.Value Then
                strMsgLog = "Fueron acumulados " & intDiasAcum.ToString & " días, de " & intMaxFecha.ToString & " solicitados" & Chr(13) & "Fueron borrados " & intVtaZro.ToString & " días sin Venta"
            Else
                strMsgLog = "Fueron borrados " & intVtaZro.ToString & " días sin Venta"
            End If
        Else
            ' A single day is reported as accumulated only when it was; otherwise the counts say 0.
            If dtpFecha1.Value <> dtpFecha2.Value Or intDiasAcum = 0 Then
                strMsgLog = "Fueron acumulados " & intDiasAcum.ToString & " días, de " & intMaxFecha.ToString & " solicitados" & Chr(13)
            Else
                strMsgLog = "Fue acumulado el día " & dtpFecha2.Value.ToShortDateString & ""
            End If
        End If
        ' mMet 0 lo muestra; 1 (desatendido) lo graba en la bitácora y cierra la forma
        Select Case mMet
            Case 0
                Beep()
                MessageBox.Show(strMsgLog, "Fin de proceso", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case 1
                Grabar_ErrLog()
                ' Close goes through Invoke so that it runs on the form's thread.
                Me.Invoke(New MethodInvoker(AddressOf Close))
        End Select
    End Sub

    ''' <summary>
    ''' Loads every AnvVtaTot row through Exhibe_grid and, for each row whose amount is zero, counts
    ''' it and calls Borrar_Venta.
    ''' </summary>
    Private Sub Borrar_VtasCero()
        Exhibe_grid()

        cnnBDAnv.ConnectionString = modstrcnnBDANV
        cnnBDAnv.Open()
        'Mar10
        cnnBDAnvPlu.ConnectionString = modstrcnnBDANV
        cnnBDAnvPlu.Open()

        ' The loop bound comes from davVenta, while rows are read from the table by index. This
        ' relies on the default view being unfiltered and unsorted, so both match one to one.
        For intZro = 0 To davVenta.Count - 1
            lblAcuDia.Text = "Revisando Venta 0"
            lblAvance.Text = Format((intZro + 1) / davVenta.Count, "##0.0%").ToString

            dr1 = dasVenta.Tables("tblVenta").Rows(intZro)
            decVenta = dr1.Item("avtImp")
            strFechag = dr1.Item("avtFecha")
            ' The row's date is rewritten as yyyyMMdd in strFechag, the same form the day loop
            ' uses.
            strFechag = Format(CDate(strFechag), "yyyyMMdd")
            If decVenta = 0 Then
                bolVtaCero = True
                intVtaZro = intVtaZro + 1
                lblAcuDia.Text = "Borrando Venta 0"
                Borrar_Venta()
            End If
        Next intZro

        cnnBDAnv.Close()
        'Mar10
        cnnBDAnvPlu.Close()
    End Sub

    ''' <summary>
    ''' Deletes one zero-sale day through Borrar_plus, after refreshing the BK name fields from
    ''' datFecha.
    ''' </summary>
    Private Sub Borrar_Venta()
        Dim excGen As Exception

        strFecha = datFecha.ToString
        PBar1.PerformStep()
        lblFecMsg.Text = Mid(strFechag, 1, 10)
        Try
            strBKmmddaaaa = "BK" & Format(datFecha.Month, "00") & Format(datFecha.Day, "00") & datFecha.Year & ".zip"
            strAaaammdd = Mid$(strBKmmddaaaa, 7, 4) & Mid$(strBKmmddaaaa, 3, 2) & Mid$(strBKmmddaaaa, 5, 2)

            Borrar_plus()

        Catch excGen
            ' A failed delete is taken back out of intVtaZro, so the final message counts only
            ' days that were removed.
            intVtaZro = intVtaZro - 1
            Avisar_Error(excGen)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the concentrates in five labelled stages. Before each Parametros_ProgressBar call,
    ''' intMax is set to the step count for that stage.
    ''' </summary>
    Private Sub Finalizar()
        lblFecMsg.Text = ""

        lblAcuDia.Text = "Finalizando 1/5"
        intMax = 48
        ' intLoc = 0 makes Grabar_Concentrados work on all locations together.
        intLoc = 0
        Parametros_ProgressBar()
        Grabar_Concentrados()

        lblAcuDia.Text = "Finalizando 2/5"
        intMax = 432
        Parametros_ProgressBar()

        strOrd = ""
        StrSel = ""
        ' Each location 1 to 15 is turned into strLoc and passed through Reasignar_strLoc before
        ' its concentrates are written.
        For intLoc = 1 To 15
            strLoc = intLoc.ToString
            Reasignar_strLoc()
            Grabar_Concentrados()
        Next intLoc

        ' Report numbers 01 to 60 are read from AnvTit. Their order and selection text is copied
        ' to every location's AnvTitConc row, keyed by report number plus strLoc.
        For intRep = 1 To 60
            strRep = Format(intRep, "00").ToString
            Leer_AnvTit()
            If bolErrTit Then Continue For
            For intLoc = 1 To 15
                strLoc = intLoc.ToString
                Reasignar_strLoc()
                strRepLoc = strRep & strLoc
                Actualiza_AnvTitConc()
            Next intLoc
        Next intRep

        lblAcuDia.Text = "Finalizando 3/5"
        intMax = 24
        ' The loops above leave intLoc at 16, so it is reset to 0 to make Grabar_ConcentradosHora
        ' query the all-location hour table.
        intLoc = 0
        Parametros_ProgressBar()
        Grabar_ConcentradosHora()

        lblAcuDia.Text = "Finalizando 4/5"
        intMax = 216
        Parametros_ProgressBar()
        For intLoc = 1 To 15
            strLoc = intLoc.ToString
            Reasignar_strLoc()
            Grabar_ConcentradosHora()
        Next intLoc

        lblAcuDia.Text = "Finalizando 5/5"
        strAnv = "SELECT COUNT(aPlu) FROM vwAnvFecPluLoc"
        ' The count query is placed in strAnv before Calcular_PlusVendidos. Its result in
        ' intPluDif sizes the last progress bar.
        Calcular_PlusVendidos()
        intMax = intPluDif
        Parametros_ProgressBar()

        ' Both PLU-by-location concentrate tables are emptied before Grabar_ConcentradosPluLoc
        ' refills them.
        Borrar_PlusLocC()
        Borrar_PlusLocUC()
        Grabar_ConcentradosPluLoc()
    End Sub

    ''' <summary>
    ''' Loads all AnvVtaTot rows into dasVenta, with derived ratio columns, and exposes them through
    ''' davVenta. Errors are shown in a message box.
    ''' </summary>
    Private Sub Exhibe_grid()
        Dim excGen As Exception

        Try
            cnnBDAnv.ConnectionString = modstrcnnBDANV
            cnnBDAnv.Open()

            ' Each divisor gets .01 added, so a zero count cannot raise a division error. An
            ' amount of 100 with 0 accounts gives 100 / 0.01 = 10000.
            strVenta = "SELECT  AnvVtaTot_Fecha AS avtFecha, AnvVtaTot_Importe AS avtImp, AnvVtaTot_Unidades AS avtUni, AnvVtaTot_PlusDif AS avtDif, AnvVtaTot_PlusTotal AS avtMen, AnvVtaTot_AjustesImporte AS avtAju, AnvVtaTot_AjustesRegistros AS avtAjr, AnvVtaTot_Cuentas AS avtCue, AnvVtaTot_Notas AS avtNot, AnvVtaTot_Personas AS avtPer, AnvVtaTot_CancImporte AS avtCai, AnvVtaTot_CancUnidades AS avtCau, AnvVtaTot_CancRegistros AS avtCar, AnvVtaTot_Iva AS avtIva, AnvVtaTot_Propina AS avtPro, AnvVtaTot_Abierto AS avtAbi, AnvVtaTot_PlusDif / (AnvVtaTot_PlusTotal + .01) AS avtPpd, AnvVtaTot_AjustesImporte / (AnvVtaTot_Importe + AnvVtaTot_Iva + .01) AS avtPaj, AnvVtaTot_Importe / (AnvVtaTot_Cuentas + .01) AS avtPcu, AnvVtaTot_Importe / (AnvVtaTot_Notas + .01) AS avtPno, AnvVtaTot_Importe / (AnvVtaTot_Personas + .01) AS avtPpe, AnvVtaTot_Importe + AnvVtaTot_Iva AS avtBru, AnvVtaTot_Importe / (AnvVtaTot_Unidades + .01) AS avtPpl, DAY(AnvVtaTot_Fecha) AS avtDia FROM    dbo.AnvVtaTot"
            dapVenta.SelectCommand = New System.Data.SqlClient.SqlCommand(strVenta, cnnBDAnv)

            dasVenta = New DataSet()
            dapVenta.Fill(dasVenta, "tblVenta")

            datVenta = dasVenta.Tables("tblVenta")

            If dasVenta IsNot Nothing Then
                davVenta = New DataView()
                davVenta = dasVenta.Tables("tblVenta").DefaultView
            End If

        Catch excGen
            MessageBox.Show(excGen.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapVenta.Dispose()
            dasVenta.Dispose()
            cnnBDAnv.Close()
            cnnBDAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first AnvTit row for strRep into strOrd and StrSel. bolExisteRegistro and
    ''' bolErrTit report the outcome.
    ''' </summary>
    Private Sub Leer_AnvTit()
        Dim excGen As System.Exception
        bolExisteRegistro = False
        bolErrTit = False

        ' Clearing first means a report number with no AnvTit row leaves both texts empty.
        ' Finalizar still writes those empty values to AnvTitConc.
        strOrd = ""
        StrSel = ""
        Try
            strPlu = "SELECT * FROM AnvTit WHERE AnvTit_Rep = " & PreparaStr(strRep)
            cmdDatos = New System.Data.SqlClient.SqlCommand(strPlu, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()

            If darDatos.HasRows Then
                If darDatos.Read Then
                    bolExisteRegistro = True
                    ' Columns are taken by position from SELECT *, so this depends on AnvTit's
                    ' column order. A NULL here throws, the error is reported, and the titles are
                    ' not copied.
                    strOrd = darDatos.GetString(3)
                    StrSel = darDatos.GetString(4)
                End If
            End If

        Catch excGen
            bolErrTit = True
            Avisar_Error(excGen)
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes strOrd and StrSel into the AnvTitConc row whose key equals strRepLoc, passing the
    ''' UPDATE text to Actualiza_datos through strDatos.
    ''' </summary>
    Private Sub Actualiza_AnvTitConc()
        Dim excGen As Exception

        Try
            strAnv = "UPDATE AnvTitConc SET AnvTitConc_Ord = " & PreparaStr(strOrd) & " ,AnvTitConc_Sel = " & PreparaStr(StrSel) & " WHERE AnvTitConc_RepLoc = " & PreparaStr(strRepLoc)
            dapAnv.UpdateCommand = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Actualiza_datos()

        Catch excGen
            Avisar_Error(excGen)
        Finally
            'Feb09
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Empties AnvPluC, then for each PLU in vwAnvFecPlu sums sales for each month 1 to 12 and
    ''' writes one record with Graba_RegistroPlu. An error ends the pass without a message.
    ''' </summary>
    Private Sub Grabar_ConcentradosPlu()
        Dim excGen As System.Exception

        Borrar_PlusC()

        Try
            strAnv = "SELECT * FROM vwAnvFecPlu"
            cmdDatos = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()

            Do While darDatos.Read
                PBar1.PerformStep()
                strPlu = darDatos.GetString(0).Trim
                strNol = darDatos.GetString(1).Trim
                strNoc = darDatos.GetString(2).Trim
                ' Iniciar_VecVta is called before the monthly sums for each PLU, so the 12 monthly
                ' sums start fresh.
                Iniciar_VecVta()
                For intMes = 1 To 12
                    strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE Month(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaPlu_Plu = " & PreparaStr(strPlu)
                    Suma_Concentrados()
                Next intMes
                Graba_RegistroPlu()
            Loop

        Catch excGen
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' For each PLU and location row in vwAnvFecPluLoc, computes 12 monthly amount sums and writes
    ''' them, then 12 monthly unit sums and writes them as a separate record.
    ''' </summary>
    Private Sub Grabar_ConcentradosPluLoc()
        ' sólo pasa ventas
        Dim excGen As System.Exception

        Try
            strAnv = "SELECT * FROM vwAnvFecPluLoc"
            cmdDatos = New System.Data.SqlClient.SqlCommand(strAnv, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader()

            Do While darDatos.Read
                PBar1.PerformStep()
                strNumPlu = darDatos.GetString(0).Trim
                strNol = darDatos.GetString(1).Trim
                strNoc = darDatos.GetString(2).Trim
                ' The location is read from column 11 of the view by position.
                strLoc = darDatos.GetString(11).Trim
                ' Key is the PLU followed by the location. PLU 123 at location 4 gives 1234.
                strPluLoc = strNumPlu & strLoc
                Iniciar_VecVta()
                For intMes = 1 To 12
                    strAnv = "SELECT SUM(AnvVtaPluLoc_VtaImporte) FROM AnvVtaPluLoc WHERE Month(AnvVtaPluLoc_Fecha) = " & intMes & " AND AnvVtaPluLoc_Loc = " & PreparaStr(strLoc) & " AND AnvVtaPluLoc_Plu = " & PreparaStr(strNumPlu)
                    Suma_ConcentradosPlu()
                Next intMes
                Graba_RegistroPluLoc()
                ' Iniciar_VecVta is called again between the amount pass and the unit pass.
                Iniciar_VecVta()
                For intMes = 1 To 12
                    strAnv = "SELECT SUM(AnvVtaPluLoc_VtaUnidades) FROM AnvVtaPluLoc WHERE Month(AnvVtaPluLoc_Fecha) = " & intMes & " AND AnvVtaPluLoc_Loc = " & PreparaStr(strLoc) & " AND AnvVtaPluLoc_Plu = " & PreparaStr(strNumPlu)
                    Suma_ConcentradosPlu()
                Next intMes
                Graba_RegistroPluLocU()
            Loop

        Catch excGen
        Finally
            cmdDatos.Dispose()
            If darDatos IsNot Nothing Then darDatos.Close()
        End Try
        ' sólo pasa ventas
    End Sub

    ''' <summary>
    ''' Only builds the grouped query for month intMes and location strLoc into strAnv. Nothing is
    ''' executed here.
    ''' </summary>
    Private Sub Calcular_Vista()
        'sólo pasa ventas
        strAnv = "SELECT      AnvVtaPluLoc_Plu AS aPlu, MONTH(AnvVtaPluLoc_Fecha) AS aMes, AnvVtaPluLoc_Loc AS aLoc, MIN(AnvVtaPluLoc_NombLar) AS aNol, MIN(AnvVtaPluLoc_NombCor) AS aNoc, SUM(AnvVtaPluLoc_VtaImporte) AS aImp, SUM(AnvVtaPluLoc_VtaUnidades) AS aCan" & _
                " FROM       dbo.AnvVtaPluLoc GROUP BY   AnvVtaPluLoc_Plu, MONTH(AnvVtaPluLoc_Fecha), " & _
                "AnvVtaPluLoc_Loc HAVING     (MONTH(AnvVtaPluLoc_Fecha) = " & intMes & ") AND " & _
                "(AnvVtaPluLoc_Loc = " & PreparaStr(strLoc) & ")"
    End Sub

    ''' <summary>
    ''' Empties AnvPluC on cnnBDAnvPlu, showing any error in a message box.
    ''' </summary>
    Private Sub Borrar_PlusC()
        'sólo pasa ventas
        Dim excGen As Exception
        Try
            strPlu = "DELETE FROM AnvPluC"
            dapPlu.DeleteCommand = New System.Data.SqlClient.SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Actualiza_datosPlu()

        Catch excGen
            MessageBox.Show(excGen.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Empties AnvPluLocC on cnnBDAnvPlu, in the same pattern as Borrar_PlusC.
    ''' </summary>
    Private Sub Borrar_PlusLocC()
        Dim excGen As Exception

        Try
            strPlu = "DELETE FROM AnvPluLocC"

            dapPlu.DeleteCommand = New System.Data.SqlClient.SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Actualiza_datosPlu()

        Catch excGen
            MessageBox.Show(excGen.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Empties AnvPluLocUC on cnnBDAnvPlu, in the same pattern as Borrar_PlusC.
    ''' </summary>
    Private Sub Borrar_PlusLocUC()
        Dim excGen As Exception

        Try
            strPlu = "DELETE FROM AnvPluLocUC"

            dapPlu.DeleteCommand = New System.Data.SqlClient.SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Actualiza_datosPlu()

        Catch excGen
            MessageBox.Show(excGen.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each hour 00 to 23, sums 12 monthly amounts and writes one record with
    ''' Graba_RegistroHora. PBar1 advances 24 steps per call.
    ''' </summary>
    Private Sub Grabar_ConcentradosHora()
        For intHor = 0 To 23
            PBar1.PerformStep()
            strHor = Format(intHor, "00").ToString
            Iniciar_VecVta()
            For intMes = 1 To 12
                ' With intLoc = 0, the all-location hour table AnvVtaHor is summed. Otherwise
                ' AnvVtaHorLoc is filtered by strLoc.
                If intLoc = 0 Then
                    strAnv = "SELECT SUM(AnvVtaHor_Importe) FROM AnvVtaHor WHERE Month(AnvVtaHor_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaHor_Hora = " & PreparaStr(strHor)
                Else
                    strRepLoc = strHor & strLoc
                    strAnv = "SELECT SUM(AnvVtaHorLoc_Importe) FROM AnvVtaHorLoc WHERE Month(AnvVtaHorLoc_Fecha) = " & PreparaStr(intMes) & " AND AnvVtaHorLoc_Hora = " & PreparaStr(strHor) & " AND AnvVtaHorLoc_Loc = " & PreparaStr(strLoc)
                End If
                Suma_Concentrados()
            Next intMes
            ' Record key is the two-digit hour followed by strLoc. Hour 7 at location 12 gives
            ' 0712.
            strHorLoc = strHor & strLoc
            Graba_RegistroHora()
        Next intHor
    End Sub

End Class
