' Accumulates one day's sales into up to five client classes and stores the per-class totals in
' table AnvClaTot, and holds the toolbar handlers that start the accumulation or installation of a
' date range. Grabar_AnvClaTot drives the work: it loads vwCtas and vwTve, then for each vwCtas
' row with a point code calls Exhibe_Plus to load that point's vwOr1 rows and picks the class. The
' methods share state through form fields (strPtr, intTip, intDia, the data views) rather than
' parameters, so call order matters. Exhibe_Plus needs strPtr set first, and Leer_Des needs intTip
' set and cnnBDCla open.
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmAnv_ManAcuDiaAnt
    Inherits System.Windows.Forms.Form

    'Declaro las conexiones
    Dim cnnBDSum As New SqlConnection
    Dim cnnBDPlu As New SqlConnection
    Dim cnnBDCla As New SqlConnection
    Dim cnnBDCtas As New SqlConnection
    Dim cnnBDTve As New SqlConnection
    Dim dapCtas As New SqlDataAdapter
    Dim dasCtas As DataSet
    Dim strCtas As String
    Dim davCtas As DataView
    Dim datCtas As DataTable
    Dim dapTve As New SqlDataAdapter
    Dim dasTve As DataSet
    Dim strTve As String
    Dim davTve As DataView
    Dim datTve As DataTable
    Dim dasPlu As DataSet
    Dim davPlu As DataView
    Dim datPlu As DataTable
    Dim strPluX As String
    Dim decCanPlu As Decimal
    Dim decImpPlu As Decimal
    Dim strPtr As String
    Dim decIvaplu As Decimal 'Agregado el 18/01/2010
    ''' <summary>
    ''' Indexed 1 to 5 by class number; the shown code never reads or writes index 0.
    ''' </summary>
    Dim decVtaCla(), decIvaCla(), decPluCla() As Decimal '5 tipos de clientes

    ' Declaracion de variables para archivo de errores
    Dim strMsgLog As String

    ''' <summary>
    ''' Reads the day's accounts, classifies each point, sums sale, VAT and quantity per class, then
    ''' deletes that day's AnvClaTot rows and inserts one row per class with a nonzero sale.
    ''' </summary>
    Private Sub Grabar_AnvClaTot()
        PBar1.PerformStep()

        'Ajuste 15-Mar-2010

        'Exhibo Productos del punto
        Exhibe_Ctas()

        'Agregado 17/03/2010
        Exhibe_Tve()

        ' Totals must restart at zero, because the arrays are form fields and keep values from the
        ' previous day processed.
        For intTip = 1 To 5
            decVtaCla(intTip) = 0
            decIvaCla(intTip) = 0
            decPluCla(intTip) = 0
        Next

        cnnBDSum.ConnectionString = modstrcnnBDANV
        cnnBDSum.Open()

        ' Each row is one point; a missing or empty aPtr skips the row, so it adds nothing to any
        ' class.
        For intI = 0 To davCtas.Count - 1
            Try
                strPtr = davCtas.Item(intI).Item("aPtr").Trim
            Catch ex As Exception
                strPtr = ""
            End Try
            If strPtr <> "" Then
                Try
                    decImpPlu = davCtas.Item(intI).Item("aVta")
                Catch ex As Exception
                    decImpPlu = 0
                End Try
                'Agregado el 18/01/2010
                Try
                    decIvaplu = davCtas.Item(intI).Item("aIva")
                Catch ex As Exception
                    decIvaplu = 0
                End Try

                ' The quantity is the sum of aCan over every vwOr1 row of this point; SUM returns
                ' DBNull when no row matches, which is turned into 0.
                strSum = "SELECT SUM(aCan) FROM vwOr1 WHERE aPtr = " & PreparaStr(strPtr)
                cmdSum = New SqlCommand(strSum, cnnBDSum)
                Try
                    Dim objCanPlu As Object = cmdSum.ExecuteScalar
                    If IsDBNull(objCanPlu) Then
                        decCanPlu = 0
                    Else
                        decCanPlu = objCanPlu
                    End If
                Catch ex As Exception
                    decCanPlu = 0
                End Try

                'Exhibo Productos por Punto
                Exhibe_Plus()

                'Agregado 17/03/2010
                intTip = 1
                ' Only the first five vwTve rows are checked, and row j-1 defines class j. The
                ' lowest class whose aPlu occurs in the point wins. For example, if rows 2 and 4
                ' both match, the point goes to class 2, because the GoTo leaves both loops at the
                ' first hit.
                For intJ = 1 To 5
                    Try
                        strPluX = davTve.Item(intJ - 1).Item("aPlu")
                    Catch ex As Exception
                        strPluX = ""
                    End Try
                    ' A missing row (fewer than five in vwTve) or an empty aPlu leaves that class
                    ' unmatched.
                    If strPluX = "" Then Continue For
                    For intK = 0 To davPlu.Count - 1
                        If strPluX = davPlu.Item(intK).Item("aPlu") Then
                            intTip = intJ
                            GoTo 20
                        End If
                    Next
                Next
20:
                ' Every counted point adds its whole sale, VAT and quantity to exactly one class.
                decVtaCla(intTip) += decImpPlu
                decIvaCla(intTip) += decIvaplu
                decPluCla(intTip) += decCanPlu
            End If
        Next

        cnnBDSum.Close()
        cnnBDSum.Dispose()

        ' AnvClaTot rows are keyed by day of year; 1 February gives 32.
        intDia = datFecha.DayOfYear

        cnnBDCla.ConnectionString = modstrcnnBDANV
        cnnBDCla.Open()

        ' Removes the rows already stored for this day, so running the same day again replaces its
        ' totals instead of adding duplicates.
        Borrar_AnvTve()

        For intTip = 1 To 5
            If decVtaCla(intTip) <> 0 Then
                ' Classes with zero sales get no row.
                decImpTipo = Math.Round(decVtaCla(intTip), 4)
                decIvaTipo = Math.Round(decIvaCla(intTip), 4)
                decImpTot -= decAjuImpTot           'ajuste para punto
                ' With VAT-inclusive prices the stored sale is net and the VAT is the difference.
                ' For example, 116.0000 with modIva 16 becomes 116 / 1.16 = 100.0000, and the VAT
                ' is 116 - 100 = 16.0000, replacing the summed aIva.
                If modIvaInc = "1" Then
                    decImpTipo = decImpTipo / (1.0 + modIva / 100)
                    decImpTipo = Math.Round(decImpTipo, 4)
                    decIvaTipo = Math.Round(decVtaCla(intTip), 4) - decImpTipo
                End If
                'Agregado el 16/03/2010
                decPluTipo = decPluCla(intTip)


                ' Sets strDes from AnvTve for the current intTip, on cnnBDCla, which must already
                ' be open.
                Leer_Des()

                Try
                    ' Column order is class, description, date, sale, VAT, quantity, day of year;
                    ' the statement is passed to Actualiza_datos through strDatos.
                    strAnv = "INSERT INTO AnvClaTot VALUES (" & PreparaStr(intTip) & "," & PreparaStr(strDes) & "," &
                        PreparaStr(strFechag) & "," & PreparaStr(decImpTipo) & "," & PreparaStr(decIvaTipo) & "," &
                        PreparaStr(decPluTipo) & "," & PreparaStr(intDia) & ")"
                    dapAnv.InsertCommand = New SqlCommand(strAnv, cnnBDCla)
                    strDatos = strAnv
                    Actualiza_datos()
                Catch ex As Exception
                    ' mMet 0 shows the error to a user; mMet 1 writes it to the log for unattended
                    ' runs. In both cases the loop goes on with the next class.
                    Select Case mMet
                        Case 0
                            MessageBox.Show(ex.Message.ToString)
                        Case 1
                            ' Grabo el archivo de errores
                            strMsgLog = ex.Message.ToString
                            Grabar_ErrLog()
                    End Select
                Finally
                    dapAnv.Dispose()
                End Try
            End If
        Next

        cnnBDCla.Close()
        cnnBDCla.Dispose()

    End Sub
    ''' <summary>
    ''' Leaves strDes empty and bolExisteRegistro False when the class has no AnvTve row or the
    ''' query fails, since errors here are swallowed.
    ''' </summary>
    Private Sub Leer_Des()      ' Extrae descripcion de la tabla AnvTve
        bolExisteRegistro = False       ' Inicializa variable. La pasa a true al extraer el primer registro
        strDes = ""
        Try
            strPlu = "SELECT * FROM AnvTve WHERE AnvTve_Cla = " & PreparaStr(intTip.ToString)
            'Abre tabla y obtiene datos
            cmdDatos = New SqlCommand(strPlu, cnnBDCla)
            darDatos = cmdDatos.ExecuteReader()
            If darDatos.HasRows Then
                If darDatos.Read Then       ' Lee el primer registro
                    Try
                        ' Only the fourth column (index 3) of the first matching row is used; a
                        ' non-text or null value yields an empty description.
                        strDes = darDatos.GetString(3).Trim  ' Extrae la descripcion del artículo
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    bolExisteRegistro = True
                End If
            End If

        Catch ex As Exception
        Finally
            cmdDatos.Dispose()
            ' The reader has to be closed before the next command runs on cnnBDCla, because a
            ' SqlConnection allows one open reader unless multiple active result sets are enabled.
            If darDatos IsNot Nothing Then darDatos.Close()        ' Cierra lector de registro
        End Try
    End Sub
    Private Sub Grabar_ErrLog() ' Graba log de errores
        ' The log file sits on the drive of the current directory (the first two characters, such
        ' as "C:") and is opened in append mode, so earlier entries are kept.
        Dim swLog As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) & "\SierraDocs\Bitacoras\Bitacora_Anv.log", True)
        ' Each entry is one line: an upper-cased timestamp, then the message.
        swLog.WriteLine(Format(Now, "dd-MMM-yyyy  HH:mm:ss  ").ToUpper & strMsgLog, False)
        swLog.Close()
    End Sub

    ''' <summary>Con mMet 0 muestra el error; con 1 (desatendido) lo graba en la bitácora.</summary>
    Private Sub Avisar_Error(ByVal ex As Exception)
        Select Case mMet
            Case 0
                MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Case 1
                strMsgLog = ex.Message.ToString
                Grabar_ErrLog()
        End Select
    End Sub

    Private Sub Exhibe_Ctas()
        Try
            cnnBDCtas.ConnectionString = modstrcnnBDANV
            cnnBDCtas.Open()

            ' Every row of vwCtas is read; the DataView keeps its rows after the connection
            ' closes, because Fill copies them into memory.
            strCtas = "SELECT * FROM vwCtas "
            dapCtas.SelectCommand = New SqlCommand(strCtas, cnnBDCtas)

            dasCtas = New DataSet

            dapCtas.Fill(dasCtas, "tabCtas")
            datCtas = dasCtas.Tables.Item("tabCtas")

            If Not dasCtas Is Nothing Then
                davCtas = New DataView
                davCtas = dasCtas.Tables.Item("tabCtas").DefaultView
            End If
        Catch ex As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(ex.Message.ToString)
                Case 1
                    ' Grabo el archivo de errores
                    strMsgLog = ex.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            dapCtas.Dispose()
            dasCtas.Dispose()
            cnnBDCtas.Close()
            cnnBDCtas.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Plus()
        Try
            cnnBDPlu.ConnectionString = modstrcnnBDANV
            cnnBDPlu.Open()

            ' Loads the same vwOr1 rows that the SUM in Grabar_AnvClaTot totals, filtered by the
            ' shared strPtr.
            strPlu = "SELECT * FROM vwOr1 WHERE aPtr = " & PreparaStr(strPtr)
            dapPlu.SelectCommand = New SqlCommand(strPlu, cnnBDPlu)

            dasPlu = New DataSet

            dapPlu.Fill(dasPlu, "tabPlu")
            datPlu = dasPlu.Tables.Item("tabPlu")

            If Not dasPlu Is Nothing Then
                davPlu = New DataView
                davPlu = dasPlu.Tables.Item("tabPlu").DefaultView
            End If
        Catch ex As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(ex.Message.ToString)
                Case 1
                    ' Grabo el archivo de errores
                    strMsgLog = ex.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            dapPlu.Dispose()
            dasPlu.Dispose()
            cnnBDPlu.Close()
            cnnBDPlu.Dispose()
        End Try
    End Sub

    Private Sub Exhibe_Tve()
        Try
            cnnBDTve.ConnectionString = modstrcnnBDANV
            cnnBDTve.Open()

            ' Only the row order of vwTve matters to the caller, since row position decides the
            ' class number.
            strTve = "SELECT * FROM vwTve "
            dapTve.SelectCommand = New SqlCommand(strTve, cnnBDTve)

            dasTve = New DataSet

            dapTve.Fill(dasTve, "tabTve")
            datTve = dasTve.Tables.Item("tabTve")

            If Not dasTve Is Nothing Then
                davTve = New DataView
                davTve = dasTve.Tables.Item("tabTve").DefaultView
            End If

        Catch ex As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(ex.Message.ToString)
                Case 1
                    ' Grabo el archivo de errores
                    strMsgLog = ex.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            dapTve.Dispose()
            dasTve.Dispose()
            cnnBDTve.Close()
            cnnBDTve.Dispose()
        End Try

    End Sub
    Private Sub Borrar_AnvTve()
        Try
            ' Keyed by the shared intDia, which Grabar_AnvClaTot sets before calling this.
            strPlu = "DELETE FROM AnvClaTot WHERE AnvClaTot_Dia = " & PreparaStr(intDia)
            dapPlu.DeleteCommand = New SqlCommand(strPlu, cnnBDTve)
            strDatos = strPlu
            Actualiza_datos()
        Catch ex As Exception
            Select Case mMet
                Case 0
                    MessageBox.Show(ex.Message.ToString)
                Case 1
                    ' Grabo el archivo de errores
                    strMsgLog = ex.Message.ToString
                    Grabar_ErrLog()
            End Select
        Finally
            dapPlu.Dispose()
        End Try
    End Sub

