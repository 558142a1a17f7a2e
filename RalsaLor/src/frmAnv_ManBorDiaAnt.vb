' Deletes the sales data of a chosen range of days and then rebuilds the monthly summary tables
' from the rows that remain. Loading the form limits both date pickers to the oldest and newest
' dates in AnvVtaTot. The start button checks the range, sizes the progress bar to the number of
' days and queues Borra_Fechas on the form's thread. Borra_Fechas calls Borrar_plus once per day,
' then recomputes the twelve-month report rows for the whole business and for locations 1 to 9,
' the hourly rows and the rows per strNumPlu and location. Procedures pass data through shared
' fields: strAnv or strDatos carry the SQL, intMes and intLoc pick the month slot and scope, and
' decVecVta holds the twelve values a writer sends. Two connections stay open through the run so
' commands can execute on one while a reader is open on the other.
Option Explicit On
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports VB = Microsoft.VisualBasic
Imports System.Threading
Imports System.Math
Imports System.Text

''' <summary>
''' Apart from the two event handlers and PreparaStr, no procedure takes parameters. Each one reads
''' and writes the fields below, so the order of calls in Borra_Fechas is what carries values from
''' one step to the next.
''' </summary>
Public Class frmAnv_ManBorDiaAnt

    'Forma: frmAnv_ManBorDiaAnt

    'Objetivo: Borrar los días anteriores.

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Main connection. Borra_Fechas opens it and closes it when the run ends. The deletes, the
    ''' monthly sums, the title updates and the readers over AnvTit and the views all run on it.
    ''' </summary>
    Dim cnnBDAnv As New SqlConnection
    ''' <summary>
    ''' A second connection to the same database. While darDatos holds a reader open on cnnBDAnv,
    ''' the per-row sums and inserts run here, because a connection with an open SqlDataReader
    ''' cannot run another command unless multiple active result sets are enabled.
    ''' </summary>
    Dim cnnBDAnvPlu As New SqlConnection
    ''' <summary>
    ''' The adapters only receive a command object and are then disposed. No adapter is filled or
    ''' updated. The SQL itself runs through Actualiza_datos or Actualiza_datosPlu, which build
    ''' their own commands from strDatos.
    ''' </summary>
    Dim dapAnv As New SqlDataAdapter
    Dim dasAnv As New DataSet
    Dim cmdAnv As New SqlCommand
    Dim strAnv As String
    Dim cmdDatos As New SqlCommand
    ''' <summary>
    ''' A single reader shared by Leer_AnvTit, Grabar_ConcentradosPlu and Grabar_ConcentradosPluLoc.
    ''' Each closes it when done, and cnnBDAnv can run nothing else while it is open.
    ''' </summary>
    Dim darDatos As SqlDataReader
    Dim strDatos As String
    Dim dapPlu As New SqlDataAdapter
    Dim dapMro As New SqlDataAdapter
    Dim dasMro As New DataSet
    ''' <summary>
    ''' Used only by Limite_Fechas, which opens, closes and disposes it during Load.
    ''' </summary>
    Dim cnnBDAnvFec As New SqlConnection
    ''' <summary>
    ''' Oldest and newest AnvVtaTot dates, or today when a query fails. Both pickers take these as
    ''' their bounds.
    ''' </summary>
    Dim datFecha1, datFecha2 As Date
    Dim bolExisteRegistro As Boolean = False
    Dim bolError As Boolean = False
    Dim intDiasAcum As Integer
    ''' <summary>
    ''' Maximum for PBar1. Each phase of Borra_Fechas sets it to that phase's step count before
    ''' calling Parametros_ProgressBar2.
    ''' </summary>
    Dim intMax As Integer = 10000
    Dim strPlu As String
    Dim strFecha, strFechag, strMro As String
    Dim datFecha As Date
    ''' <summary>
    ''' intFecha runs from 1 to intMaxFecha. intMaxFecha is the inclusive day count between the
    ''' pickers, so it is at least 1 once the range check has passed.
    ''' </summary>
    Dim intFecha, intMaxFecha As Long
    ''' <summary>
    ''' This starting text is replaced for every day in Borra_Fechas.
    ''' </summary>
    Dim strBKmmddaaaa As String = "BKmmddaaaa.zip"
    Dim strAaaammdd As String
    ''' <summary>
    ''' Arrays declared with upper bound 12 have 13 slots. Only slots 1 to 12 are used, one per
    ''' calendar month. decVecVta holds the report being written. The other arrays keep copies of
    ''' earlier reports' monthly figures that later, derived reports divide by.
    ''' </summary>
    Dim decVecVta(12), decVSub(12), decVIva(12), decVTot(12), decVTar(12) As Decimal
    Dim decVCai(12), decVCar(12), decValor As Decimal, decVDia(12), decVCta(12) As Decimal
    Dim decVNot(12), decVCli(12), decVPlu(12), decVAli(12), decVBeb(12), decVOtr(12), decVTan(12) As Decimal
    ''' <summary>
    ''' strRep is the two-digit report code that keys AnvTit. strRepLoc appends the location digit,
    ''' so report 05 at location 3 becomes 053. strHor is the hour as 00 to 23.
    ''' </summary>
    Dim strRep, strHora, strNol, strNoc, strHor As String
    Dim strRepLoc As String
    Dim strOrd, strSel, strNumPlu, strLoc, strPluLoc As String
    ''' <summary>
    ''' intLoc selects the scope: 0 writes whole-business rows, and 1 to 9 write one location's
    ''' rows. A For loop over 1 To 9 leaves it at 10, so Borra_Fechas sets it back to 0 before each
    ''' whole-business phase.
    ''' </summary>
    Dim intMes, intI, intPluDif, intHor, intLoc, intRep, intDia As Integer

    ''' <summary>
    ''' Fills the picker bounds first, then sizes, centers and decorates the form. The logo and the
    ''' icon each sit in their own Try, so if one fails the other is still set.
    ''' </summary>
    Private Sub frmAnv_ManBorDiaAnt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Must run before the user can pick dates. It sets MinDate and MaxDate from the data, so
        ' the pickers cannot select a day outside the stored range.
        Limite_Fechas()
        'Esto se pone en el load
        Control.CheckForIllegalCrossThreadCalls = False

        'Redimensionando el formularios
        Dim formulario As New claseResizeForm
        ' The resizer receives the form itself together with mWidht and mHeight as they stand.
        formulario.ResizeForm(Me, mWidht, mHeight)

        Me.CenterToScreen()
        Dim a As New claseLogoSierra
        ' Loads the pictures that the two guarded assignments below then read from the same
        ' object.
        a.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = a.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = a.clase_icon
        Catch ex As Exception

        End Try
    End Sub

#Region "Procedimientos"
    ''' <summary>
    ''' Runs the whole job after the click handler has returned: the per-day deletes, then five
    ''' finishing phases with the progress bar reset for each, then both connections are closed and
    ''' the user is told how many days went. The phases must keep this order because each rebuild
    ''' reads tables that Borrar_plus has just thinned or emptied, and the later phases depend on
    ''' intLoc being reset between them.
    ''' </summary>
    Private Sub Borra_Fechas()
        cnnBDAnv.ConnectionString = modstrcnnBDANV
        ' Both opens sit outside any Try. If the database cannot be reached, the exception leaves
        ' before any row is deleted.
        cnnBDAnv.Open()
        cnnBDAnvPlu.ConnectionString = modstrcnnBDANV
        cnnBDAnvPlu.Open()

        ' datFecha starts at the first picker date and moves forward one day per pass, so pass n
        ' handles the first date plus n−1 days. For a range from the 3rd to the 5th of a month,
        ' intMaxFecha is 3 and the passes cover the 3rd, the 4th and the 5th.
        For intFecha = 1 To intMaxFecha
            strFecha = datFecha.ToString
            Me.PBar1.PerformStep()
            ' Shows the first ten characters of the culture-formatted date and time text. That is
            ' the date part when the short date format is ten characters long.
            Me.lblFecMsg.Text = VB.Mid(strFecha, 1, 10)
            ' The % in the format multiplies by 100, so on pass 2 of 4 the fraction 0.5 shows as
            ' 50.0%.
            Me.lblAvance.Text = VB.Format((intFecha / intMaxFecha), "##0.0%").ToString

            Try
                ' For month 3, day 5 and a four-digit year YYYY this gives BK0305YYYY.zip. The
                ' next line takes characters 7–10, 3–4 and 5–6 of it to rebuild YYYY0305.
                strBKmmddaaaa = "BK" & VB.Format(datFecha.Month, "00") & VB.Format(datFecha.Day, "00") & datFecha.Year & ".zip"
                strAaaammdd = VB.Mid(strBKmmddaaaa, 7, 4) & VB.Mid(strBKmmddaaaa, 3, 2) & VB.Mid(strBKmmddaaaa, 5, 2)
                ' strFechag, the yyyyMMdd text of the day, is the value every date-filtered delete
                ' in Borrar_plus compares against.
                strFechag = VB.Format(datFecha.Date, "yyyyMMdd")
                ' Anything that escapes Borrar_plus lands in the empty Catch below. The day still
                ' advances because AddDays sits after the Try.
                Borrar_plus()
            Catch ex As Exception

            End Try
            datFecha = datFecha.AddDays(1)
        Next intFecha
        ' Phase 1: whole-business monthly reports. Grabar_Concentrados steps the bar 48 times,
        ' once per report.
        Me.lblFecMsg.Text = ""
        Me.lblAcuDia.Text = "Finalizando 1/5"
        intMax = 48
        ' intLoc must be 0 here so Grabar_Concentrados queries the totals tables and updates
        ' AnvTit rows.
        intLoc = 0
        Call Parametros_ProgressBar2()
        Grabar_Concentrados()

        Me.lblAcuDia.Text = "Finalizando 2/5"
        ' Phase 2: nine locations times 48 reports gives 432 steps.
        intMax = 432
        Call Parametros_ProgressBar2()
        ' Cleared here, and Leer_AnvTit clears them again before each read.
        Me.strOrd = "" : Me.strSel = ""
        For intLoc = 1 To 9
            Grabar_Concentrados()
        Next intLoc
        ' For report codes 01 to 60, copies the strOrd and strSel values of each AnvTit row to the
        ' nine matching AnvTitConc rows, so every location row carries the same two values as its
        ' whole-business row. This loop does not step the bar.
        For intRep = 1 To 60
            ' Pads to two digits, so 7 becomes 07, matching the codes used in Grabar_Concentrados.
            strRep = VB.Format(intRep, "00").ToString
            Leer_AnvTit()
            For intLoc = 1 To 9
                ' Report 07 at location 4 gives the key 074.
                strRepLoc = strRep & intLoc.ToString
                Actualiza_AnvTitConc()
            Next intLoc
        Next intRep

        Me.lblAcuDia.Text = "Finalizando 3/5"
        ' Phase 3: resetting intLoc from the 10 left by the loop to 0 makes
        ' Grabar_ConcentradosHora update AnvHor. That is 24 steps, one per hour.
        intMax = 24 : intLoc = 0
        Call Parametros_ProgressBar2()
        Grabar_ConcentradosHora()
        Me.lblAcuDia.Text = "Finalizando 4/5"
        ' Phase 4: 9 locations × 24 hours = 216 steps. Each step inserts a new AnvHorC row, into a
        ' table Borrar_plus emptied.
        intMax = 216
        Call Parametros_ProgressBar2()
        For intLoc = 1 To 9
            Grabar_ConcentradosHora()
        Next intLoc
        Me.lblAcuDia.Text = "Finalizando 5/5"
        ' Phase 5: the number of rows in vwAnvFecPluLoc becomes the bar maximum, because
        ' Grabar_ConcentradosPluLoc steps once per row of that view.
        strAnv = "SELECT COUNT(aPlu)FROM vwAnvFecPluLoc"
        Call Calcular_PlusVendidos()
        intMax = intPluDif
        Call Parametros_ProgressBar2()
        ' Both per-location tables are emptied first because the rebuild only inserts. Without
        ' this, each run would add its rows on top of the previous run's rows.
        Borrar_PlusLocC()
        Borrar_PlusLocUC()
        Grabar_ConcentradosPluLoc()
        ' Both connections stay open through every phase and are closed only here.
        cnnBDAnv.Close()
        cnnBDAnvPlu.Close()
        ' Hides the bar and the three labels that the click handler made visible.
        Me.PBar1.Visible = False
        Me.lblAcuDia.Visible = False
        Me.lblFecMsg.Visible = False
        Me.lblAvance.Visible = False
        ' Equal picker values mean a single day was chosen, hence the singular message. Otherwise
        ' the message reports intMaxFecha days.
        If Me.dtpFecha1.Value <> Me.dtpFecha2.Value Then
            Beep()
            MessageBox.Show("Fueron borrados los " & intMaxFecha.ToString & " días solicitados", "Fin de proceso",
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Beep()
            MessageBox.Show("Fue borrado el día solicitado", "Fin de proceso",
            MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Reads the AnvTit row of report strRep and copies its columns at ordinals 3 and 4 into strOrd
    ''' and strSel for Actualiza_AnvTitConc. Both are reset first, so a missing row, or a read error
    ''' caught here, leaves them empty, and PreparaStr then writes NULL. The reader is closed in
    ''' Finally because the UPDATE that follows runs on the same cnnBDAnv.
    ''' </summary>
    Private Sub Leer_AnvTit()
        'Este leer hace que ya no se requiera rellenar la tabla AnvTit
        bolExisteRegistro = False
        strOrd = "" : strSel = ""
        Try
            strPlu = "SELECT * FROM AnvTit WHERE AnvTit_Rep = " & PreparaStr(strRep)
            cmdDatos = New SqlCommand(strPlu, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader
            If darDatos.HasRows Then
                ' Only the first row is used if several rows share the code.
                If darDatos.Read Then
                    bolExisteRegistro = True
                    strOrd = darDatos.GetString(3)
                    strSel = darDatos.GetString(4)
                End If
            End If
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes strOrd and strSel to the AnvTitConc row keyed by strRepLoc. If no row has that key,
    ''' the UPDATE changes nothing and no row is created.
    ''' </summary>
    Private Sub Actualiza_AnvTitConc()
        Try
            strAnv = "UPDATE AnvTitConc SET AnvTitConc_Ord = " & PreparaStr(strOrd) &
           " ,AnvTitConc_Sel = " & PreparaStr(strSel) &
           " WHERE AnvTitConc_RepLoc = " & PreparaStr(strRepLoc)
            ' The statement runs from strDatos through Actualiza_datos. The adapter only holds the
            ' command object until it is disposed in Finally.
            dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Call Actualiza_datos()
        Catch ex As Exception
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one day, the one in strFechag, from every table filtered by date. Each statement has
    ''' its own Try, so one failing table does not stop the rest. On every pass it also empties
    ''' AnvMro, AnvPluMro, AnvPlu, AnvPluLoc, AnvPluC and AnvHorC with no filter; of these, only
    ''' AnvHorC is written again later in Borra_Fechas. The last four deletes match the day of the
    ''' year instead of the full date.
    ''' </summary>
    Private Sub Borrar_plus()
        Try
            ' PreparaStr wraps the yyyyMMdd text in quotes. SQL Server reads that unseparated form
            ' of a date the same way under any language setting.
            strPlu = "DELETE AnvVtaSalon WHERE AnvVsa_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            ' Only errors raised before the statement runs reach this box. Failures of the
            ' statement itself are caught inside Actualiza_datos.
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaTot WHERE AnvVtaTot_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvVtaLoc WHERE AnvVtaLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvTipTot WHERE AnvTipTot_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvTipLoc WHERE AnvTipLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaAnu WHERE AnvVtaAnu_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvVtaPluLoc WHERE AnvVtaPluLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strMro = "DELETE FROM AnvVtaMro WHERE AnvVtaMro_Fecha = " & PreparaStr(strFechag)
            dapMro.DeleteCommand = New SqlCommand(strMro, cnnBDAnv)
            strDatos = strMro
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMro.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvMroPluFec WHERE AnvMroPluFec_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaHor WHERE AnvVtaHor_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvVtaHorLoc WHERE AnvVtaHorLoc_Fecha = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvHorPluFec WHERE AnvHorPluFec_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvVod WHERE AnvVod_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvVcr WHERE AnvVcr_Fec = " & PreparaStr(strFechag)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            ' No WHERE clause: the whole table is emptied on every pass of the day loop, not only
            ' once per run.
            strMro = "DELETE FROM AnvMro"
            dapMro.DeleteCommand = New SqlCommand(strMro, cnnBDAnv)
            strDatos = strMro
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMro.Dispose()
        End Try
        Try
            strMro = "DELETE FROM AnvPluMro"
            dapPlu.DeleteCommand = New SqlCommand(strMro, cnnBDAnv)
            strDatos = strMro
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapMro.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvPlu"
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvPluLoc"
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvPluC "
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvHorC "
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try

        ' The day number within the year, 1 to 366. The next four tables are matched on this
        ' number alone, with no year in the filter.
        intDia = datFecha.DayOfYear

        Try
            ' PreparaStr receives the number as text, so day 64 is sent as '64'.
            strPlu = "DELETE FROM AnvClaTot WHERE AnvClaTot_Dia = " & PreparaStr(intDia)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvClaLoc WHERE AnvClaLoc_Dia = " & PreparaStr(intDia)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
        Try
            strPlu = "DELETE FROM AnvPag WHERE AnvPag_Dia = " & PreparaStr(intDia)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try

        Try
            strPlu = "DELETE FROM AnvVtaMroPos WHERE AnvVtaMroPos_Dia = " & PreparaStr(intDia)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnv)
            strDatos = strPlu
            Call Actualiza_datos()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Computes 48 report rows of twelve monthly values for the scope in intLoc: 0 reads the totals
    ''' tables and updates AnvTit, 1 to 9 read the location tables and update AnvTitConc. Query
    ''' blocks clear decVecVta, run one SUM or COUNT per month and often keep a copy in a helper
    ''' array. Derived blocks skip the clearing and compute ratios from the helpers or from the
    ''' decVecVta left by the block just before. Graba_Registro leaves decVecVta untouched, which is
    ''' what lets that reuse work, so the blocks must keep this order.
    ''' </summary>
    Private Sub Grabar_Concentrados()

        ' Helpers are zeroed once per call, so one location's base figures never leak into the
        ' next location's ratios.
        Iniciar_Vvta()
        Me.PBar1.PerformStep()
        ' Reports 34, 35 and 36 sum AnvTip…_Venta for the types A, B and O. Their copies become
        ' the numerators of reports 45, 46 and 47.
        strRep = "34"
        Iniciar_VecVta()
        For intMes = 1 To 12
            ' The month is the only time filter. Month() puts rows of every year still stored into
            ' the same slot.
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            ' Stores the scalar in decVecVta(intMes), so intMes from this loop selects the slot.
            Call Suma_Concentrados()
            Try
                ' Kept for report 45, which divides it by decVSub.
                decVAli(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        ' Writes slots 1 to 12 under strRep, or under strRepLoc when a location is selected.
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "35"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVBeb(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "36"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Venta) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Venta) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVOtr(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "01"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                ' Counts rows per month. The result is kept in decVDia, the divisor of the per-day
                ' figures in reports 05, 16, 19, 22 and 25.
                strAnv = "SELECT COUNT(AnvVtaTot_Fecha) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT COUNT(AnvVtaLoc_Fecha) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVDia(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "02"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                ' Monthly sums kept in decVSub, the base of the percentages in reports 45 to 47.
                strAnv = "SELECT SUM(AnvVtaTot_Importe) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Importe) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVSub(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "03"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                ' Kept in decVIva and added to decVSub by report 04.
                strAnv = "SELECT SUM(AnvVtaTot_Iva) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Iva) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVIva(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()
        Me.PBar1.PerformStep()
        strRep = "04" : Call Iniciar_VecVta()
        For intMes = 1 To 12
            strRepLoc = strRep & intLoc.ToString
            Try
                ' Report 04 is derived: decVSub 1000 plus decVIva 160 gives 1160. That value is
                ' also kept in decVTot, the base of most percentages below.
                decVecVta(intMes) = decVSub(intMes) + decVIva(intMes)
                decVTot(intMes) = decVecVta(intMes)
            Catch ex As Exception
            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "05" : Call Iniciar_VecVta()
        ' Set once before the loop, because derived blocks have no query branch that would set it.
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            Try
                ' A month with no counted rows gets 0 instead of a division by zero. Otherwise
                ' decVTot 1160 over decVDia 4 gives 290.
                If decVDia(intMes) = 0 Then
                    decVecVta(intMes) = 0
                    Continue For
                End If
                decVecVta(intMes) = decVTot(intMes) / decVDia(intMes)
            Catch ex As Exception
            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "45" : Call Iniciar_VecVta()
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = 0
                    Continue For
                End If
                ' Share of decVSub in percent: 600 over 1000 gives 60.
                decVecVta(intMes) = (decVAli(intMes) / decVSub(intMes)) * 100
            Catch ex As Exception
            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "46" : Call Iniciar_VecVta()
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = 0
                    Continue For
                End If
                decVecVta(intMes) = (decVBeb(intMes) / decVSub(intMes)) * 100
            Catch ex As Exception
            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "47" : Call Iniciar_VecVta()
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            Try
                If decVSub(intMes) = 0 Then
                    decVecVta(intMes) = 0
                    Continue For
                End If
                decVecVta(intMes) = (decVOtr(intMes) / decVSub(intMes)) * 100
            Catch ex As Exception
            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        ' Report 06 keeps no helper copy. Report 07 reads its sums straight from decVecVta.
        strRep = "06"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        ' No Iniciar_VecVta here, because decVecVta still holds report 06's sums. Each becomes a
        ' percentage of decVTot: 58 over 1160 gives 5.
        strRep = "07"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "08"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_AjustesRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_AjustesRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "09"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancImporte) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_CancImporte) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                ' Kept for reports 11 and 12.
                decVCai(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "10"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancUnidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_CancUnidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVCar(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "11"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            ' Report 11 reads only decVCai and decVCar, so all twelve slots left over from report
            ' 10 are overwritten.
            If decVCar(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVCai(intMes) / decVCar(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "12"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 12 gives decVCai as a percentage of decVTot.
                decVecVta(intMes) = (decVCai(intMes) / decVTot(intMes)) * 100
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "13"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_CancRegistros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_CancRegistros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "14"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Unidades) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Unidades) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVPlu(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "15"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            ' decVecVta holds report 14's monthly sums. Report 15 replaces each slot with decVTot
            ' divided by it, and a 0 slot stays 0.
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "16"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 16: decVPlu, kept from report 14, spread over decVDia.
                decVecVta(intMes) = decVPlu(intMes) / decVDia(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        ' Reports 37 to 39 sum the AnvTip…_Plus column for the same A, B and O types as reports 34
        ' to 36 and keep no helper copies.
        strRep = "37"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipTot_Tipo = " & PreparaStr("A")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipLoc_Tipo = " & PreparaStr("A") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "38"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipTot_Tipo = " & PreparaStr("B")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipLoc_Tipo = " & PreparaStr("B") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "39"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvTipTot_Plus) FROM AnvTipTot WHERE Month(AnvTipTot_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipTot_Tipo = " & PreparaStr("O")
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvTipLoc_Plus) FROM AnvTipLoc WHERE Month(AnvTipLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvTipLoc_Tipo = " & PreparaStr("O") & " AND AnvTipLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "17"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Cuentas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Cuentas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                ' Kept for report 19. Report 18 uses the same sums directly from decVecVta.
                decVCta(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "18"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 18: decVTot divided by report 17's sums still in decVecVta. Report 19
                ' then spreads decVCta over decVDia.
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "19"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVCta(intMes) / decVDia(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "20"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Notas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Notas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVNot(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "21"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 21 follows the same pattern with report 20's sums. Report 22 divides
                ' decVNot by decVDia.
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "22"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVNot(intMes) / decVDia(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "23"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Personas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Personas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                decVCli(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "24"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVecVta(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 24 divides decVTot by report 23's sums. Report 25 divides decVCli by
                ' decVDia.
                decVecVta(intMes) = decVTot(intMes) / decVecVta(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "25"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVDia(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = decVCli(intMes) / decVDia(intMes)
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "26"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Tarjetas) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Tarjetas) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                ' Kept as the base of report 33 as well as being reused directly by report 27.
                decVTar(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "27"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 27: report 26's leftover sums as a percentage of decVTot.
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "41"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_TarNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_TarNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
            Try
                ' Kept in decVTan, the base of report 48, which is computed after reports 42 to 44
                ' in between.
                decVTan(intMes) = decVecVta(intMes)
            Catch ex As Exception

            End Try
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "28"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Efectivo) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Efectivo) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "29"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 29: report 28's sums as a percentage of decVTot. Report 31 does the same
                ' with report 30.
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "42"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_EfeNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_EfeNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "30"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Otros) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Otros) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "31"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVTot(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                decVecVta(intMes) = (decVecVta(intMes) / decVTot(intMes)) * 100
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "43"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_OtrNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_OtrNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "32"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Propina) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Propina) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "33"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVTar(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 33 is a percentage of decVTar, not decVTot: report 32's sums over report
                ' 26's.
                decVecVta(intMes) = (decVecVta(intMes) / decVTar(intMes)) * 100
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        strRep = "44"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_ProNum) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_ProNum) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()


        Me.PBar1.PerformStep()
        strRep = "48"
        strRepLoc = strRep & intLoc.ToString
        For intMes = 1 To 12
            If decVTan(intMes) = 0 Then
                decVecVta(intMes) = 0
            Else
                ' Report 48: report 44's sums as a percentage of decVTan, which was kept from
                ' report 41.
                decVecVta(intMes) = (decVecVta(intMes) / decVTan(intMes)) * 100
            End If
        Next intMes
        Call Graba_Registro()

        Me.PBar1.PerformStep()
        ' Last block: a plain query report with no derived report after it.
        strRep = "40"
        Iniciar_VecVta()
        For intMes = 1 To 12
            If intLoc = 0 Then
                strAnv = "SELECT SUM(AnvVtaTot_Abierto) FROM AnvVtaTot WHERE Month(AnvVtaTot_Fecha) = " & PreparaStr(intMes)
            Else
                strRepLoc = strRep & intLoc.ToString
                strAnv = "SELECT SUM(AnvVtaLoc_Abierto) FROM AnvVtaLoc WHERE Month(AnvVtaLoc_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaLoc_Loc = " & PreparaStr(intLoc.ToString)
            End If
            Call Suma_Concentrados()
        Next intMes
        Call Graba_Registro()

    End Sub

    ''' <summary>
    ''' Runs strAnv as a scalar query on cnnBDAnv and stores the value in decVecVta(intMes), so the
    ''' caller must set both fields first. SUM over no rows returns DBNull, which becomes 0, and so
    ''' does any query or conversion error. COUNT results are integers that the assignment widens to
    ''' Decimal. Exit Sub still passes through Finally, so the command is disposed on every path.
    ''' </summary>
    Private Sub Suma_Concentrados()
        Try
            cmdAnv = New SqlCommand(strAnv, cnnBDAnv)
            Dim result As Object
            Try
                result = cmdAnv.ExecuteScalar
                If IsDBNull(result) Then
                    decVecVta(intMes) = 0
                    Exit Sub
                End If
                decVecVta(intMes) = result
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
        Catch ex As Exception
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Writes decVecVta(1) to decVecVta(12) into the twelve month columns of one row: the AnvTit
    ''' row of strRep when intLoc is 0, otherwise the AnvTitConc row of strRepLoc. Only existing
    ''' rows are updated; a code with no row gets nothing. Values pass through PreparaStr as quoted
    ''' text, and a zero is sent as '0', not NULL, because only blank text becomes NULL.
    ''' </summary>
    Private Sub Graba_Registro()
        If intLoc = 0 Then
            Try
                strAnv = "UPDATE AnvTit SET AnvTit_01 = " & PreparaStr(decVecVta(1)) &
                " ,AnvTit_02 = " & PreparaStr(decVecVta(2)) &
                " ,AnvTit_03 = " & PreparaStr(decVecVta(3)) &
                " ,AnvTit_04 = " & PreparaStr(decVecVta(4)) &
                " ,AnvTit_05 = " & PreparaStr(decVecVta(5)) &
                " ,AnvTit_06 = " & PreparaStr(decVecVta(6)) &
                " ,AnvTit_07 = " & PreparaStr(decVecVta(7)) &
                " ,AnvTit_08 = " & PreparaStr(decVecVta(8)) &
                " ,AnvTit_09 = " & PreparaStr(decVecVta(9)) &
                " ,AnvTit_10 = " & PreparaStr(decVecVta(10)) &
                " ,AnvTit_11 = " & PreparaStr(decVecVta(11)) &
                " ,AnvTit_12 = " & PreparaStr(decVecVta(12)) &
                " WHERE AnvTit_Rep = " & PreparaStr(strRep)

                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                ' The message goes only into a local variable, and the run continues with the next
                ' report.
                Dim strError As String
                strError = ex.Message
            Finally
                dapAnv.Dispose()
            End Try
        Else
            Try
                strAnv = "UPDATE AnvTitConc SET AnvTitConc_01 = " & PreparaStr(decVecVta(1)) &
                " ,AnvTitConc_02 = " & PreparaStr(decVecVta(2)) &
                " ,AnvTitConc_03 = " & PreparaStr(decVecVta(3)) &
                " ,AnvTitConc_04 = " & PreparaStr(decVecVta(4)) &
                " ,AnvTitConc_05 = " & PreparaStr(decVecVta(5)) &
                " ,AnvTitConc_06 = " & PreparaStr(decVecVta(6)) &
                " ,AnvTitConc_07 = " & PreparaStr(decVecVta(7)) &
                " ,AnvTitConc_08 = " & PreparaStr(decVecVta(8)) &
                " ,AnvTitConc_09 = " & PreparaStr(decVecVta(9)) &
                " ,AnvTitConc_10 = " & PreparaStr(decVecVta(10)) &
                " ,AnvTitConc_11 = " & PreparaStr(decVecVta(11)) &
                " ,AnvTitConc_12 = " & PreparaStr(decVecVta(12)) &
                " WHERE AnvTitConc_RepLoc = " & PreparaStr(strRepLoc)
                dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
                strDatos = strAnv
                Call Actualiza_datos()
            Catch ex As Exception
                Dim strError As String
                strError = ex.Message
            Finally
                dapAnv.Dispose()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Zeros the fifteen helper arrays that carry base figures from one report to the later ones.
    ''' </summary>
    Private Sub Iniciar_Vvta()
        For intI = 1 To 12
            decVSub(intI) = 0
            decVIva(intI) = 0
            decVTot(intI) = 0
            decVTar(intI) = 0
            decVCai(intI) = 0
            decVCar(intI) = 0
            decVDia(intI) = 0
            decVCta(intI) = 0
            decVNot(intI) = 0
            decVCli(intI) = 0
            decVPlu(intI) = 0
            decVAli(intI) = 0
            decVBeb(intI) = 0
            decVOtr(intI) = 0
            decVTan(intI) = 0
        Next intI

    End Sub

    ''' <summary>
    ''' Zeros the twelve month slots of decVecVta. Slot 0 is never touched.
    ''' </summary>
    Private Sub Iniciar_VecVta()
        For intI = 1 To 12
            decVecVta(intI) = 0
        Next intI
    End Sub


    ''' <summary>
    ''' Executes strDatos, set by the caller, on cnnBDAnv. Any exception stops here, so the caller's
    ''' own Catch does not see a failed statement and the run moves on. The affected row count is
    ''' not used.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnv)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' For each hour from 00 to 23, sums AnvVtaHor_Importe per month for that hour (and for
    ''' location intLoc when it is not 0), then hands the twelve values to Graba_RegistroHora. There
    ''' is one progress step per hour, 24 per call, which is what phases 3 and 4 size the bar for.
    ''' </summary>
    Private Sub Grabar_ConcentradosHora()
        For intHor = 0 To 23

            Me.PBar1.PerformStep()
            ' Two-digit hour text, so 7 becomes 07. It is compared with the _Hora column and used
            ' in the AnvHorC key.
            strHor = VB.Format(intHor, "00").ToString
            Iniciar_VecVta()
            For intMes = 1 To 12
                If intLoc = 0 Then
                    strAnv = "SELECT SUM(AnvVtaHor_Importe) FROM AnvVtaHor WHERE Month(AnvVtaHor_Fecha) = " &
                     PreparaStr(intMes) & " AND AnvVtaHor_Hora = " & PreparaStr(strHor)
                Else
                    strAnv = "SELECT SUM(AnvVtaHorLoc_Importe) FROM AnvVtaHorLoc WHERE Month(AnvVtaHorLoc_Fecha) = " &
                     PreparaStr(intMes) & " AND AnvVtaHorLoc_Hora = " & PreparaStr(strHor) & " AND AnvVtaHorLoc_Loc = " & PreparaStr(intLoc.ToString)
                End If
                Call Suma_Concentrados()
            Next intMes
            Call Graba_RegistroHora()
        Next intHor

    End Sub

    ''' <summary>
    ''' Inserts one AnvPluLocC row without a column list, so the values must follow the table's
    ''' column order: strPluLoc, strNumPlu, strLoc, strNol, strNoc, then months 1 to 12. It runs on
    ''' cnnBDAnvPlu because the reader over vwAnvFecPluLoc is still open on cnnBDAnv.
    ''' </summary>
    Private Sub Graba_RegistroPluLoc()
        Try
            strPlu = "INSERT INTO AnvPluLocC VALUES (" &
           PreparaStr(strPluLoc) & "," &
           PreparaStr(strNumPlu) & "," &
           PreparaStr(strLoc) & "," &
           PreparaStr(strNol) & "," &
           PreparaStr(strNoc) & "," &
           PreparaStr(decVecVta(1)) & "," &
           PreparaStr(decVecVta(2)) & "," &
           PreparaStr(decVecVta(3)) & "," &
           PreparaStr(decVecVta(4)) & "," &
           PreparaStr(decVecVta(5)) & "," &
           PreparaStr(decVecVta(6)) & "," &
           PreparaStr(decVecVta(7)) & "," &
           PreparaStr(decVecVta(8)) & "," &
           PreparaStr(decVecVta(9)) & "," &
           PreparaStr(decVecVta(10)) & "," &
           PreparaStr(decVecVta(11)) & "," &
           PreparaStr(decVecVta(12)) & ")"
            dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Call Actualiza_datosPlu()
        Catch ex As Exception
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as Graba_RegistroPluLoc, written to AnvPluLocUC. Before this call the caller
    ''' fills decVecVta with the _VtaUnidades sums; before the other call it fills it with the
    ''' _VtaImporte sums.
    ''' </summary>
    Private Sub Graba_RegistroPluLocU()
        Try
            strPlu = "INSERT INTO AnvPluLocUC VALUES (" &
           PreparaStr(strPluLoc) & "," &
           PreparaStr(strNumPlu) & "," &
           PreparaStr(strLoc) & "," &
           PreparaStr(strNol) & "," &
           PreparaStr(strNoc) & "," &
           PreparaStr(decVecVta(1)) & "," &
           PreparaStr(decVecVta(2)) & "," &
           PreparaStr(decVecVta(3)) & "," &
           PreparaStr(decVecVta(4)) & "," &
           PreparaStr(decVecVta(5)) & "," &
           PreparaStr(decVecVta(6)) & "," &
           PreparaStr(decVecVta(7)) & "," &
           PreparaStr(decVecVta(8)) & "," &
           PreparaStr(decVecVta(9)) & "," &
           PreparaStr(decVecVta(10)) & "," &
           PreparaStr(decVecVta(11)) & "," &
           PreparaStr(decVecVta(12)) & ")"
            dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Call Actualiza_datosPlu()
        Catch ex As Exception
        Finally
            dapAnv.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' For the whole business UPDATE only, so an hour with no AnvHor row is not written.
    ''' </summary>
    Private Sub Graba_RegistroHora()
        Try
            If intLoc = 0 Then
                strAnv = "UPDATE AnvHor SET AnvHor_01 = " & PreparaStr(decVecVta(1)) &
                " ,AnvHor_02 = " & PreparaStr(decVecVta(2)) &
                " ,AnvHor_03 = " & PreparaStr(decVecVta(3)) &
                " ,AnvHor_04 = " & PreparaStr(decVecVta(4)) &
                " ,AnvHor_05 = " & PreparaStr(decVecVta(5)) &
                " ,AnvHor_06 = " & PreparaStr(decVecVta(6)) &
                " ,AnvHor_07 = " & PreparaStr(decVecVta(7)) &
                " ,AnvHor_08 = " & PreparaStr(decVecVta(8)) &
                " ,AnvHor_09 = " & PreparaStr(decVecVta(9)) &
                " ,AnvHor_10 = " & PreparaStr(decVecVta(10)) &
                " ,AnvHor_11 = " & PreparaStr(decVecVta(11)) &
                " ,AnvHor_12 = " & PreparaStr(decVecVta(12)) &
                " WHERE AnvHor_Hor = " & PreparaStr(strHor)
            Else
                ' A location's hour goes to its own AnvHorC row, keyed by hour and location as the
                ' accumulation writes it. Borrar_plus emptied AnvHorC, so the row is inserted.
                strAnv = "INSERT INTO AnvHorC VALUES (" & PreparaStr(strHor & intLoc.ToString) & "," &
                PreparaStr(strHor) & "," & PreparaStr(intLoc.ToString) & "," &
                PreparaStr(decVecVta(1)) & "," & PreparaStr(decVecVta(2)) & "," & PreparaStr(decVecVta(3)) & "," &
                PreparaStr(decVecVta(4)) & "," & PreparaStr(decVecVta(5)) & "," & PreparaStr(decVecVta(6)) & "," &
                PreparaStr(decVecVta(7)) & "," & PreparaStr(decVecVta(8)) & "," & PreparaStr(decVecVta(9)) & "," &
                PreparaStr(decVecVta(10)) & "," & PreparaStr(decVecVta(11)) & "," & PreparaStr(decVecVta(12)) & ")"
            End If
            ' Whether the statement is an UPDATE or an INSERT, it runs from strDatos through
            ' Actualiza_datos. The adapter property only holds the command object.
            dapAnv.UpdateCommand = New SqlCommand(strAnv, cnnBDAnv)
            strDatos = strAnv
            Call Actualiza_datos()
        Catch ex As Exception

        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Runs strAnv as a scalar on cnnBDAnv and stores the result in intPluDif, which Borra_Fechas
    ''' uses as the bar maximum for phase 5. DBNull or a query error gives 0, and a maximum of 0
    ''' with a minimum of 0 is still accepted by the bar.
    ''' </summary>
    Private Sub Calcular_PlusVendidos()
        cmdAnv = New SqlCommand(strAnv, cnnBDAnv)
        Dim result As Object
        Try
            Try
                result = cmdAnv.ExecuteScalar
                If IsDBNull(result) Then
                    intPluDif = 0
                    Exit Sub
                End If
                intPluDif = result
            Catch ex As Exception
                intPluDif = 0
            End Try
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds AnvPluC. It empties the table, then for each row of vwAnvFecPlu sums
    ''' AnvVtaPlu_VtaImporte per month for that strPlu and inserts one row. The reader stays open on
    ''' cnnBDAnv the whole time, which is why the sums and inserts go through cnnBDAnvPlu. No Try
    ''' surrounds the reader, so a failure in the view query or a read reaches the caller.
    ''' </summary>
    Private Sub Grabar_ConcentradosPlu()
        Borrar_PlusC()
        strAnv = "SELECT * FROM vwAnvFecPlu"
        cmdDatos = New SqlCommand(strAnv, cnnBDAnv)
        darDatos = cmdDatos.ExecuteReader
        Do While darDatos.Read
            Me.PBar1.PerformStep()
            ' Graba_RegistroPlu overwrites strPlu with its INSERT text, so this value is valid
            ' only until that call. The next Read sets it again.
            strPlu = darDatos.GetString(0)
            strNol = darDatos.GetString(1).Trim
            strNoc = darDatos.GetString(2).Trim
            Iniciar_VecVta()
            For intMes = 1 To 12
                strAnv = "SELECT SUM(AnvVtaPlu_VtaImporte) FROM AnvVtaPlu WHERE Month(AnvVtaPlu_Fecha) = " & PreparaStr(intMes) &
                " AND AnvVtaPlu_Plu = " & PreparaStr(strPlu)
                Call Suma_ConcentradosPlu()
            Next intMes
            'esto en registro
            Call Graba_RegistroPlu()
        Loop
        ' The reader is closed only after the loop, because the whole loop reads through it.
        cmdDatos.Dispose() : darDatos.Close()
    End Sub

    ''' <summary>
    ''' Builds both per-location tables from vwAnvFecPluLoc. For each view row, twelve monthly
    ''' _VtaImporte sums go to AnvPluLocC, then twelve _VtaUnidades sums go to AnvPluLocUC. Each row
    ''' steps the bar once, matching the count Calcular_PlusVendidos took. Any exception ends the
    ''' whole loop at the outer Catch and keeps the rows written so far. Finally closes the reader.
    ''' </summary>
    Private Sub Grabar_ConcentradosPluLoc()
        Try
            strAnv = "SELECT * FROM vwAnvFecPluLoc"
            cmdDatos = New SqlCommand(strAnv, cnnBDAnv)
            darDatos = cmdDatos.ExecuteReader
            Do While darDatos.Read
                Me.PBar1.PerformStep()
                strNumPlu = darDatos.GetString(0).Trim
                strNol = darDatos.GetString(1).Trim
                strNoc = darDatos.GetString(2).Trim
                ' The value at ordinal 11 of the view is read as the location. A NULL or non-text
                ' value there throws and ends the loop.
                strLoc = darDatos.GetString(11).Trim
                ' For strNumPlu 1234 and location 2 the key is 12342.
                strPluLoc = strNumPlu & strLoc
                Iniciar_VecVta()
                For intMes = 1 To 12
                    ' intMes is concatenated without PreparaStr here, so the month is sent as a
                    ' bare number instead of the quoted form used elsewhere.
                    strAnv = "SELECT SUM(AnvVtaPluLoc_VtaImporte) FROM AnvVtaPluLoc WHERE Month(AnvVtaPluLoc_Fecha) = " & intMes &
                    " AND AnvVtaPluLoc_Loc = " & PreparaStr(strLoc) & " AND AnvVtaPluLoc_Plu = " & PreparaStr(strNumPlu)
                    Call Suma_ConcentradosPlu()
                Next intMes

                ' decVecVta now holds the twelve _VtaImporte sums. The next block clears it and
                ' refills it with _VtaUnidades sums.
                Call Graba_RegistroPluLoc()
                Iniciar_VecVta()
                For intMes = 1 To 12
                    strAnv = "SELECT SUM(AnvVtaPluLoc_VtaUnidades) FROM AnvVtaPluLoc WHERE Month(AnvVtaPluLoc_Fecha) = " & intMes &
                    " AND AnvVtaPluLoc_Loc = " & PreparaStr(strLoc) & " AND AnvVtaPluLoc_Plu = " & PreparaStr(strNumPlu)
                    Call Suma_ConcentradosPlu()
                Next intMes

                Call Graba_RegistroPluLocU()
            Loop
        Catch ex As Exception
        Finally
            cmdDatos.Dispose() : darDatos.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Empties AnvPluC on cnnBDAnvPlu. Grabar_ConcentradosPlu calls it first, so its inserts
    ''' rebuild the table from nothing.
    ''' </summary>
    Private Sub Borrar_PlusC()
        Try
            strPlu = "DELETE FROM AnvPluC"
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Call Actualiza_datosPlu()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Borra_Fechas calls this and Borrar_PlusLocUC just before Grabar_ConcentradosPluLoc inserts
    ''' into both tables again.
    ''' </summary>
    Private Sub Borrar_PlusLocC()
        Try
            strPlu = "DELETE FROM AnvPluLocC"
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Call Actualiza_datosPlu()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
    End Sub

    Private Sub Borrar_PlusLocUC()
        Try
            strPlu = "DELETE FROM AnvPluLocUC"
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Call Actualiza_datosPlu()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapPlu.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Same as Suma_Concentrados but on cnnBDAnvPlu, so it can run while a reader is open on
    ''' cnnBDAnv.
    ''' </summary>
    Private Sub Suma_ConcentradosPlu()
        Try
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvPlu)
            Dim result As Object
            Try
                result = cmdAnv.ExecuteScalar
                If IsDBNull(result) Then
                    decVecVta(intMes) = 0
                    Exit Sub
                End If
                decVecVta(intMes) = result
            Catch ex As Exception
                decVecVta(intMes) = 0
            End Try
        Catch ex As Exception
        Finally
            cmdAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Inserts one AnvPluC row by position: strPlu, strNol, strNoc and the twelve months. strPlu is
    ''' read inside its own reassignment, so the code sent is the one the caller set. Afterwards
    ''' strPlu holds the INSERT text.
    ''' </summary>
    Private Sub Graba_RegistroPlu()
        Try
            strPlu = "INSERT INTO AnvPluC VALUES (" &
            PreparaStr(strPlu) & "," &
            PreparaStr(strNol) & "," &
            PreparaStr(strNoc) & "," &
            PreparaStr(decVecVta(1)) & "," &
            PreparaStr(decVecVta(2)) & "," &
            PreparaStr(decVecVta(3)) & "," &
            PreparaStr(decVecVta(4)) & "," &
            PreparaStr(decVecVta(5)) & "," &
            PreparaStr(decVecVta(6)) & "," &
            PreparaStr(decVecVta(7)) & "," &
            PreparaStr(decVecVta(8)) & "," &
            PreparaStr(decVecVta(9)) & "," &
            PreparaStr(decVecVta(10)) & "," &
            PreparaStr(decVecVta(11)) & "," &
            PreparaStr(decVecVta(12)) & ")"
            dapAnv.InsertCommand = New SqlCommand(strPlu, cnnBDAnvPlu)
            strDatos = strPlu
            Call Actualiza_datosPlu()
        Catch ex As Exception
        Finally
            dapAnv.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Twin of Actualiza_datos for cnnBDAnvPlu. Failures likewise stop here without reaching the
    ''' caller.
    ''' </summary>
    Private Sub Actualiza_datosPlu()
        Try
            cmdDatos = New SqlCommand(strDatos, cnnBDAnvPlu)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Opens its own connection, reads the oldest and newest AnvVtaTot dates and makes them the
    ''' MinDate and MaxDate of both pickers. It then shows the first date in dtpFecha1 and the last
    ''' in dtpFecha2. An empty table gives DBNull, whose conversion to Date throws, so each inner
    ''' Catch falls back to today. If both fall back, the pickers allow only today.
    ''' </summary>
    Private Sub Limite_Fechas()
        Try
            cnnBDAnvFec.ConnectionString = modstrcnnBDANV 'cadena de conexión
            cnnBDAnvFec.Open()
            strAnv = "SELECT MIN(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha1 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha1 = Today
            End Try
            strAnv = "SELECT MAX(AnvVtaTot_Fecha) FROM AnvVtaTot"
            cmdAnv = New SqlCommand(strAnv, cnnBDAnvFec)
            Try
                datFecha2 = cmdAnv.ExecuteScalar
            Catch ex As Exception
                datFecha2 = Today
            End Try
            ' MinDate is set before MaxDate. Since datFecha1 is the minimum of the same column,
            ' the new minimum never exceeds the new maximum unless a fallback to today mixes with
            ' a real date.
            Me.dtpFecha1.MinDate = datFecha1
            Me.dtpFecha1.MaxDate = datFecha2
            Me.dtpFecha2.MinDate = datFecha1
            Me.dtpFecha2.MaxDate = datFecha2
            Me.dtpFecha1.Text = datFecha1.ToShortDateString
            Me.dtpFecha2.Text = datFecha2.ToShortDateString
        Catch ex As Exception
        Finally
            ' Runs on every path, including a failed Open, so this connection never stays open
            ' after Load.
            cnnBDAnvFec.Close() : cnnBDAnvFec.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into a SQL literal. Blank or all-space text gives NULL. Otherwise single
    ''' quotes are doubled and the trimmed text is wrapped in quotes, so ab'c becomes 'ab''c'.
    ''' Numbers arrive through implicit conversion to String, so 0 becomes '0'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' Shows PBar1 and resets it to run from 0 to intMax in steps of 1. intMax must be set before
    ''' this call, and every phase calls it so the bar starts again from zero.
    ''' </summary>
    Private Sub Parametros_ProgressBar2()
        Me.PBar1.Visible = True
        Me.PBar1.Minimum = 0
        Me.PBar1.Maximum = intMax
        Me.PBar1.Value = 0
        Me.PBar1.Step = 1
    End Sub
#End Region

#Region "Eventos"
    ''' <summary>
    ''' Checks the range, prepares the counters, labels and bar, records the activity, and then
    ''' queues the deletion.
    ''' </summary>
    Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
        ' An inverted range stops here, before anything is recorded or deleted.
        If Me.dtpFecha1.Value > Me.dtpFecha2.Value Then
            MessageBox.Show("Rango de fecha inválido", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' Inclusive count: from the 3rd to the 5th, DateDiff gives 2 and the +1 makes 3 days. Date
        ' drops the time of day, so it cannot change the count.
        intMaxFecha = DateDiff(DateInterval.Day, Me.dtpFecha1.Value.Date, Me.dtpFecha2.Value.Date) + 1
        strFecha = intMaxFecha.ToString
        ' Starting day for Borra_Fechas, which moves it forward one day per pass.
        datFecha = Me.dtpFecha1.Value.Date
        intDiasAcum = 0
        ' The first bar takes one step per day, which Borra_Fechas performs at the top of each
        ' pass.
        intMax = intMaxFecha
        Call Parametros_ProgressBar2()
        Me.lblAcuDia.Visible = True
        Me.lblAcuDia.Text = "Borrando día"
        Me.lblFecMsg.Visible = True
        Me.lblAvance.Visible = True
        ' strTipo, strActividad and Registra_seguridad are used as they stand. The activity text
        ' names the chosen range and is recorded before any row is deleted.
        strTipo = "P"
        strActividad = "Proceso automático: Fueron borrados los días del " & Me.dtpFecha1.Value.ToShortDateString &
        " al " & Me.dtpFecha2.Value.ToShortDateString
        Call Registra_seguridad()
        ' El borrado se encola en el hilo de la forma, como la acumulación: el clic vuelve en seguida
        ' y sólo ese hilo toca las etiquetas y la barra (bajo Mono, otro hilo que las pinta choca
        ' con el de la forma).
        BeginInvoke(New MethodInvoker(AddressOf Borra_Fechas))
    End Sub
#End Region
End Class
