''' <summary>
''' Pantallas diarias (totales, pagos, cortesías y cancelaciones, por total y por localización; resumen
''' por hora y localización): la forma abierta sobre una BDAnv con ventas de dos días (1 y 3 de marzo),
''' un rango elegido en sus fechas, y lo que muestran sus totales y lo que recibe el visor del reporte.
''' </summary>
Public Class DiariasTests

    ''' <summary>
    ''' No sales are inserted for dat2, so it is the empty day used by
    ''' CortYcanc_RangoSinVentaDejaTotalesEnCero.
    ''' </summary>
    Private Const dat1 As Date = #3/1/2016#
    Private Const dat2 As Date = #3/2/2016#
    Private Const dat3 As Date = #3/3/2016#
    ''' <summary>
    ''' Preparar_BD runs once, when the class is first used, and every test shares the resulting
    ''' database.
    ''' </summary>
    Private Shared ReadOnly strCnn As String = Preparar_BD()

    ''' <summary>BDAnv al día y las ventas de dos días en AnvVtaTot, AnvVtaLoc y AnvVtaHorLoc.</summary>
    Private Shared Function Preparar_BD() As String
        Dim strC = BDAnvAlDia("BDAnv_000901_2016")
        Using cnn As New SqlConnection(strC)
            cnn.Open()
            ' Day counter. It is 1 for dat1 and 2 for dat3, and it scales every amount, so dat1
            ' sells 1000 and dat3 sells 2000.
            Dim intD = 0
            For Each datF In {dat1, dat3}
                intD += 1
                Ejecuta(cnn, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha, AnvVtaTot_Importe, AnvVtaTot_Iva, AnvVtaTot_Unidades, " &
                        "AnvVtaTot_Cuentas, AnvVtaTot_Notas, AnvVtaTot_Personas, AnvVtaTot_Propina, AnvVtaTot_Efectivo, AnvVtaTot_Tarjetas, " &
                        "AnvVtaTot_AjustesImporte, AnvVtaTot_AjustesRegistros, AnvVtaTot_CancImporte, AnvVtaTot_CancUnidades, AnvVtaTot_CancRegistros) " &
                        "VALUES (@f, @i, @i * 0.16, 40 * @d, 10 * @d, 12 * @d, 25 * @d, 50 * @d, @i * 0.6, @i * 0.56, 30 * @d, 2 * @d, 20 * @d, @d, @d)",
                        datF, 1000D * intD, intD)
                For Each strLoc In {"1", "2"}
                    ' Location 1 gets 600 and location 2 gets 400, times the day. Location 2 over
                    ' both days is 400+800=1200, the figure DetalleLoc asserts.
                    Dim decI = If(strLoc = "1", 600D, 400D) * intD
                    ' @t is the location followed by the date, for example "2" & "20160303".
                    Ejecuta(cnn, "INSERT INTO AnvVtaLoc (AnvVtaLoc_LocFecha, AnvVtaLoc_Fecha, AnvVtaLoc_Loc, AnvVtaLoc_Importe, AnvVtaLoc_Iva, " &
                            "AnvVtaLoc_Unidades, AnvVtaLoc_Cuentas, AnvVtaLoc_Notas, AnvVtaLoc_Personas, AnvVtaLoc_Propina, AnvVtaLoc_Efectivo, " &
                            "AnvVtaLoc_Tarjetas, AnvVtaLoc_AjustesImporte, AnvVtaLoc_AjustesRegistros, AnvVtaLoc_CancImporte, AnvVtaLoc_CancUnidades, " &
                            "AnvVtaLoc_CancRegistros) VALUES (@t, @f, @l, @i, @i * 0.16, 20 * @d, 5 * @d, 6 * @d, 12 * @d, 25 * @d, @i * 0.6, " &
                            "@i * 0.56, 15 * @d, @d, 10 * @d, @d, @d)", datF, decI, intD, strLoc, strLoc & Format(datF, "yyyyMMdd"))
                    For Each strHor In {"13", "14"}
                        ' Each of the two hours gets half the location's amount, so an hour's rows
                        ' add back to the location. Location 2 on dat1 is 200 for hour 13 plus 200
                        ' for hour 14. The key is the hour, date and location, for example
                        ' "13201603012".
                        Ejecuta(cnn, "INSERT INTO AnvVtaHorLoc VALUES (@t, @h, @f, @i / 2, @i * 0.08, 10 * @d, 3 * @d, 3 * @d, 6 * @d, @l)",
                                datF, decI, intD, strLoc, strHor & Format(datF, "yyyyMMdd") & strLoc, strHor)
                    Next
                Next
            Next
        End Using
        Return strC
    End Function

    ''' <summary>
    ''' Every call binds all six names. Values a statement doesn't use stay at their empty-string
    ''' defaults, and intD is still required.
    ''' </summary>
    Private Shared Sub Ejecuta(ByVal cnn As SqlConnection, ByVal strSql As String, ByVal datF As Date, ByVal decI As Decimal, ByVal intD As Integer,
                               Optional ByVal strLoc As String = "", Optional ByVal strT As String = "", Optional ByVal strHor As String = "")
        Using cmd As New SqlCommand(strSql, cnn)
            cmd.Parameters.AddWithValue("@f", datF)
            cmd.Parameters.AddWithValue("@i", decI)
            cmd.Parameters.AddWithValue("@d", intD)
            cmd.Parameters.AddWithValue("@l", strLoc)
            cmd.Parameters.AddWithValue("@t", strT)
            cmd.Parameters.AddWithValue("@h", strHor)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Lo que da la vista (o la tabla) para el rango: SUM de la columna con el WHERE dado.</summary>
    Private Shared Function Suma(ByVal strSql As String, ByVal datIni As Date, ByVal datFin As Date) As Decimal
        ' Opens its own connection for each query, independent of any form.
        Using cnn As New SqlConnection(strCnn), cmd As New SqlCommand(strSql, cnn)
            cnn.Open()
            cmd.Parameters.AddWithValue("@a", datIni)
            cmd.Parameters.AddWithValue("@b", datFin)
            Dim obj = cmd.ExecuteScalar()
            ' SUM over no matching rows returns NULL, which is read as 0. COUNT(*) returns 0
            ' directly.
            Return If(IsDBNull(obj), 0D, CDec(obj))
        End Using
    End Function

    Private Shared Function SumaGrid(ByVal dt As DataTable, ByVal strCol As String) As Decimal
        ' Adds the column over every row. An empty table gives 0, and a DBNull cell makes CDec
        ' throw.
        Return dt.Rows.Cast(Of DataRow)().Sum(Function(r) CDec(r(strCol)))
    End Function

    Private Shared Function Dinero(ByVal dec As Decimal) As String
        ' Formats with thousands separators and two decimals under the current culture, the same
        ' way the form labels are compared as text.
        Return Format(dec, "#,##0.00")
    End Function

    ''' <summary>
    ''' Shared module state that the forms read, reset at the start of every test because other
    ''' tests change it.
    ''' </summary>
    Private Shared Sub Globales()
        modstrcnnBDANV = strCnn
        modNombreEmpresa = "Restaurante Prueba"
        mMet = 0
    End Sub

    <Fact>
    Public Sub Detalle_TotalesYReporteDelRango()
        Globales()
        Using frm As New frmAnv_Detalle
            frm.Show()
            ' Only the start date is set. The assertions use dat3..dat3, so they hold only if the
            ' form's own end date gives that same range.
            frm.dtpFechaIni.Value = dat3
            Dim decImp = Suma("SELECT SUM(avtImp) FROM vwAnvVtaTot WHERE avtFecha >= @a AND avtFecha <= @b", dat3, dat3)
            Assert.Equal(2000D, decImp)
            Assert.Equal(Dinero(decImp), frm.lblVtaNeta.Text)
            Assert.Equal(Dinero(Suma("SELECT SUM(avtBru) FROM vwAnvVtaTot WHERE avtFecha >= @a AND avtFecha <= @b", dat3, dat3)), frm.lblVtaBruta.Text)
            Assert.Equal(1, DirectCast(frm.grdVenta.DataSource, DataView).Count)
            Dim strEnc As String = Nothing
            ' Imprime fills strEnc with the report text and returns the table given to the report.
            ' The grid total must match the view total.
            Dim grd = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrDetalle", strEnc)
            Assert.Equal(decImp, SumaGrid(grd, "avtImp"))
            grd = Imprime(frm.GraficaBarrasToolStripButton, strEnc)
            Assert.StartsWith("cyrGrafVtas", strEnc)
            Assert.Equal(1, grd.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Pagos_TotalesYReporteDelRango()
        Globales()
        Using frm As New frmAnv_Pagos
            frm.Show()
            ' No dates are set, so the figures match dat1..dat3 only as the form first opens.
            Dim decTar = Suma("SELECT SUM(afpTar) FROM vwForPagTot WHERE afpFec >= @a AND afpFec <= @b", dat1, dat3)
            Assert.Equal(Dinero(decTar), frm.lblTar.Text)
            Assert.Equal(Dinero(Suma("SELECT SUM(afpEfe) FROM vwForPagTot WHERE afpFec >= @a AND afpFec <= @b", dat1, dat3)), frm.lblEfe.Text)
            ' Option 4 selects the cyrPagos2 layout, which has two rows, one for each day with
            ' sales.
            frm.cmbRep.SelectedIndex = 4
            Dim strEnc As String = Nothing
            Dim grd = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrPagos2", strEnc)
            Assert.Equal(2, grd.Rows.Count)
            Assert.Equal(decTar, SumaGrid(grd, "afpTar"))
        End Using
    End Sub

    <Fact>
    Public Sub CortYcanc_RangoSinVentaDejaTotalesEnCero()
        Globales()
        Using frm As New frmAnv_CortYcanc
            frm.Show()
            frm.dtpFechaIni.Value = dat2
            frm.dtpFechaFin.Value = dat2
            ' Confirms the view has no rows for dat2, so zero counts and amounts are the expected
            ' outcome.
            Assert.Equal(0D, Suma("SELECT COUNT(*) FROM vwCorCanTot WHERE accFec >= @a AND accFec <= @b", dat2, dat2))
            Assert.Equal("0", frm.lblDias.Text)
            Assert.Equal(Dinero(0D), frm.lblCancImp.Text)
            Dim strEnc As String = Nothing
            Dim grd = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrCorCan", strEnc)
            ' Printing an empty range still reaches the report, with zero rows.
            Assert.Equal(0, grd.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CortYcanc_CancelacionesPorGerenteDelRango()
        Globales()
        Using cnn As New SqlConnection(strCnn)
            cnn.Open()
            ' Two cancellations of 15 on dat1, inserted for 0002 and then 0001. Here @l carries
            ' the manager and @h carries "1300".
            For Each strGer In {"0002", "0001"}
                Ejecuta(cnn, "INSERT INTO AnvVod (AnvVod_Fec, AnvVod_Hor, AnvVod_Imp, AnvVod_Ger) VALUES (@f, @h, @i, @l)", dat1, 15D, 1, strGer, "", "1300")
            Next
            ' A cancellation of 99 on dat3, outside the range printed below, so it must not appear
            ' in the total.
            Ejecuta(cnn, "INSERT INTO AnvVod (AnvVod_Fec, AnvVod_Hor, AnvVod_Imp, AnvVod_Ger) VALUES (@f, @h, @i, @l)", dat3, 99D, 1, "0001", "", "1300")
        End Using
        Using frm As New frmAnv_CortYcanc
            frm.Show()
            frm.dtpFechaFin.Value = dat1
            frm.chkCancGte.Checked = True
            Dim strEnc As String = Nothing
            Dim dt = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrCancGte", strEnc)
            ' The header uses the range texts the form leaves in modFec1 and modFec2.
            Assert.Contains("RangoFechas: Ventas Del " & modFec1 & " al " & modFec2, strEnc)
            ' Both dat1 rows appear, 0001 first although it was inserted second, and 15+15=30 with
            ' the 99 left out.
            Assert.Equal(2, dt.Rows.Count)
            Assert.Equal("0001", dt.Rows(0)("aGer").ToString.Trim)    'por gerente
            Assert.Equal(30D, SumaGrid(dt, "aImp"))
        End Using
    End Sub

    <Fact>
    Public Sub DetalleLoc_LocalizacionYPromediosAlReporte()
        Globales()
        Using frm As New frmAnv_DetalleLoc
            frm.Show()
            ' Index 2 is the location the query below filters as '2'.
            frm.cmbLoc.SelectedIndex = 2
            Const strW = " FROM vwAnvVtaLoc WHERE avlLoc = '2' AND avlFecha >= @a AND avlFecha <= @b"
            Dim decImp = Suma("SELECT SUM(avlImp)" & strW, dat1, dat3)
            Assert.Equal(1200D, decImp)
            Assert.Equal(Dinero(decImp), frm.lblVtaNeta.Text)
            Dim strEnc As String = Nothing
            Dim grd = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrDetalleLoc", strEnc)
            Assert.Equal(decImp, SumaGrid(grd, "avlImp"))
            ' The expected average is rebuilt with Decimal division and default ToString, so it
            ' must match the form's text character for character.
            Assert.Contains("Ppe: " & (decImp / Suma("SELECT SUM(avlPer)" & strW, dat1, dat3)).ToString, strEnc)
            grd = Imprime(frm.GraficaBarrasToolStripButton, strEnc)
            Assert.Contains("Localizacion: Localización: 2", strEnc)
        End Using
    End Sub

    <Fact>
    Public Sub PagosLoc_TotalesYReporteDelRango()
        Globales()
        Using frm As New frmAnv_PagosLoc
            frm.Show()
            ' Index 1 is location '1', and the end date limits the range to dat1.
            frm.cmbLoc.SelectedIndex = 1
            frm.dtpFechaFin.Value = dat1
            Dim decTot = Suma("SELECT SUM(afplTot) FROM vwForPagLoc WHERE afplLoc = '1' AND afplFec >= @a AND afplFec <= @b", dat1, dat1)
            Assert.Equal(Dinero(decTot), frm.lblVtaBruta.Text)
            ' Option 1 selects the cyrPagosLoc3 layout, which has one row for the single day.
            frm.cmbRep.SelectedIndex = 1
            Dim strEnc As String = Nothing
            Dim grd = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrPagosLoc3", strEnc)
            Assert.Equal(1, grd.Rows.Count)
            Assert.Equal(decTot, SumaGrid(grd, "afplTot"))
        End Using
    End Sub

    <Fact>
    Public Sub CortYcanLoc_TotalesYReporteDelRango()
        Globales()
        Using frm As New frmAnv_CortYcanLoc
            frm.Show()
            frm.dtpFechaIni.Value = dat3
            Dim decCor = Suma("SELECT SUM(aclCor) FROM vwCorCanLoc WHERE aclFec >= @a AND aclFec <= @b", dat3, dat3)
            Assert.Equal(Dinero(decCor), frm.lblCor.Text)
            Dim strEnc As String = Nothing
            Dim grd = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrCorCanLoc", strEnc)
            ' Two rows, one for each location on dat3.
            Assert.Equal(2, grd.Rows.Count)
            Assert.Equal(decCor, SumaGrid(grd, "aclCor"))
        End Using
    End Sub

    <Fact>
    Public Sub FecHorLoc_SumaDelPeriodoPorHoraYLocalizacion()
        Globales()
        Using frm As New frmAnv_FecHorLoc
            frm.Show()
            frm.dtpFechaFin.Value = dat1
            frm.cmbLoc.SelectedIndex = 2
            Const strW = " FROM AnvVtaHorLoc WHERE AnvVtaHorLoc_Loc = '2' AND AnvVtaHorLoc_Fecha >= @a AND AnvVtaHorLoc_Fecha <= @b"
            ' Location 2 on dat1: 200 for each of the two hours, 400 in all.
            Dim decImp = Suma("SELECT SUM(AnvVtaHorLoc_Importe)" & strW, dat1, dat1)
            Assert.Equal(Dinero(decImp), frm.lblVtaNeta.Text)
            Dim strEnc As String = Nothing
            Dim grd = Imprime(frm.ImprimirToolStripButton1, strEnc)
            Assert.StartsWith("cyrFecHorLoc", strEnc)
            Assert.Contains("Localización: 2", strEnc)
            Assert.Equal(2, grd.Rows.Count)                   'una por hora
            Assert.Equal(decImp, SumaGrid(grd, "aImp"))
            ' Todo el periodo: cada hora suma sus dos días
            frm.dtpFechaFin.Value = dat3
            ' With dat3 added, each hour becomes 200+400=600, for 1200 in total. The grid still
            ' has two rows because the days fold into their hours.
            Assert.Equal(Dinero(Suma("SELECT SUM(AnvVtaHorLoc_Importe)" & strW, dat1, dat3)), frm.lblVtaNeta.Text)
            Assert.Equal(2, DirectCast(frm.grdVenta.DataSource, DataView).Count)
        End Using
    End Sub

    ' ---- Sobre los cuatro días acumulados desde el menú (Respaldos.CuatroDias) ----

    Private Shared Sub Acumulados()
        ' CuatroDias builds a separate database. The globals below are cleared so that values from
        ' the earlier tests don't filter these reports.
        CuatroDias("BDAnv_000997_2024")
        modNombreEmpresa = "Restaurante Prueba"
        mMet = 0 : mPre = 0 : modVecRep = "" : modNombreLoc = "" : modstrCnnBDSEG = ""
    End Sub

    ''' <summary>
    ''' Sorts the given view in place and returns that same view, so the caller's view keeps the new
    ''' order.
    ''' </summary>
    Private Shared Function Ordenado(ByVal dv As DataView, ByVal strCol As String) As DataView
        dv.Sort = strCol
        Return dv
    End Function

    ''' <summary>
    ''' Totales › Por tipo, el 2 de marzo: alimentos y bebidas menos la cortesía repartida; impreso por
    ''' tipo de venta, el comedor (las tres cuentas tienen tacos).
    ''' </summary>
    <Fact>
    Public Sub PorTipo_VentaDelDiaYTipoDeVenta()
        Acumulados()
        ' Imprimir opens the form from the named menu item, runs the setup, clicks the named
        ' button and returns the grid view, the report text and the rows sent to the report.
        Dim v = Imprimir(Of frmAnv_Tipo)("PorDiaTotPorTipo", "ImprimirToolStripButton1", Sub(f) Fechas(f, datDia1, datDia1))
        ' The same text is expected from the grid and from the report, which proves the report
        ' gets the figures on screen.
        Assert.Equal("A 277.88|B 64.13", Texto(v.Rejilla, "atiTip", "#atiVen"))
        Assert.StartsWith("cyrTipo" & Environment.NewLine, v.Reporte)
        Assert.Equal("A 277.88|B 64.13", Texto(v, "atiTip", "#atiVen"))
        v = Imprimir(Of frmAnv_Tipo)("PorDiaTotPorTipo", "ImprimirToolStripButton1", Sub(f)
                                                                                    Fechas(f, datDia1, datDia1)
                                                                                    ' The second sale type switches the printed report
                                                                                    ' to cyrClasif.
                                                                                    CType(f, frmAnv_Tipo).cmbTipVta.SelectedIndex = 1
                                                                                End Sub)
        Assert.StartsWith("cyrClasif" & Environment.NewLine, v.Reporte)
        Assert.Equal("COMEDOR 400 6", Texto(v, "aDes", "#aVta", "#aPlus"))
    End Sub

    ''' <summary>Localización › Por tipo de plu, el 2 de marzo en la localidad 2: el taco de la cuenta cobrada a medias en cortesía.</summary>
    <Fact>
    Public Sub PorTipoDePluDeLaLocalidad()
        Acumulados()
        Dim v = Imprimir(Of frmAnv_TipoLoc)("PorDiaLocPorTipoDePlu", "ImprimirToolStripButton1", Sub(f)
                                                                                                  Fechas(f, datDia1, datDia1)
                                                                                                  CType(f, frmAnv_TipoLoc).cmbLoc.SelectedIndex = 2
                                                                                              End Sub)
        Assert.Equal("2 A 85.5", Texto(v.Rejilla, "atlLoc", "atlTip", "#atlVen"))
        Assert.StartsWith("cyrTipoLoc" & Environment.NewLine, v.Reporte)
        Assert.Equal("2 A 85.5", Texto(v, "atlLoc", "atlTip", "#atlVen"))
    End Sub

    ''' <summary>Plus › Por Supercategoria, Categoria, Subcategoria y Plu, el 2 de marzo: los tacos (uno a medias en cortesía) y los refrescos.</summary>
    <Theory>
    <InlineData("PorDiaPluPorSupercategoria", "cyrPlusSup", "asSup", "#asVen", "1 275|2 75")>
    <InlineData("PorDiaPluPorCategoria", "cyrPlusCat", "acCat", "#acVen", "11 275|21 75")>
    <InlineData("PorDiaPluPorSubcategoria", "cyrPlusSub", "abSub", "#abVen", "111 275|212 75")>
    <InlineData("PorDiaPluPoePlu", "cyrPlus", "aplPlu", "#aplVen", "11101 275|21201 75")>
    Public Sub PlusPorNivel_VentaDelDia(ByVal strItem As String, ByVal strReporte As String, ByVal strCol As String, ByVal strVen As String, ByVal strEsperado As String)
        Acumulados()
        ' Typed as Form because each data row opens a different form.
        Dim v = Imprimir(Of Form)(strItem, "ImprimirToolStripButton1", Sub(f) Fechas(f, datDia1, datDia1))
        Assert.Equal(strEsperado, Texto(Ordenado(v.Rejilla, strCol), strCol, strVen))
        Assert.StartsWith(strReporte & Environment.NewLine, v.Reporte)
        Assert.Equal(strEsperado, Texto(Ordenado(v.Renglones.DefaultView, strCol), strCol, strVen))
    End Sub

    ''' <summary>Empleados › Analítico, el 2 de marzo: venta, cuentas y personas de cada mesero.</summary>
    <Fact>
    Public Sub EmpleadosAnalitico_VentaCuentasYPersonas()
        Acumulados()
        Dim v = Imprimir(Of frmAnv_Mesero)("PorDiaEmpAnalítico", "ImprimirToolStripButton1", Sub(f) Fechas(f, datDia1, datDia1))
        ' The grid is checked for amount, checks and people, and the report rows only for amount.
        Assert.Equal("0101 250 2 3|0202 100 1 3", Texto(Ordenado(v.Rejilla, "aMro"), "aMro", "#aImp", "#aCta", "#aPer"))
        Assert.StartsWith("cyrMros" & Environment.NewLine, v.Reporte)
        Assert.Equal("0101 250|0202 100", Texto(Ordenado(v.Renglones.DefaultView, "aMro"), "aMro", "#aImp"))
    End Sub

    ''' <summary>
    ''' Empleados › Cancelaciones y propinas, el 2 de marzo: la cancelación y la tarjeta de la mesera 0202;
    ''' su botón Correcciones muestra e imprime el refresco corregido en la cuenta 3.
    ''' </summary>
    <Fact>
    Public Sub CancelacionesYPropinas_YSusCorrecciones()
        Acumulados()
        Dim strCorr = "", strRepCorr = ""
        Dim dtCorr As DataTable = Nothing
        Dim v = Imprimir(Of frmAnv_MeseroCancPro)("PorDiaEmpCancelacionesYPropinas", "ImprimirToolStripButton1",
                                                  Sub(f)
                                                      Fechas(f, datDia1, datDia1)
                                                      ' Registered inside the setup, so the corrections
                                                      ' dialog opens from the button click below. Its view
                                                      ' and printout are kept through the captured
                                                      ' variables.
                                                      AlAbrir(Of frmAnv_Correcciones)(Sub(c)
                                                                                          strCorr = Texto(CType(c.grdVenta.DataSource, DataView), "aPlu", "aMea", "#aImp")
                                                                                          dtCorr = Imprime(c.ImprimirToolStripButton, strRepCorr)
                                                                                          c.Close()
                                                                                      End Sub)
                                                      CType(f, frmAnv_MeseroCancPro).CorrecionesToolStripButton1.PerformClick()
                                                  End Sub)
        Assert.Equal("0101 0 0|0202 25 116", Texto(Ordenado(v.Rejilla, "aMro"), "aMro", "#aCai", "#aTai"))
        Assert.StartsWith("cyrMrosCancPro" & Environment.NewLine, v.Reporte)
        Assert.Equal("0101 0 0|0202 25 116", Texto(Ordenado(v.Renglones.DefaultView, "aMro"), "aMro", "#aCai", "#aTai"))
        Assert.Equal("21201 0101 25", strCorr)
        Assert.StartsWith("cyrCorrecciones" & Environment.NewLine, strRepCorr)
        Assert.Equal("21201 0101 25", Texto(dtCorr.DefaultView, "aPlu", "aMea", "#aImp"))
    End Sub

    ''' <summary>Empleados › Empleado-Plu, del 2 al 4 de marzo: lo que vendió la mesera 0202 de cada plu.</summary>
    <Fact>
    Public Sub EmpleadoPlu_VentaDeLaMeseraPorPlu()
        Acumulados()
        Dim v = Imprimir(Of frmAnv_FecMroPlu)("PorDiaEmpEmpleadoPlu", "ImprimirToolStripButton", Sub(f)
                                                                                                  ' A three-day range starting on datDia1.
                                                                                                  Fechas(f, datDia1, datDia1.AddDays(2))
                                                                                                  CType(f, frmAnv_FecMroPlu).txtMro.Text = "0202"
                                                                                              End Sub)
        Assert.Equal("11101 75 1|21201 75 3", Texto(Ordenado(v.Rejilla, "aPlu"), "aPlu", "#aImp", "#aCan"))
        Assert.StartsWith("cyrFecMroPlu" & Environment.NewLine, v.Reporte)
        Assert.Equal("11101 75 1|21201 75 3", Texto(Ordenado(v.Renglones.DefaultView, "aPlu"), "aPlu", "#aImp", "#aCan"))
    End Sub

    ''' <summary>Hora › Analítico (todas las localidades) y Analítico Localización (la 2), el 2 de marzo.</summary>
    <Fact>
    Public Sub Hora_AnaliticoYPorLocalizacion()
        Acumulados()
        Dim v = Imprimir(Of frmAnv_VentasHora)("PorDiaHorAnalitico", "ImprimirToolStripButton1", Sub(f) Fechas(f, datDia1, datDia1))
        Assert.Equal("13 200 1|20 100 1|21 50 1", Texto(Ordenado(v.Rejilla, "aHor"), "aHor", "#aImp", "#aCta"))
        Assert.StartsWith("cyrHora" & Environment.NewLine, v.Reporte)
        Assert.Equal("13 200|20 100|21 50", Texto(Ordenado(v.Renglones.DefaultView, "aHor"), "aHor", "#aImp"))
        v = Imprimir(Of frmAnv_VentasHoraLoc)("PorDiaHorAnaliticolLocalización", "ImprimirToolStripButton1", Sub(f)
                                                                                                              Fechas(f, datDia1, datDia1)
                                                                                                              CType(f, frmAnv_VentasHoraLoc).cmbLoc.SelectedIndex = 2
                                                                                                          End Sub)
        Assert.Equal("21 2 50", Texto(v.Rejilla, "aHor", "aLoc", "#aImp"))
        Assert.StartsWith("cyrHoraLoc" & Environment.NewLine, v.Reporte)
        Assert.Equal("21 2 50", Texto(v, "aHor", "aLoc", "#aImp"))
    End Sub

    ''' <summary>Hora › Por Plu (las cuatro opciones toman el mismo camino), el 2 de marzo.</summary>
    <Fact>
    Public Sub HoraPorPlu_VentaDeCadaPluPorHora()
        Acumulados()
        Dim v = Imprimir(Of frmAnv_HorPlu)("PorDiaHorPorPlu", "ImprimirToolStripButton1", Sub(f) Fechas(f, datDia1, datDia1))
        ' Expected rows are ordered by hour and then by plu, which is the sort applied to both the
        ' grid and the report rows.
        Const strEsperado As String = "13 11101 150|13 21201 50|20 11101 75|20 21201 25|21 11101 50"
        Assert.Equal(strEsperado, Texto(Ordenado(v.Rejilla, "aHor, aPlu"), "aHor", "aPlu", "#aImp"))
        Assert.StartsWith("cyrHorPlu" & Environment.NewLine, v.Reporte)
        Assert.Equal(strEsperado, Texto(Ordenado(v.Renglones.DefaultView, "aHor, aPlu"), "aHor", "aPlu", "#aImp"))
    End Sub

    ''' <summary>
    ''' Empleados › Por Supercategoria, Categoria, Subcategoria y Plu, sobre los días acumulados: la venta
    ''' de la mesera 0202 el 2 de marzo (un taco de 75 y un refresco de 25; el cancelado no cuenta), en la
    ''' pantalla y en el reporte. Un quinto carácter en la clave del mesero no falla.
    ''' </summary>
    <Theory>
    <InlineData("PorDiaEmpPorSupercategoria", "aSup", "1 75|2 25")>
    <InlineData("PorDiaEmpPorCategoria", "aCat", "11 75|21 25")>
    <InlineData("PorDiaEmpPorSubcategoria", "aSub", "111 75|212 25")>
    <InlineData("PorDiaEmpPorPlu", "aPlu", "11101 75|21201 25")>
    Public Sub EmpleadoPorNivel_VentaDeLaMeseraEnElDia(ByVal strItem As String, ByVal strCol As String, ByVal strEsperado As String)
        Acumulados()
        Dim v = Imprimir(Of Form)(strItem, "ImprimirToolStripButton1", Sub(f)
                                                                          Fechas(f, datDia1, datDia1)
                                                                          ' A five-character key is typed first and then
                                                                          ' replaced by four, so the test covers the longer
                                                                          ' key without it failing.
                                                                          Dim txtMro = f.Controls.Find("txtMro", True)(0)
                                                                          txtMro.Text = "02021"
                                                                          txtMro.Text = "0202"
                                                                      End Sub)
        Assert.Equal(strEsperado, Texto(Ordenado(v.Rejilla, strCol), strCol, "#aImp"))
        Assert.Equal(strEsperado, Texto(Ordenado(v.Renglones.DefaultView, strCol), strCol, "#aImp"))
    End Sub

End Class