#Region " Acumula y elimina fechas "

    Private Sub AcumularToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcumularToolStripButton.Click

        ' Compares full date-time values, so equal dates with a later time in the first picker are
        ' also rejected.
        If dtpFecha1.Value > dtpFecha2.Value Then
            MessageBox.Show("Rango de fecha inválido", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Inclusive day count; picking the 1st to the 3rd gives 2 + 1 = 3 days.
        intMaxFecha = DateDiff(DateInterval.Day, dtpFecha1.Value.Date, dtpFecha2.Value.Date) + 1

        strFecha = intMaxFecha.ToString
        ' Processing starts from the first date; datFecha is the day that Grabar_AnvClaTot uses
        ' for intDia.
        datFecha = dtpFecha1.Value.Date
        intDiasAcum = 0

        Parametros_ProgressBar2()
        Parametros_ProgressBar()

        lblAcuDia.Visible = True
        lblAcuDia.Text = "Acumulando día"
        lblFecMsg.Visible = True
        lblAvance.Visible = True

        Cursor.Current = Cursors.WaitCursor

        strTipo = "P"
        strActividad = "Proceso automático: Fueron acumulados los días del " + dtpFecha1.Value.ToShortDateString + " al " + dtpFecha2.Value.ToShortDateString
        Registra_seguridad()

        ' The audit record above is already written before any day is processed. La acumulación
        ' se encola en el hilo de la forma: el clic vuelve en seguida y sólo ese hilo toca los
        ' controles (bajo Mono, otro hilo que los pinta choca con el de la forma).
        BeginInvoke(New MethodInvoker(AddressOf Acumula_Fechas))

    End Sub

#End Region

    ''' <summary>
    ''' Prepares the same day count and progress display as accumulation, checks the folder, and
    ''' then decompresses on a background thread.
    ''' </summary>
    Private Sub InstalarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InstalarToolStripButton.Click

        'Obtención del rango de fecha a procesar
        intMaxFecha = DateDiff(DateInterval.Day, dtpFecha1.Value.Date, dtpFecha2.Value.Date) + 1

        strFecha = intMaxFecha.ToString
        datFecha = dtpFecha1.Value.Date
        intDiasAcum = 0
        Parametros_ProgressBar2()
        lblAcuDia.Visible = True
        lblAcuDia.Text = "Instalando día"
        lblFecMsg.Visible = True
        lblAvance.Visible = True
        Verificar_carpeta()

        'Ejecutar thread con la descompresión de los archivos
        Dim thrDescompacta As New System.Threading.Thread(AddressOf Descompacta_Ventas)
        ' The click returns while Descompacta_Ventas runs on its own thread, unlike accumulation,
        ' which is queued on the form's thread.
        thrDescompacta.Start()
    End Sub

End Class
