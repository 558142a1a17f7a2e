''' <summary>
''' Ventas › ANUAL CONCENTRADO y su personalización (Mantenimiento › Personalizar anual concentrado),
''' desde el menú, sobre los cuatro días acumulados de Respaldos.CuatroDias (marzo y abril de 2024).
''' </summary>
Public Class ConcentradoTests

    Private Const strBD As String = "BDAnv_000997_2024"

    Public Sub New()
        CuatroDias(strBD)
        modstrCnnBDSEG = ""
        mWidht = 0 : mHeight = 0 : mPre = 0 : modNombreLoc = ""
    End Sub

    ''' <summary>Los renglones de la rejilla (DataView o DataTable) como "v1 v2|v1 v2"; números sin ceros de más.</summary>
    Private Shared Function Renglones(ByVal grd As DataGrid, ByVal strFiltro As String, ByVal ParamArray cols As String()) As String
        Dim dv As DataView = If(TypeOf grd.DataSource Is DataView, CType(grd.DataSource, DataView).ToTable(), CType(grd.DataSource, DataTable)).DefaultView
        dv.RowFilter = strFiltro
        Return String.Join("|", dv.Cast(Of DataRowView).Select(Function(r) String.Join(" ", cols.Select(
            Function(c) If(TypeOf r(c) Is Decimal, CDec(r(c)).ToString("0.##", CultureInfo.InvariantCulture), r(c).ToString.Trim)))))
    End Function

    <Fact>
    Public Sub AnaliticoConcentrado_MesesDeTodasLasLocalidadesYDeUnaYSusBarras()
        Dim strTodas = "", strLoc1 = "", strBarras = ""
        Dim dtBarras As DataTable = Nothing
        Opcion(Of frmAnv_AnualConc2)("ConcVentasAnalAnalítico", Sub(f)
                                                                   strTodas = Renglones(f.grdVenta, "aRep IN ('01', '02', '26', '32')", "aRep", "Mar", "Abr", "aTot")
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
        Assert.Equal("$ Ventas netas 500.00 0.00 500.00|# Días de venta 3 0 3", strLoc1)
    End Sub

    <Fact>
    Public Sub PorHoraConcentrado_HorasDeTodasLasLocalidadesYDeUnaYSusBarras()
        Dim strTodas = "", strLoc2 = "", strBarras = ""
        Dim dtBarras As DataTable = Nothing
        Opcion(Of frmAnv_AnualConcHor)("ConcVebtasAnalPorHora", Sub(f)
                                                                   strTodas = Renglones(f.grdVenta, "aTot <> 0", "aHor", "Mar", "Abr", "aTot")
                                                                   Elegir(f.grdVenta, "aHor", "13")
                                                                   dtBarras = Imprime(f.GraficaBarrasToolStripButton, strBarras)
                                                                   f.cmbLoc.SelectedIndex = 2
                                                                   strLoc2 = Renglones(f.grdVenta, "Mar + Abr <> 0", "aHor", "Mar", "Abr")
                                                                   f.Close()
                                                               End Sub)
        Assert.Equal("13 200 0 200|14 150 0 150|15 50 100 150|20 100 0 100|21 50 0 50", strTodas)
        Assert.StartsWith("cyrGrafAnualHoraConc" & Environment.NewLine, strBarras)
        Assert.Equal("200", CDec(Assert.Single(dtBarras.Rows.Cast(Of DataRow))!Mar).ToString("0.##"))
        'la localidad 2: la cuenta cobrada a medias en cortesía (21 h) y la del 6 de abril (15 h)
        Assert.Equal("15 0 100|21 50 0", strLoc2)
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
                                                                              Elegir(f.grdVenta, "AnvTit_Rep", "11")
                                                                              f.nudSel.Text = "1"
                                                                              f.btnActualizar.PerformClick()
                                                                              Elegir(f.grdVenta, "AnvTit_Rep", "01")
                                                                              f.txtOrd.Text = "001"
                                                                              f.btnActualizar.PerformClick()
                                                                              f.Close()
                                                                          End Sub)
            Opcion(Of frmAnv_AnualConc2)("ConcVentasAnalAnalítico", Sub(f)
                                                                       strPrimero = CType(f.grdVenta.DataSource, DataView)(0)!aRep & " " & Renglones(f.grdVenta, "aRep = '11'", "aRep", "Mar", "aTot")
                                                                       f.Close()
                                                                   End Sub)
            Opcion(Of frmAnv_PerTit)("ReporteAnualanalíticoConcentrado", Sub(f)
                                                                              f.InstalarToolStripButton1.PerformClick()
                                                                              strOriginal = Renglones(f.grdVenta, "AnvTit_Rep = '11'", "AnvTit_Ord", "AnvTit_Sel")
                                                                              Elegir(f.grdVenta, "AnvTit_Rep", "11")
                                                                              f.btnActualizar.PerformClick()
                                                                              f.Close()
                                                                          End Sub)
            Opcion(Of frmAnv_AnualConc2)("ConcVentasAnalAnalítico", Sub(f)
                                                                       strDespues = Renglones(f.grdVenta, "aRep = '11'", "aRep") & CType(f.grdVenta.DataSource, DataView)(0)!aRep
                                                                       f.Close()
                                                                   End Sub)
        End Using
        Assert.Equal("01 11 25 25", strPrimero)
        Assert.Equal("032 0", strOriginal)
        Assert.Equal("02", strDespues)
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
        Assert.Equal("15|20|21|13", strHoras)
        Assert.Equal("13 1|14 1", strOriginal)
        Assert.Equal(lstMensajes.Take(1), lstMensajes)
    End Sub

End Class
