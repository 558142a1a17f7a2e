Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens the e-mail setup dialog modally. Control returns here only when the dialog closes, and
    ''' that is when the wait cursor is restored. No report global is set.
    ''' </summary>
    Private Sub AltaDeServidorSmtpEmisorYMToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeServidorSmtpEmisorYMToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim OBJManEmail As New frmAnv_ManEmail
        OBJManEmail.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets the shared modRep and mTipRep before the dialog is constructed, so both already hold
    ''' these values while it is shown. The per-hour handler further down uses the same report
    ''' number 26 with mTipRep 0 and a different form.
    ''' </summary>
    Private Sub PorDiaHorAnaliticolLocalizaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaHorAnaliticolLocalizaciónToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor

        modRep = 26
        mTipRep = 1
        Dim frmAnvRepVelVtaHor As New frmAnv_VentasHoraLoc
        frmAnvRepVelVtaHor.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reads the first line of User.dat on the current drive and cuts it by fixed positions:
    ''' characters 1 to 4 are the user key, 5 to 14 a date, and 15 onward the name. intUsr ends at 1
    ''' only when the file was read and its date equals today. Every other outcome leaves it at 0.
    ''' The key and name are copied into both the access globals and modClaveUsuario and
    ''' modNombreUsuario.
    ''' </summary>
    Private Sub Verifica_Usr()

        ' Starts at 0 so that any exception before the assignment of 1 leaves the user
        ' unrecognised.
        intUsr = 0

        Try
            ' Mid(CurDir(), 1, 2) keeps the drive letter and colon. With a current directory of
            ' C:\Apps\Anv the path becomes C:\SierraDocs\User.dat, whatever folder the program
            ' runs from.
            strLinea = Mid(CurDir(), 1, 2) + "\SierraDocs\User.dat"

            objStreamReader = New System.IO.StreamReader(strLinea)
            strLinea2 = objStreamReader.ReadLine()
            ' The reader is closed right after the single ReadLine, before any parsing, so a parse
            ' failure below cannot leave the file open.
            objStreamReader.Close()
            Try
                ' Mid on a line shorter than four characters returns what is there rather than
                ' raising, so the key can come back shorter than four characters.
                modClaveUsuarioAcceso = Mid(strLinea2, 1, 4)
            Catch exClaveUsr As Exception
                modClaveUsuarioAcceso = ""
            End Try
            modClaveUsuario = modClaveUsuarioAcceso

            Try
                ' CDate raises on a blank or malformed date. The fallback of yesterday guarantees
                ' that the date test at the end resets intUsr to 0.
                datFecUsr = CDate(Mid(strLinea2, 5, 10))
            Catch exFecUsr As Exception
                datFecUsr = Today.AddDays(-1)
            End Try

            Try
                ' With no length argument Mid takes everything from position 15 to the end of the
                ' line, trailing spaces included.
                modNombreUsuarioAcceso = Mid(strLinea2, 15)
            Catch exNomUsr As Exception
                modNombreUsuarioAcceso = ""
            End Try
            modNombreUsuario = modNombreUsuarioAcceso

            ' Set only after all three fields were handled. The date test below can still undo it.
            intUsr = 1

        Catch ex As Exception
            ' Closes the reader if the failure happened after it was opened. The error is not
            ' reported, and intUsr stays 0.
            If objStreamReader IsNot Nothing Then
                objStreamReader.Close()
            End If
        End Try

        ' Compares only the date part. A line saved on any other day resets intUsr to 0 even
        ' though the file was read correctly.
        If datFecUsr <> Now.Date Then
            intUsr = 0
        End If

    End Sub

    ''' <summary>
    ''' Overwrites User.dat, because the append argument is False, with one line in the layout
    ''' Verifica_Usr parses. The positions line up only when the key is four characters and
    ''' Now.ToShortDateString yields ten characters, as a dd/MM/yyyy culture does. A shorter date
    ''' shifts where the name starts and breaks the date read.
    ''' </summary>
    Private Sub Actualiza_Usr()

        Try

            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir(), 1, 2) + "\SierraDocs\User.dat", False)

            ' The key comes from modClaveUsuario and the name from modNombreUsuarioAcceso.
            ' Verifica_Usr fills both pairs from the same file line.
            strLinea = modClaveUsuario + Now.ToShortDateString + modNombreUsuarioAcceso

            objStreamWriter.WriteLine(strLinea)

            objStreamWriter.Close()

        Catch ex As Exception
            ' On failure the writer is closed if it exists and the error is dropped without a
            ' message.
            If objStreamWriter IsNot Nothing Then
                objStreamWriter.Close()
            End If

        End Try

    End Sub


    Private Sub PorDiaEmpPorCategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaEmpPorCategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' modRep 21 to 24 are assigned by the four per-employee handlers, one each. Each one
        ' writes the global before creating its dialog.
        modRep = 21
        Dim nInstance As New frmAnv_MroCat()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaEmpPorSubcategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaEmpPorSubcategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 22
        Dim nInstance As New frmAnv_MroSub()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaEmpPorPluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaEmpPorPluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 23
        Dim nInstance As New frmAnv_MroPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub PorDiaEmpEmpleadoPluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaEmpEmpleadoPluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 24
        Dim nInstance As New frmAnv_FecMroPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same report number as the per-location hourly handler. Only mTipRep 0 and the form class
    ''' differ.
    ''' </summary>
    Private Sub PorDiaHorAnaliticoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorDiaHorAnaliticoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 26
        mTipRep = 0
        Dim nInstance As New frmAnv_VentasHora()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorSupercategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorSupercategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The three summary handlers use 31, 37 and 40.
        modRep = 31
        Dim nInstance As New frmAnv_FecSup()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorSubcategoriaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorSubcategoriaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 37
        Dim nInstance As New frmAnv_FecSub()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ResumenPorPluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorPluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 40
        Dim nInstance As New frmAnv_FecPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AnualVentasNetasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasNetasToolStripMenuItem.Click
        ' Passes a two-digit concept code and a report title. Exhibe_Anual2 stores both in globals
        ' and opens the monthly-sum annual report for that concept.
        Exhibe_Anual2("01", "Ventas Netas")
    End Sub

    Private Sub AnualVentasIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasIvaToolStripMenuItem.Click
        Exhibe_Anual2("02", "Iva")
    End Sub

    Private Sub AnualVentasNetasconIvaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasNetasconIvaToolStripMenuItem.Click
        Exhibe_Anual2("03", "Ventas Netas con Iva")
    End Sub

    Private Sub AnualVentasPropinasPorImporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasPropinasPorImporteToolStripMenuItem.Click
        Exhibe_Anual2("14", "Propinas por Importe")
    End Sub

    Private Sub AnualVentasPropinasPorPorcentajeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasPropinasPorPorcentajeToolStripMenuItem.Click
        ' Percentage and average concepts, and code 05, go through Exhibe_Anual3 instead, which
        ' opens the monthly-average report.
        Exhibe_Anual3("19", "Propinas por Porcentaje")
    End Sub

    Private Sub AnualPromedioPorCuentaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualPromedioPorCuentaToolStripMenuItem.Click
        Exhibe_Anual3("15", "Promedio por Cuenta")
    End Sub

    Private Sub AnualPromedioPorNotaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualPromedioPorNotaToolStripMenuItem.Click
        Exhibe_Anual3("16", "Promedio por Nota")
    End Sub

    Private Sub AnualPromedioPorClienteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualPromedioPorClienteToolStripMenuItem.Click
        Exhibe_Anual3("17", "Promedio por Cliente")
    End Sub

    Private Sub AnualVentasCuentasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasCuentasToolStripMenuItem.Click
        ' Codes 11 to 13 are counts, so they use the sum report like the amounts.
        Exhibe_Anual2("11", "Cuentas")
    End Sub

    Private Sub AnualVentasNotasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasNotasToolStripMenuItem.Click
        Exhibe_Anual2("12", "Notas")
    End Sub

    Private Sub AnualVentasClientesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualVentasClientesToolStripMenuItem.Click
        Exhibe_Anual2("13", "Clientes")
    End Sub

    Private Sub AnualCancPorImporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualCancPorImporteToolStripMenuItem.Click
        Exhibe_Anual2("06", "Cancelaciones por Importe")
    End Sub

    Private Sub AnualCancPoePluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualCancPoePluToolStripMenuItem.Click
        Exhibe_Anual2("07", "Cancelaciones por Plu")
    End Sub

    Private Sub AnualCancPorNúmeroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualCancPorNúmeroToolStripMenuItem.Click
        Exhibe_Anual2("08", "Cancelaciones por Número")
    End Sub

    Private Sub AnualCancPorPromedioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualCancPorPromedioToolStripMenuItem.Click
        ' Cancellation averages and percentages (20, 21) take the average path. Codes 06 to 08
        ' above use the sum path.
        Exhibe_Anual3("20", "Cancelaciones por Promedio")
    End Sub

    Private Sub AnualCancPorPorcentajeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualCancPorPorcentajeToolStripMenuItem.Click
        Exhibe_Anual3("21", "Cancelaciones por Porcentaje")
    End Sub

    Private Sub AnualCortPorImporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualCortPorImporteToolStripMenuItem.Click
        Exhibe_Anual2("09", "Cortesias y Descuentos por Importe")
    End Sub

    Private Sub ANualCortPorNúmeroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ANualCortPorNúmeroToolStripMenuItem.Click
        Exhibe_Anual2("10", "Cortesias y Descuentos por Número")
    End Sub

    Private Sub AnualCortPorPorcentajeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualCortPorPorcentajeToolStripMenuItem.Click
        Exhibe_Anual3("18", "Cortesias y Descuentos por Porcentaje")
    End Sub

    Private Sub AnualPlusPlusVendidosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualPlusPlusVendidosToolStripMenuItem.Click
        Exhibe_Anual2("04", "Plus Vendidos")
    End Sub

    Private Sub AnualPlusPlusDiferentesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualPlusPlusDiferentesToolStripMenuItem.Click
        Exhibe_Anual3("05", "Plus Diferentes")
    End Sub

    Private Sub AnualPlusPlusRotaciónMenúToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AnualPlusPlusRotaciónMenúToolStripMenuItem.Click
        Exhibe_Anual3("22", "Plus Rotación Menú")
    End Sub

    Private Sub ConcVentasAnalAnalíticoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcVentasAnalAnalíticoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The concentrated annual reports use 70, 73 and 76.
        modRep = 70
        Dim nInstance As New frmAnv_AnualConc2()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConcVebtasAnalPorHoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcVebtasAnalPorHoraToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 73
        Dim nInstance As New frmAnv_AnualConcHor()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConcVentasAnalPorPluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcVentasAnalPorPluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 76
        Dim nInstance As New frmAnv_AnualConcPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConcRepDiarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcRepDiarioToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The daily and the annual concentrated handlers both set modRep 95. Only the form class
        ' they open differs.
        modRep = 95
        Dim nInstance As New frmAnv_ConsultarVtasPer()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConcRepAnualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcRepAnualToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 95
        Dim nInstance As New frmAnv_ConsultarVtasPer3()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ConcRepComparativoAnuaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConcRepComparativoAnuaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The comparative annual report uses 89.
        modRep = 89
        Dim nInstance As New frmAnv_ConsultarRepPerCompAnual()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Sets no modRep. The global keeps whatever the last report handler assigned when this dialog
    ''' opens.
    ''' </summary>
    Private Sub ReporteAnualanalíticoConcentradoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReporteAnualanalíticoConcentradoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_PerTit()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ReporteAnualPorhoraPersonalizadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReporteAnualPorhoraPersonalizadoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_PerHor()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' The catalogue and maintenance dialogs from here down also leave modRep and the other report
    ''' globals untouched.
    ''' </summary>
    Private Sub AltaDeSalonesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaDeSalonesToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_ManAltaSalones()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub GruposToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GruposToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_ManAltaGrupos()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CrearreportePersonalizadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CrearreportePersonalizadoToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_ManCrearRepPer()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarDíasAnterioresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarDíasAnterioresToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_ManBorDiaAnt()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ALtaDePromotoresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ALtaDePromotoresToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_AltaRps()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub AltaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_AltaMotCan()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ReporteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReporteToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_ConsultaMotCan()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reporte anual del concepto strRepP de AnvVtaAnu (sumas por mes).
    ''' </summary>
    Private Sub Exhibe_Anual2(ByVal strRepP As String, ByVal strTitRep As String)
        Cursor.Current = Cursors.WaitCursor
        ' 68 marks the monthly-sum variant; Exhibe_Anual3 uses 67. modRep, modRepP and modTitRep
        ' must all be set before the form is created, since nothing is passed to it directly.
        modRep = 68
        modRepP = strRepP
        modTitRep = strTitRep
        Dim nInstance As New frmAnv_Anual2()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reporte anual del concepto strRepP de AnvVtaAnu (promedios por mes).
    ''' </summary>
    Private Sub Exhibe_Anual3(ByVal strRepP As String, ByVal strTitRep As String)
        Cursor.Current = Cursors.WaitCursor
        ' 67 marks the monthly-average variant. Apart from this value and the form class, the
        ' steps are the same as in Exhibe_Anual2.
        modRep = 67
        modRepP = strRepP
        modTitRep = strTitRep
        Dim nInstance As New frmAnv_Anual3()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

End Class
