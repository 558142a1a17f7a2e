''' <summary>
''' Ventas › ANUAL CONCENTRADO y su personalización (Mantenimiento › Personalizar anual concentrado),
''' desde el menú, sobre los cuatro días acumulados de Respaldos.CuatroDias (marzo y abril de 2024).
''' </summary>
Public Class ConcentradoTests

    ''' <summary>
    ''' Every test in this class works on the database built by CuatroDias under this name.
    ''' </summary>
    Private Const strBD As String = "BDAnv_000997_2024"

    ''' <summary>
    ''' xUnit creates a new instance for each test, so this constructor runs before every test,
    ''' ensuring the four days of data and clearing the security connection and the four globals
    ''' that would otherwise carry over from earlier tests.
    ''' </summary>
    Public Sub New()
        CuatroDias(strBD)
        modstrCnnBDSEG = ""
        mWidht = 0 : mHeight = 0 : mPre = 0 : modNombreLoc = ""
    End Sub

    ''' <summary>Los renglones de la rejilla (o de la tabla que recibió el visor) que pasan strFiltro, como
    ''' "v1 v2|v1 v2"; los números con punto decimal, sin ceros de más.</summary>
    Private Shared Function Renglones(ByVal objDatos As Object, ByVal strFiltro As String, ByVal ParamArray cols As String()) As String
        ' A DataGrid is unwrapped to its DataSource. A DataView is copied with ToTable, so the
        ' filter set here does not touch the form's view; a DataTable's DefaultView is filtered
        ' directly.
        If TypeOf objDatos Is DataGrid Then objDatos = CType(objDatos, DataGrid).DataSource
        Dim dv As DataView = If(TypeOf objDatos Is DataView, CType(objDatos, DataView).ToTable(), CType(objDatos, DataTable)).DefaultView
        dv.RowFilter = strFiltro
        ' For example, cols "aDia", "a03" over two days give "02 342|03 150".
        Return String.Join("|", dv.Cast(Of DataRowView).Select(Function(r) String.Join(" ", cols.Select(Function(c) Valor(r(c))))))
    End Function

    ''' <summary>
    ''' Decimals, and strings with a dot that parse as invariant numbers, are formatted with "0.##":
    ''' 150.50 becomes 150.5, 342.00 becomes 342, and 135.333 becomes 135.33. Anything else is only
    ''' trimmed, so codes such as "02" keep their leading zero.
    ''' </summary>
    Private Shared Function Valor(ByVal objValor As Object) As String
        Dim decValor As Decimal
        If TypeOf objValor Is Decimal OrElse (objValor.ToString.Contains(".") AndAlso Decimal.TryParse(objValor.ToString, NumberStyles.Number, CultureInfo.InvariantCulture, decValor)) Then
            Return CDec(If(TypeOf objValor Is Decimal, objValor, decValor)).ToString("0.##", CultureInfo.InvariantCulture)
        End If
        Return objValor.ToString.Trim
    End Function

    ''' <summary>
    ''' Ventas › ANUAL: Ventas netas (frmAnv_Anual2, sumas) y Promedio por cuenta (frmAnv_Anual3, promedio de
    ''' los días con venta) por día y mes, con sus totales del mes y del año.
    ''' </summary>
    <Fact>
    Public Sub Anual_SumasYPromediosPorDiaYMes()
        Dim strNetas = "", strPromedios = "", strTotNetas = "", strTotPromedios = "", strRep2 = "", strRep3 = ""
        Dim dtNetas As DataTable = Nothing
        Opcion(Of frmAnv_Anual2)("AnualVentasNetas", Sub(f)
                                                         ' The aTot <> 0 filter keeps only the days with
                                                         ' sales.
                                                         strNetas = Renglones(f.grdVenta, "aTot <> 0", "aDia", "a03", "a04")
                                                         strTotNetas = String.Join(" ", f.lbl03.Text, f.lbl04.Text, f.lblAnual.Text)
                                                         dtNetas = Imprime(f.ImprimirToolStripButton, strRep2)
                                                         f.Close()
                                                     End Sub)
        Opcion(Of frmAnv_Anual3)("AnualPromedioPorCuenta", Sub(f)
                                                               strPromedios = Renglones(f.grdVenta, "aTot <> 0", "aDia", "a03", "a04")
                                                               strTotPromedios = String.Join(" ", f.lbl03.Text, f.lbl04.Text, f.lblAnual.Text)
                                                               Imprime(f.ImprimirToolStripButton, strRep3)
                                                               f.Close()
                                                           End Sub)
        'venta neta: la del día menos la cortesía (342 el 2 de marzo)
        Assert.Equal("02 342 0|03 150 0|04 50 0|06 0 100", strNetas)
        ' Net sales for March are 342 + 150 + 50 = 542, April has 100, and the year is 642.
        Assert.Equal("542 100 642", strTotNetas)
        Assert.StartsWith("cyrAnual2" & Environment.NewLine, strRep2)
        ' The printed table is filtered to the same days, so extra rows it may carry do not affect
        ' the comparison with the grid.
        Assert.Equal("02 342 0|03 150 0|04 50 0|06 0 100", Renglones(dtNetas, "aDia IN ('02', '03', '04', '06')", "aDia", "a03", "a04"))
        'venta con iva entre cuentas: (342 + 64) / 3, 174, 58 y 116
        Assert.Equal("02 135.33 0|03 174 0|04 58 0|06 0 116", strPromedios)
        ' The labels keep two decimals because they do not go through Valor. March averages the
        ' daily averages, (135.33 + 174 + 58) / 3 = 122.44; April has only 116; the year is
        ' (135.33 + 174 + 58 + 116) / 4 = 120.83.
        Assert.Equal("122.44 116.00 120.83", strTotPromedios)
        Assert.StartsWith("cyrAnual3" & Environment.NewLine, strRep3)
        ' The printed report carries the March total with the same two decimals as the label.
        Assert.Contains("T03: 122.44", strRep3)
    End Sub

    ''' <summary>ANUAL CONCENTRADO › Por plu: importe de cada plu por mes, de todas las localidades y de la 1.</summary>
    <Fact>
    Public Sub ConcentradoPorPlu_TodasLasLocalidadesYUna()
        Dim strTodas = "", strLoc1 = "", strReporte = ""
        Dim dtImp As DataTable = Nothing
        Opcion(Of frmAnv_AnualConcPlu)("ConcVentasAnalPorPlu", Sub(f)
                                                                  strTodas = Renglones(f.grdVenta, "", "aPlu", "Mar", "Abr", "aTot")
                                                                  ' Index 0 of cmbLoc shows all locations and index 1
                                                                  ' shows location 1.
                                                                  f.cmbLoc.SelectedIndex = 1
                                                                  strLoc1 = Renglones(f.grdVenta, "", "aPlu", "Mar", "Abr", "aTot")
                                                                  dtImp = Imprime(f.ImprimirToolStripButton, strReporte)
                                                                  f.Close()
                                                              End Sub)
        ' Plu 11101 sells 375 in March and 100 in April; in location 1 it sells only 325 in March.
        Assert.Equal("11101 375 100 475|21201 175 0 175", strTodas)
        Assert.Equal("11101 325 0 325|21201 175 0 175", strLoc1)
        Assert.StartsWith("cyrAnualPlu" & Environment.NewLine, strReporte)
        ' The printed data equals the location-1 grid, so printing follows the location selected
        ' at that moment.
        Assert.Equal(strLoc1, Renglones(dtImp, "", "aPlu", "Mar", "Abr", "aTot"))
    End Sub

    <Fact>
    Public Sub AnaliticoConcentrado_MesesDeTodasLasLocalidadesYDeUnaYSusBarras()
        Dim strTodas = "", strLoc1 = "", strBarras = ""
        Dim dtBarras As DataTable = Nothing
        Opcion(Of frmAnv_AnualConc2)("ConcVentasAnalAnalítico", Sub(f)
                                                                   strTodas = Renglones(f.grdVenta, "aRep IN ('01', '02', '26', '32')", "aRep", "Mar", "Abr", "aTot")
                                                                   ' The bar chart is printed before the location
                                                                   ' changes; it receives a single row, net sales with
                                                                   ' March 542.
                                                                   dtBarras = Imprime(f.GraficaBarrasToolStripButton, strBarras)
                                                                   f.cmbLoc.SelectedIndex = 1
                                                                   strLoc1 = Renglones(f.grdVenta, "aNom IN ('$ Ventas netas', '# Días de venta')", "aNom", "Mar", "Abr", "aTot")
                                                                   f.Close()
                                                               End Sub)
        'ventas netas: las del 2 al 4 de marzo (342 + 150 + 50) y la del 6 de abril; sin propinas
        Assert.Equal("02 542 100 642|01 4 1 5|26 116 116 232|32 0 0 0", strTodas)
        Assert.StartsWith("cyrGrafAnualConc" & Environment.NewLine, strBarras)
        Assert.Contains("Titulo: $ Ventas netas", strBarras)
        Assert.Equal("542", CDec(Assert.Single(dtBarras.Rows.Cast(Of DataRow))!Mar).ToString("0.##"))
        'la localidad 1 no tiene la cuenta 3 del 2 de marzo ni el 6 de abril
        Assert.Equal("$ Ventas netas 500 0 500|# Días de venta 3 0 3", strLoc1)
    End Sub

    <Fact>
    Public Sub PorHoraConcentrado_HorasDeTodasLasLocalidadesYDeUnaYSusBarras()
        Dim strTodas = "", strLoc2 = "", strBarras = ""
        Dim dtBarras As DataTable = Nothing
        Opcion(Of frmAnv_AnualConcHor)("ConcVebtasAnalPorHora", Sub(f)
                                                                   strTodas = Renglones(f.grdVenta, "aTot <> 0", "aHor", "Mar", "Abr", "aTot")
                                                                   ' Row 13 is selected before the chart is printed, so
                                                                   ' the chart's single row has March 200.
                                                                   Elegir(f.grdVenta, "aHor", "13")
                                                                   dtBarras = Imprime(f.GraficaBarrasToolStripButton, strBarras)
                                                                   ' Index 2 of cmbLoc shows location 2.
                                                                   f.cmbLoc.SelectedIndex = 2
                                                                   strLoc2 = Renglones(f.grdVenta, "Mar + Abr <> 0", "aHor", "Mar", "Abr", "aTot")
                                                                   f.Close()
                                                               End Sub)
        Assert.Equal("13 200 0 200|14 150 0 150|15 50 100 150|20 100 0 100|21 50 0 50", strTodas)
        Assert.StartsWith("cyrGrafAnualHoraConc" & Environment.NewLine, strBarras)
        Assert.Equal("200", CDec(Assert.Single(dtBarras.Rows.Cast(Of DataRow))!Mar).ToString("0.##"))
        'la localidad 2: la cuenta cobrada a medias en cortesía (21 h) y la del 6 de abril (15 h)
        Assert.Equal("15 0 100 100|21 50 0 50", strLoc2)
    End Sub

    ''' <summary>
    ''' The shared flag limits the seed inserts to the first test that needs them, because the
    ''' constructor runs again for every test.
    ''' </summary>
    Private Shared bolReporte As Boolean

    ''' <summary>
    ''' Los grupos 001 COMIDA y 002 BEBIDAS, el refresco en los plus del 002 (AnvRef) y el reporte
    ''' personalizado 001: un título, los tacos y su total (grupo 001), el refresco, la lista de plus del
    ''' grupo 002 (tipo 4) y el total del 002; el reporte 002, vacío.
    ''' </summary>
    Private Shared Sub ReportePersonalizado()
        If bolReporte Then Exit Sub
        ' In AnvRpx, type 2 is a title, 0 a single plu, 1 a group total and 4 a list whose Plu
        ' column holds the AnvRef key 002, which links it to plu 21201.
        For Each strSql In {"INSERT INTO AnvGpo VALUES ('001', 'COMIDA'), ('002', 'BEBIDAS')",
                            "INSERT INTO AnvRef (AnvRef_Cve, AnvRef_Plu, AnvRef_Des) VALUES ('002', '21201', 'COLA')",
                            "INSERT INTO AnvRpe VALUES ('001', 'VENTAS POR PLATILLO'), ('002', 'BEBIDAS')",
                            "INSERT INTO AnvRpx (AnvRpx_Rpe, AnvRpx_Pos, AnvRpx_Tip, AnvRpx_Plu, AnvRpx_Des, AnvRpx_Gpo) VALUES " &
                            "('001', '001', '2', NULL, 'PLATILLOS', '000'), ('001', '002', '0', '11101', 'TACOS AL PASTOR', '001'), " &
                            "('001', '003', '1', NULL, 'TOTAL COMIDA', '001'), ('001', '004', '0', '21201', 'REFRESCO DE COLA', '002'), " &
                            "('001', '005', '4', '002', 'REFRESCOS', '002'), ('001', '006', '1', NULL, 'TOTAL GRUPO 002', '002')"}
            Ejecutar(strBD, strSql)
        Next
        bolReporte = True
    End Sub

    ''' <summary>Anual: unidades de marzo y abril por renglón, el total del grupo 002 con su lista de plus; dos veces.</summary>
    <Fact>
    Public Sub PersonalizadoAnual_CalculaLosMesesEImprime()
        ReportePersonalizado()
        Dim strPantalla = "", strOtraVez = "", strReporte = ""
        Dim dtImp As DataTable = Nothing
        Dim bolGrafica As Boolean
        Opcion(Of frmAnv_ConsultarVtasPer3)("ConcRepAnual", Sub(f)
                                                               f.txtRep.Text = "001"
                                                               f.cmbMes.SelectedIndex = 3
                                                               f.CalcularToolStripButton1.PerformClick()
                                                               bolGrafica = f.GraficaToolStripButton.Enabled
                                                               ' The aTip <> '2' filter drops title rows, which
                                                               ' carry no figures.
                                                               strPantalla = Renglones(f.grdCdx, "aTip <> '2'", "aPos", "a03", "a04", "a13")
                                                               dtImp = Imprime(f.ImprimirToolStripButton, strReporte)
                                                               ' Clearing and retyping the key reloads the report,
                                                               ' and the second Calcular must give the same
                                                               ' figures, not add to the first.
                                                               f.txtRep.Text = ""
                                                               f.txtRep.Text = "001"
                                                               f.CalcularToolStripButton1.PerformClick()
                                                               strOtraVez = Renglones(f.grdCdx, "aTip <> '2'", "aPos", "a03", "a04", "a13")
                                                               f.Close()
                                                           End Sub)
        ' Tacos sell 5 in March and 1 in April, and group 001's total matches them; the soft drink
        ' and the 002 list each give 5, and the 002 total adds both, 10.
        Const strEsperado As String = "002 5 1 6|003 5 1 6|004 5 0 5|005 5 0 5|006 10 0 10"
        Assert.Equal(strEsperado, strPantalla)
        Assert.True(bolGrafica)   'calculado, se puede graficar
        Assert.Equal(strEsperado, strOtraVez)
        Assert.StartsWith("cyrRepPerAnual", strReporte)
        Assert.Equal(strEsperado, Renglones(dtImp, "aTip <> '2'", "aPos", "a03", "a04", "a13"))
    End Sub

    ''' <summary>
    ''' Comparativo anual de 2024 (los cuatro años anteriores no tienen base: se contesta que sí se
    ''' continúa): unidades del año por renglón; el total del grupo 002 incluye su lista de plus.
    ''' </summary>
    <Fact>
    Public Sub PersonalizadoComparativoAnual_CalculaElAnoEImprime()
        ReportePersonalizado()
        ' The license and server globals are needed to build the names of the yearly databases
        ' being compared.
        modClaveLicencia = "000997" : modSvrSql = strServidor : modPswSql = strClave
        Dim strPantalla = "", strReporte = ""
        Dim dtImp As DataTable = Nothing
        Dim lstMensajes As New List(Of String)
        ' Contestar answers message boxes with Yes and keeps their texts; only one prompt is
        ' expected, listing the four years without a database.
        Using tm = Contestar("Yes", lstMensajes)
            Opcion(Of frmAnv_ConsultarRepPerCompAnual)("ConcRepComparativoAnua", Sub(f)
                                                                                    f.txtRep.Text = "001"
                                                                                    f.cmbAno.SelectedItem = "2024"
                                                                                    f.CalcularToolStripButton1.PerformClick()
                                                                                    ' The calculation finishes after the click returns,
                                                                                    ' so messages are pumped until Imprimir becomes
                                                                                    ' enabled, for at most two minutes; the sleep keeps
                                                                                    ' the loop from spinning.
                                                                                    Dim datLimite As Date = Now.AddMinutes(2)
                                                                                    Do Until f.ImprimirToolStripButton.Enabled Or Now > datLimite
                                                                                        Application.DoEvents()
                                                                                        Thread.Sleep(50)
                                                                                    Loop
                                                                                    strPantalla = Renglones(f.grdCdx, "aTip <> '2'", "aPos", "a05")
                                                                                    dtImp = Imprime(f.ImprimirToolStripButton, strReporte)
                                                                                    f.Close()
                                                                                End Sub)
        End Using
        ' With 2020 to 2023 before it, a05 is the 2024 column; each value is March plus April: 5 +
        ' 1 = 6, 5, and 10.
        Const strEsperado As String = "002 6|003 6|004 5|005 5|006 10"
        Assert.Equal(strEsperado, strPantalla)
        Assert.Contains("2020, 2021, 2022, 2023", Assert.Single(lstMensajes))
        Assert.Equal(strEsperado, Renglones(dtImp, "aTip <> '2'", "aPos", "a05"))
    End Sub

    ''' <summary>
    ''' Crear reporte personalizado: la posición 001, ocupada en el reporte 001, se puede usar en el 002;
    ''' repetida dentro del 002 se rechaza.
    ''' </summary>
    <Fact>
    Public Sub CrearReportePersonalizado_LaPosicionSeRevisaSoloEnElReporte()
        ReportePersonalizado()
        Dim lstMensajes As New List(Of String)
        Dim strRenglones = ""
        'el catálogo de plus se carga al abrir, aunque el archivo traiga un renglón en blanco
        Dim strCsv As String = strRaiz & "/TrfAnv/PLUtoCSV.csv"
        Dim strCatalogo As String = File.ReadAllText(strCsv)
        ' An extra line feed goes right after the first line, leaving a blank line in the catalog;
        ' if the file has no line feed, IndexOf returns -1 and the blank line goes at the start.
        File.WriteAllText(strCsv, strCatalogo.Insert(strCatalogo.IndexOf(vbLf) + 1, vbLf))
        Using tm = Contestar("OK", lstMensajes)
            Opcion(Of frmAnv_ManCrearRepPer)("CrearreportePersonalizado", Sub(f)
                                                                              f.txtRep.Text = "002"
                                                                              ' The same position is saved twice: the first save
                                                                              ' is accepted because 001 is taken only in report
                                                                              ' 001, and the second is rejected inside report 002.
                                                                              For intVez = 1 To 2
                                                                                  f.cmbPos.SelectedIndex = 1
                                                                                  f.cmbTip.SelectedIndex = 2
                                                                                  f.txtDes1.Text = "BEBIDAS"
                                                                                  f.GuardarToolStripButton.PerformClick()
                                                                              Next
                                                                              strRenglones = Renglones(f.grdCdx, "", "aRpe", "aPos", "aTip", "aDes")
                                                                              f.Close()
                                                                          End Sub)
        End Using
        ' The catalog file is written back to its original text after the form closes.
        File.WriteAllText(strCsv, strCatalogo)
        Assert.Equal("002 001 2 BEBIDAS", strRenglones)
        Assert.Equal({"Esta posición ya está asignada..."}, lstMensajes)
        ' Both plus are loaded into the catalog despite the blank line.
        Assert.Equal("11101|21201", Consulta("SELECT AnvCat_Plu FROM AnvCatPlu WHERE AnvCat_Plu IN ('11101', '21201') ORDER BY AnvCat_Plu"))
    End Sub

    ''' <summary>Crear reporte personalizado sin alcanzar la base: la clave del reporte avisa el error y la pantalla sigue.</summary>
    <Fact>
    Public Sub CrearReportePersonalizado_SinLaBaseAvisaElError()
        Dim lstMensajes As New List(Of String)
        Using tm = Contestar("OK", lstMensajes)
            Opcion(Of frmAnv_ManCrearRepPer)("CrearreportePersonalizado", Sub(f)
                                                                              ' The connection is switched to a database that does
                                                                              ' not exist only while the key is typed, and the
                                                                              ' Finally block restores it so the close and later
                                                                              ' tests use the real database.
                                                                              Dim strCnn As String = modstrcnnBDANV
                                                                              modstrcnnBDANV = Conexion("BDAnv_NoExiste")
                                                                              Try
                                                                                  f.txtRep.Text = "001"
                                                                              Finally
                                                                                  modstrcnnBDANV = strCnn
                                                                              End Try
                                                                              f.Close()
                                                                          End Sub)
        End Using
        ' Two messages are expected: the SQL Server error text first, then the report-not-found
        ' notice.
        Assert.Equal(2, lstMensajes.Count)
        Assert.StartsWith("Cannot open database", lstMensajes(0))
        Assert.Equal("No existe el reporte 001", lstMensajes(1))
    End Sub

    ''' <summary>
    ''' Personalizar selecciona el concepto 11 (cancelación promedio, fuera del original) y pone primero
    ''' el 01; el concentrado muestra ese orden y el total del año del 11: cancelaciones entre unidades
    ''' canceladas. Instalar vuelve al original sin errores y Actualizar lo pasa a las localidades.
    ''' </summary>
    <Fact>
    Public Sub PersonalizarAnalitico_ElConcentradoMuestraLaSeleccionYElOrden()
        Dim lstMensajes As New List(Of String)
        Dim strPrimero = "", strDespues = "", strOriginal = ""
        Using tm = Contestar("Yes", lstMensajes)
            Opcion(Of frmAnv_PerTit)("ReporteAnualanalíticoConcentrado", Sub(f)
                                                                              ' Concept 11 is selected, then concept 01 gets order
                                                                              ' 001; Actualizar saves each change.
                                                                              Elegir(f.grdVenta, "AnvTit_Rep", "11")
                                                                              f.nudSel.Text = "1"
                                                                              f.btnActualizar.PerformClick()
                                                                              Elegir(f.grdVenta, "AnvTit_Rep", "01")
                                                                              f.txtOrd.Text = "001"
                                                                              f.btnActualizar.PerformClick()
                                                                              f.Close()
                                                                          End Sub)
            Opcion(Of frmAnv_AnualConc2)("ConcVentasAnalAnalítico", Sub(f)
                                                                       ' The first row of the view is joined with concept
                                                                       ' 11's row, so one string checks both the order and
                                                                       ' the March and year values.
                                                                       strPrimero = CType(f.grdVenta.DataSource, DataView)(0)!aRep & " " & Renglones(f.grdVenta, "aRep = '11'", "aRep", "Mar", "aTot")
                                                                       f.Close()
                                                                   End Sub)
            Opcion(Of frmAnv_PerTit)("ReporteAnualanalíticoConcentrado", Sub(f)
                                                                              f.InstalarToolStripButton1.PerformClick()
                                                                              ' After Instalar, concept 11 returns to order 032
                                                                              ' and is no longer selected.
                                                                              strOriginal = Renglones(f.grdVenta, "AnvTit_Rep = '11'", "AnvTit_Ord", "AnvTit_Sel")
                                                                              Elegir(f.grdVenta, "AnvTit_Rep", "11")
                                                                              ' Actualizar passes the installed settings on to the
                                                                              ' locations, as the concentrado opened next shows.
                                                                              f.btnActualizar.PerformClick()
                                                                              f.Close()
                                                                          End Sub)
            Opcion(Of frmAnv_AnualConc2)("ConcVentasAnalAnalítico", Sub(f)
                                                                       strDespues = Renglones(f.grdVenta, "aRep = '11'", "aRep") & CType(f.grdVenta.DataSource, DataView)(0)!aRep
                                                                       f.Close()
                                                                   End Sub)
        End Using
        ' 01 is first, and concept 11 shows 25 in March and 25 for the year.
        Assert.Equal("01 11 25 25", strPrimero)
        Assert.Equal("032 0", strOriginal)
        ' Concept 11 is gone, so its part is empty, and 02 is the first row again.
        Assert.Equal("02", strDespues)
        ' Only one message may appear, the confirmation asked by Instalar; Actualizar must not
        ' raise any.
        Assert.Equal(lstMensajes.Take(1), lstMensajes)   'sólo la confirmación de Instalar
    End Sub

    ''' <summary>Personalizar por hora: la 13 al final y la 14 fuera; Instalar vuelve a las 24 horas en orden.</summary>
    <Fact>
    Public Sub PersonalizarPorHora_ElConcentradoMuestraLaSeleccionYElOrden()
        Dim lstMensajes As New List(Of String)
        Dim strHoras = "", strOriginal = ""
        Using tm = Contestar("Yes", lstMensajes)
            Opcion(Of frmAnv_PerHor)("ReporteAnualPorhoraPersonalizado", Sub(f)
                                                                              Elegir(f.grdVenta, "AnvHor_Hor", "13")
                                                                              ' Order 99 moves hour 13 to the end, and a selection
                                                                              ' of 0 removes hour 14.
                                                                              f.txtOrd.Text = "99"
                                                                              f.btnActualizar.PerformClick()
                                                                              Elegir(f.grdVenta, "AnvHor_Hor", "14")
                                                                              f.nudSel.Text = "0"
                                                                              f.btnActualizar.PerformClick()
                                                                              f.Close()
                                                                          End Sub)
            Opcion(Of frmAnv_AnualConcHor)("ConcVebtasAnalPorHora", Sub(f)
                                                                       strHoras = Renglones(f.grdVenta, "aTot <> 0", "aHor")
                                                                       f.Close()
                                                                   End Sub)
            Opcion(Of frmAnv_PerHor)("ReporteAnualPorhoraPersonalizado", Sub(f)
                                                                              f.InstalarToolStripButton1.PerformClick()
                                                                              strOriginal = Renglones(f.grdVenta, "AnvHor_Hor IN ('13', '14')", "AnvHor_Ord", "AnvHor_Sel")
                                                                              f.Close()
                                                                          End Sub)
        End Using
        ' Hours with sales come out as 15, 20 and 21, then 13; 14 is missing.
        Assert.Equal("15|20|21|13", strHoras)
        ' Instalar gives hours 13 and 14 back their own order numbers and marks them selected.
        Assert.Equal("13 1|14 1", strOriginal)
        Assert.Equal(lstMensajes.Take(1), lstMensajes)
    End Sub

End Class
