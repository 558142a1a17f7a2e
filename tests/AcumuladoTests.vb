''' <summary>
''' Acumular días anteriores (frmAnv_ManAcuDiaAnt) desde los respaldos BKmmddaaaa.zip del punto de
''' venta, en las carpetas que la forma toma de la unidad del directorio actual (/t con /tmp).
''' </summary>
Public Class AcumuladoTests

    ''' <summary>
    ''' Uses March 7 of last year, so the day is always in the past. The same year goes to
    ''' Globales_Acumulacion and names the database through modAno, so the backups, the year's
    ''' tables and the database agree.
    ''' </summary>
    Private Shared ReadOnly datDia1 As New Date(Today.Year - 1, 3, 7)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with freshly prepared
    ''' folders and a rebuilt database. Tests do not see each other's rows.
    ''' </summary>
    Public Sub New()
        Preparar_Carpetas()
        Globales_Acumulacion((Today.Year - 1).ToString)
        ' Leaves the connection in modstrcnnBDANV, which Tabla and Consulta read, so those helpers
        ' only work after this call.
        BDAnvAlDia("BDAnv_000999_" & modAno)
    End Sub

    ''' <summary>Día 1: dos cuentas, dos meseros, dos horas, una cancelación, efectivo y tarjeta.</summary>
    Private Sub Respaldo_Dia1()
        ' Day 1 has account 13 at hour 13 with waiter 0101, 2 persons, paid 232 through plu 91000.
        ' It also has account 20 at hour 20 with waiter 0202, 3 persons, paid 116 through plu
        ' 92000. Its 21201 line flagged True is the one the assertions count as the single
        ' cancellation of 25.
        Escribir_Respaldo(datDia1,
            Cuenta("13", "01", "000001", "02", 200D, 32D, "0101", "A0001"),
            Articulo("13", "11101", "2", 150D, "0101", "A0001"),
            Articulo("13", "21201", "1", 50D, "0101", "A0001"),
            Articulo("13", "91000", "1", 232D, "0101", "A0001"),
            Cuenta("20", "02", "000002", "03", 100D, 16D, "0202", "B0002"),
            Articulo("20", "11101", "1", 75D, "0202", "B0002"),
            Articulo("20", "21201", "1", 25D, "0202", "B0002", True),
            Articulo("20", "21201", "1", 25D, "0202", "B0002"),
            Articulo("20", "92000", "1", 116D, "0202", "B0002"))
    End Sub

    ''' <summary>
    ''' One account of 100 plus 16 tax, settled with a 116 line on plu 91000. It gives each day a
    ''' known total of 100.
    ''' </summary>
    Private Sub Respaldo_UnaCuenta(ByVal datFec As Date)
        Escribir_Respaldo(datFec,
            Cuenta("14", "01", "000001", "01", 100D, 16D, "0101", "A0001"),
            Articulo("14", "11101", "1", 100D, "0101", "A0001"),
            Articulo("14", "91000", "1", 116D, "0101", "A0001"))
    End Sub

    ''' <summary>
    ''' Returns the whole DataTable so tests can read columns by name. SqlDataAdapter.Fill opens and
    ''' closes the connection itself.
    ''' </summary>
    Private Shared Function Tabla(ByVal strSql As String) As DataTable
        Dim dt As New DataTable
        Using cnn As New SqlConnection(modstrcnnBDANV)
            Dim dap As New SqlDataAdapter(strSql, cnn)
            dap.Fill(dt)
        End Using
        Return dt
    End Function

    Private Shared Function Bitacora() As String
        Return File.ReadAllText(strRaiz & "/SierraDocs/Bitacoras/Bitacora_Anv.log")
    End Function

    <Fact>
    Public Sub Acumular_DosDias_LlenaLasTablasConLasCuentas()
        Respaldo_Dia1()
        Respaldo_UnaCuenta(datDia1.AddDays(1))
        ' Tests run in one process and mMet is shared, so the tests that change it set it back to
        ' 0.
        mMet = 2 'ni mensaje ni bitácora
        Using frm As New frmAnv_ManAcuDiaAnt
            frm.Show()
            Acumular_En(frm, datDia1, datDia1.AddDays(1))
            ' A hidden PBar2 is taken as the sign that the run finished and did not stop partway.
            Assert.False(frm.PBar2.Visible, "la acumulación no terminó")
            Assert.Equal("2", frm.lblDias.Text)
        End Using

        Dim tot = Tabla("SELECT * FROM AnvVtaTot ORDER BY AnvVtaTot_Fecha")
        Assert.Equal(2, tot.Rows.Count)
        With tot.Rows(0)
            Assert.Equal(datDia1, CDate(!AnvVtaTot_Fecha))
            ' The expected values trace Respaldo_Dia1. Sales are 200+100=300 and tax 32+16=48.
            ' Units are 2+1+1+1=5, leaving out payment plus and the cancelled line. There are
            ' 2+3=5 persons. The cancellation is 25 in one record. Cash is 232 and card 116, over
            ' two distinct plus.
            Assert.Equal({300D, 48D, 5D, 2D, 5D, 25D, 1D, 232D, 116D, 2D},
                         {!AnvVtaTot_Importe, !AnvVtaTot_Iva, !AnvVtaTot_Unidades, !AnvVtaTot_Cuentas, !AnvVtaTot_Personas,
                          !AnvVtaTot_CancImporte, !AnvVtaTot_CancRegistros, !AnvVtaTot_Efectivo, !AnvVtaTot_Tarjetas, !AnvVtaTot_PlusDif}.Select(Function(o) CDec(o)))
        End With
        Assert.Equal(100D, CDec(tot.Rows(1)!AnvVtaTot_Importe))

        ' The key is the location digit "1" followed by the yyyyMMdd date.
        Dim loc = Tabla("SELECT * FROM AnvVtaLoc WHERE AnvVtaLoc_LocFecha = '1" & datDia1.ToString("yyyyMMdd") & "'")
        Assert.Equal({300D, 48D, 232D, 116D}, {loc.Rows(0)!AnvVtaLoc_Importe, loc.Rows(0)!AnvVtaLoc_Iva, loc.Rows(0)!AnvVtaLoc_Efectivo, loc.Rows(0)!AnvVtaLoc_Tarjetas}.Select(Function(o) CDec(o)))

        Dim plu = Tabla("SELECT * FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = '" & datDia1.ToString("yyyyMMdd") & "' ORDER BY AnvVtaPlu_Plu")
        Assert.Equal({"11101", "21201"}, plu.Rows.Cast(Of DataRow).Select(Function(r) r!AnvVtaPlu_Plu.ToString.Trim))
        Assert.Equal("TACOS AL PASTOR", plu.Rows(0)!AnvVtaPlu_NombLar.ToString.Trim)
        ' Plu 11101 sums 150+75=225 over 2+1=3 units, and 16% tax gives 36.
        Assert.Equal({225D, 36D, 3D, 0D}, {plu.Rows(0)!AnvVtaPlu_VtaImporte, plu.Rows(0)!AnvVtaPlu_Iva, plu.Rows(0)!AnvVtaPlu_VtaUnidades, plu.Rows(0)!AnvVtaPlu_CancImporte}.Select(Function(o) CDec(o)))
        ' Plu 21201 sells 50+25=75 in 2 units. The flagged 25 lands in cancellations, not in
        ' sales.
        Assert.Equal({75D, 2D, 25D, 1D}, {plu.Rows(1)!AnvVtaPlu_VtaImporte, plu.Rows(1)!AnvVtaPlu_VtaUnidades, plu.Rows(1)!AnvVtaPlu_CancImporte, plu.Rows(1)!AnvVtaPlu_CancRegs}.Select(Function(o) CDec(o)))

        Dim mro = Tabla("SELECT * FROM AnvVtaMro WHERE AnvVtaMro_Fecha = '" & datDia1.ToString("yyyyMMdd") & "' ORDER BY AnvVtaMro_Num")
        Assert.Equal({"0101", "0202"}, mro.Rows.Cast(Of DataRow).Select(Function(r) r!AnvVtaMro_Num.ToString.Trim))
        Assert.Equal("JUAN PEREZ", mro.Rows(0)!AnvVtaMro_NomLar.ToString.Trim)
        Assert.Equal({200D, 1D, 2D, 0D}, {mro.Rows(0)!AnvVtaMro_Importe, mro.Rows(0)!AnvVtaMro_Cuentas, mro.Rows(0)!AnvVtaMro_Personas, mro.Rows(0)!AnvVtaMro_TarImp}.Select(Function(o) CDec(o)))
        ' Waiter 0202 has account 20: 100 sold, 3 persons, the 25 cancellation, and 116 paid by
        ' card.
        Assert.Equal({100D, 3D, 25D, 116D}, {mro.Rows(1)!AnvVtaMro_Importe, mro.Rows(1)!AnvVtaMro_Personas, mro.Rows(1)!AnvVtaMro_CancImporte, mro.Rows(1)!AnvVtaMro_TarImp}.Select(Function(o) CDec(o)))

        Dim hor = Tabla("SELECT * FROM AnvVtaHor WHERE AnvVtaHor_Fecha = '" & datDia1.ToString("yyyyMMdd") & "' ORDER BY AnvVtaHor_Hora")
        Assert.Equal({"13", "20"}, hor.Rows.Cast(Of DataRow).Select(Function(r) r!AnvVtaHor_Hora.ToString.Trim))
        Assert.Equal({200D, 32D, 3D, 1D}, {hor.Rows(0)!AnvVtaHor_Importe, hor.Rows(0)!AnvVtaHor_Iva, hor.Rows(0)!AnvVtaHor_Unidades, hor.Rows(0)!AnvVtaHor_Cuentas}.Select(Function(o) CDec(o)))
        Assert.Equal({100D, 2D, 3D}, {hor.Rows(1)!AnvVtaHor_Importe, hor.Rows(1)!AnvVtaHor_Unidades, hor.Rows(1)!AnvVtaHor_Personas}.Select(Function(o) CDec(o)))

        ' Anual: el mes del día en el renglón de cada reporte (01 venta, 03 venta con iva, 11 cuentas)
        Dim anu = Tabla("SELECT * FROM AnvVtaAnu WHERE AnvVtaAnu_Dia = '07' AND AnvVtaAnu_Mes = '03' ORDER BY AnvVtaAnu_Rep")
        Assert.Equal(22, anu.Rows.Count)
        ' Rows 0, 2 and 10 are reports 01, 03 and 11. The day's values are the sale 300, the sale
        ' with tax 300+48=348, and 2 accounts.
        Assert.Equal({300D, 348D, 2D}, {anu.Rows(0)!AnvVtaAnu_03, anu.Rows(2)!AnvVtaAnu_03, anu.Rows(10)!AnvVtaAnu_03}.Select(Function(o) CDec(o)))
    End Sub

    <Fact>
    Public Sub Desatendido_AcumulaSoloAyerYSeCierra()
        ' The backups cover the day before yesterday and yesterday. Only modDatVenta should be
        ' accumulated in unattended mode, so exactly one AnvVtaTot row is expected.
        modDatVenta = Today.AddDays(-1)
        Respaldo_UnaCuenta(modDatVenta.AddDays(-1))
        Respaldo_UnaCuenta(modDatVenta)
        mMet = 1
        Using frm As New frmAnv_ManAcuDiaAnt
            frm.ShowDialog() 'acumula sin clic y se cierra
        End Using
        ' Reset before the assertions so that a failure cannot leave later tests unattended.
        mMet = 0
        Dim tot = Tabla("SELECT * FROM AnvVtaTot")
        Assert.Equal(1, tot.Rows.Count)
        Assert.Equal(modDatVenta, CDate(tot.Rows(0)!AnvVtaTot_Fecha))
        Assert.Contains("Fue acumulado el día " & modDatVenta.ToShortDateString, Bitacora())
    End Sub

    <Fact>
    Public Sub DiaSinRespaldo_SeAvisaYNoSeAcumula()
        modDatVenta = Today.AddDays(-1)
        ' Only the day before yesterday has a backup, so modDatVenta has none. The log must report
        ' it and nothing must be accumulated.
        Respaldo_UnaCuenta(modDatVenta.AddDays(-1))
        mMet = 1
        Using frm As New frmAnv_ManAcuDiaAnt
            frm.ShowDialog()
        End Using
        mMet = 0
        Assert.Equal(0, Tabla("SELECT * FROM AnvVtaTot").Rows.Count)
        ' The log text carries the first 10 characters of the date's default string.
        Assert.Contains("No existe la venta del " & Mid(modDatVenta.Date.ToString, 1, 10), Bitacora())
        Assert.DoesNotContain("Fue acumulado", Bitacora())
    End Sub

    ' ---- Cuatro días (Respaldos.CuatroDias) acumulados desde el menú en dos corridas ----

    Private Const strBD4 As String = "BDAnv_000997_2024"

    <Fact>
    Public Sub CuatroDias_SinErroresDeSql()
        CuatroDias(strBD4)
        ' An empty strErroresSql means no statement failed during either run.
        Assert.Equal("", strErroresSql)
    End Sub

    <Fact>
    Public Sub CuatroDias_ResumenPorTipoDeCliente()
        CuatroDias(strBD4)
        Dim strRen As String = ""
        ' The action must close the form, or the ShowDialog behind the menu item would not return.
        ' Each row becomes "description sale plus".
        Opcion(Of frmAnv_FecTip)("ResumenPorTipo", Sub(f)
                                                       strRen = String.Join("|", CType(f.grdVenta.DataSource, DataView).Cast(Of DataRowView).Select(
                                                           Function(r) r!aDes.ToString.Trim & " " & CDec(r!aVta).ToString("0.##") & " " & CDec(r!aPlus).ToString("0.##")))
                                                       f.Close()
                                                   End Sub)
        'COMEDOR: las cuentas con tacos (el plu 11101 en AnvTve); LLEVAR: la del 4 de marzo, sólo refrescos
        Assert.Equal("COMEDOR 650 9|LLEVAR 50 2", strRen)
    End Sub

    <Fact>
    Public Sub CuatroDias_CadaLocalidadConSusHorasYPlus()
        CuatroDias(strBD4)
        ' Each key joins an hour with a location, as "141" is 14 h at location 1. Columns 03 and
        ' 04 are March and April.
        Assert.Equal("131 200 0|141 150 0|151 50 0|152 0 100|201 100 0|212 50 0",
                     Consulta("SELECT AnvHorC_RepLoc, AnvHorC_03, AnvHorC_04 FROM AnvHorC WHERE AnvHorC_03 + AnvHorC_04 <> 0 ORDER BY AnvHorC_RepLoc"))
        Assert.Equal("120240302 2|120240303 2|120240304 1|220240302 1|220240406 1",
                     Consulta("SELECT AnvVtaLoc_LocFecha, AnvVtaLoc_PlusDif FROM AnvVtaLoc ORDER BY AnvVtaLoc_LocFecha"))
    End Sub

    <Fact>
    Public Sub CuatroDias_ConcentradoDeNumeroDePagos()
        CuatroDias(strBD4)
        'en marzo un pago con tarjeta, cuatro en efectivo y ninguno en otros conceptos; en abril uno con tarjeta
        Assert.Equal("41 1 1|42 4 0|43 0 0", Consulta("SELECT AnvTit_Rep, AnvTit_03, AnvTit_04 FROM AnvTit WHERE AnvTit_Rep IN ('41', '42', '43') ORDER BY AnvTit_Rep"))
    End Sub

    <Fact>
    Public Sub CuatroDias_PlusDiferentesDeCadaDia()
        CuatroDias(strBD4)
        ' One row per accumulated day, in date order.
        Assert.Equal("2|2|1|1", Consulta("SELECT AnvVtaTot_PlusDif FROM AnvVtaTot ORDER BY AnvVtaTot_Fecha"))
    End Sub

    <Fact>
    Public Sub CuatroDias_VentaPorTipoDePlu()
        ' The 58 courtesy over 400 is 14.5%. Food gets 325×0.855=277.875 with 16% tax 44.46, and
        ' drinks get 75×0.855=64.125 with tax 10.26.
        CuatroDias(strBD4)
        'el 2 de marzo: alimentos 325 y bebidas 75, menos la cortesía (58 de 400) repartida
        Assert.Equal("A 277.875 44.46|B 64.125 10.26",
                     Consulta("SELECT AnvTipTot_Tipo, AnvTipTot_Venta, AnvTipTot_Iva FROM AnvTipTot WHERE AnvTipTot_Fecha = '20240302' ORDER BY AnvTipTot_Tipo"))
    End Sub

    <Fact>
    Public Sub CuatroDias_CancelacionJustoAntesDelPagoConTarjeta()
        CuatroDias(strBD4)
        ' The key is waiter 0202 plus the date. The cancelled 25 and the 116 card payment both
        ' belong to that waiter's account that day.
        Assert.Equal("25 1 116 1", Consulta("SELECT AnvVtaMro_CancImporte, AnvVtaMro_CancRegistros, AnvVtaMro_TarImp, AnvVtaMro_TarNum FROM AnvVtaMro WHERE AnvVtaMro_NumFecha = '020220240302'"))
    End Sub

    <Fact>
    Public Sub CuatroDias_CancelacionYCorreccion()
        CuatroDias(strBD4)
        ' The cancellation and the correction are told apart by table. Each keeps plu, hour,
        ' location, waiter and amount.
        Assert.Equal("21201 2000 1 0202 25", Consulta("SELECT AnvVod_Plu, AnvVod_Hor, AnvVod_Loc, AnvVod_Mea, AnvVod_Imp FROM AnvVod"))
        Assert.Equal("21201 2100 2 0101 25", Consulta("SELECT AnvVcr_Plu, AnvVcr_Hor, AnvVcr_Loc, AnvVcr_Mea, AnvVcr_Imp FROM AnvVcr"))
    End Sub

    <Fact>
    Public Sub CuatroDias_LaCortesiaDescuentaLosPlusDeSuCuenta()
        ' The key is plu 11101 followed by the date.
        CuatroDias(strBD4)
        'el taco de 100 de la cuenta 3, pagada la mitad en cortesía, vende 50
        Assert.Equal("275", Consulta("SELECT AnvVtaPlu_VtaImporte FROM AnvVtaPlu WHERE AnvVtaPlu_PluFecha = '1110120240302'"))
    End Sub

    ''' <summary>Borrar días anteriores desde el menú: el primero de dos días acumulados sale de las tablas del día.</summary>
    <Fact>
    Public Sub BorrarDiasAnteriores_QuitaElDiaDeLasTablas()
        Respaldo_Dia1()
        Respaldo_UnaCuenta(datDia1.AddDays(1))
        ' Both days are accumulated first, so the deletion has a remaining day to be checked
        ' against.
        Acumular(datDia1, datDia1.AddDays(1))
        Dim lstMensajes As New List(Of String)
        ' Disposing the timer at the end of the Using stops it from answering messages from later
        ' tests.
        Using tm = Contestar("OK", lstMensajes)
            Opcion(Of frmAnv_ManBorDiaAnt)("BorrarDíasAnteriores", Sub(f)
                                                                      f.dtpFecha1.Value = datDia1
                                                                      f.dtpFecha2.Value = datDia1
                                                                      f.IniciarToolStripButton.PerformClick()
                                                                      ' The deletion ends with a message. DoEvents lets
                                                                      ' the Contestar timer tick and answer it. The
                                                                      ' five-minute limit keeps the test from waiting
                                                                      ' forever if no message appears.
                                                                      Dim datLimite As Date = Now.AddMinutes(5)
                                                                      Do While lstMensajes.Count = 0 And Now < datLimite
                                                                          Application.DoEvents()
                                                                          Thread.Sleep(50)
                                                                      Loop
                                                                      ' Closing returns control from the menu's dialog so
                                                                      ' Opcion can finish.
                                                                      f.Close()
                                                                  End Sub)
        End Using
        Assert.Equal({"Fue borrado el día solicitado"}, lstMensajes)
        Dim strDia2 As String = datDia1.AddDays(1).ToString("yyyyMMdd")
        For Each strTabla In {"AnvVtaTot", "AnvVtaPlu", "AnvVtaMro", "AnvVtaHor"}
            ' DISTINCT yields one value only if the table has rows for day 2 alone.
            Assert.Equal(strDia2, Consulta("SELECT DISTINCT " & strTabla & "_Fecha FROM " & strTabla))
        Next
        ' Day 1 held the only cancellation, so removing it empties AnvVod.
        Assert.Equal("", Consulta("SELECT * FROM AnvVod"))
        'las horas de cada localidad, vueltas a calcular con el día que queda: las 14 h de la localidad 1
        Assert.Equal("141 100", Consulta("SELECT AnvHorC_RepLoc, AnvHorC_03 FROM AnvHorC WHERE AnvHorC_03 <> 0"))
    End Sub

End Class
