''' <summary>
''' Pantallas de hora y de resumen por periodo (frmAnv_HorPlu, FecCat, FecMro, FecHor, FecLoc, FecTip),
''' cada una abierta con su opción del menú sobre dos días de venta: la rejilla y el reporte llevan las
''' sumas del rango.
''' </summary>
Public Class ResumenTests

    Private Const strBD As String = "BDAnv_000998_2024"
    ''' <summary>
    ''' Shared so it survives across test instances: xUnit builds a new ResumenTests for every test,
    ''' and the constructor seeds the base only while this is False.
    ''' </summary>
    Private Shared bolBase As Boolean


    ''' <summary>
    ''' Searches the form's whole control tree by name and returns the first match's text; a missing
    ''' name throws on the empty array.
    ''' </summary>
    Private Shared Function Etiqueta(frm As Form, strNombre As String) As String
        Return frm.Controls.Find(strNombre, True)(0).Text
    End Function

    Public Sub New()
        ' Reset for every test, since other tests point the connection at another base
        ' (CuatroDias) or set mPre to 1.
        modstrcnnBDANV = Conexion(strBD)
        modstrCnnBDSEG = ""
        mWidht = 0 : mHeight = 0 : mPre = 0 : modNombreLoc = ""
        If bolBase Then Exit Sub
        BDAnvAlDia(strBD)     'AnvClaTot, sp_AnvFecTipVta, AnvPosCat, AnvEmpCat, AnvVtaMroPos, AnvLoc y sus vistas
        Dim lotes As New List(Of String)
        'El segundo día vende el doble; el tercero queda fuera del rango de las fechas (AnvVtaTot)
        For Each d In {"20240301", "20240302", "20240303"}
            ' Choose takes the date's last digit, so n is 1, 2 and 9 for the three days; with 9,
            ' any leak of the third day would multiply its amounts ninefold into the sums.
            Dim n = CInt(Choose(CInt(d.Substring(7)), 1, 2, 9))
            If n < 9 Then lotes.Add($"INSERT INTO AnvVtaTot (AnvVtaTot_Fecha) VALUES ('{d}')")
            ' For hour 13 the two days give importe 100+200=300 and iva 16+32=48; the 2n column
            ' plus 1 per day at hour 14 adds up to the 8 shown in lblCta.
            lotes.Add($"INSERT INTO AnvVtaHor VALUES ('13{d}', '13', '{d}', {100 * n}, {16 * n}, {10 * n}, {2 * n}, {3 * n}, {4 * n})")
            lotes.Add($"INSERT INTO AnvVtaHor VALUES ('14{d}', '14', '{d}', 50, 8, 5, 1, 1, 1)")
            ' Each item is hour, plu, importe and the super, category and subcategory names; the
            ' levels group by the plu's first one, two and three digits, so 10101 and 10201 make
            ' category 10 with 30+60=90.
            For Each p In {$"13,10101,{10 * n},ALIMENTOS,ENTRADAS,SOPAS", $"13,10201,{20 * n},ALIMENTOS,ENTRADAS,ENSALADAS", $"14,20101,{30 * n},BEBIDAS,REFRESCOS,COLAS"}
                Dim c = p.Split(","c)
                lotes.Add($"INSERT INTO AnvHorPluFec VALUES ('', '{c(0)}', '{c(1)}', '{d}', {c(2)}, 0, {n}, 'PLU {c(1)}', '', '{c(3)}', '{c(4)}', '{c(5)}')")
                ' Units are n and each cancellation column 1 per row, so category 10 (two plus)
                ' shows 2×(1+2)=6 units and 4 cancellation rows, category 20 shows 3 and 2, and
                ' lblCancRegs totals 6.
                lotes.Add("INSERT INTO AnvVtaPlu (AnvVtaPlu_Fecha, AnvVtaPlu_Plu, AnvVtaPlu_Cat, AnvVtaPlu_NomCat, AnvVtaPlu_VtaImporte, AnvVtaPlu_Iva, " &
                          $"AnvVtaPlu_VtaUnidades, AnvVtaPlu_CancImporte, AnvVtaPlu_CancUnidades, AnvVtaPlu_CancRegs) VALUES ('{d}', '{c(1)}', '{c(1).Substring(0, 2)}', '{c(4)}', {c(2)}, 0, {n}, 1, 1, 1)")
            Next
            ' Localidad 1 gets 100n importe, 16n iva and 2 cuentas a day, localidad 2 a fixed 50,
            ' 8 and 1, giving 300/48/4 and 100/16/2 over the two days.
            For Each l In {$"'1', {100 * n}, 10, {16 * n}, 2, 3, 4", "'2', 50, 5, 8, 1, 1, 1"}
                lotes.Add("INSERT INTO AnvVtaLoc (AnvVtaLoc_Fecha, AnvVtaLoc_Loc, AnvVtaLoc_Importe, AnvVtaLoc_Unidades, AnvVtaLoc_Iva, AnvVtaLoc_Cuentas, " &
                          $"AnvVtaLoc_Notas, AnvVtaLoc_Personas) VALUES ('{d}', {l})")
            Next
            For Each m In {$"'0001', 'ANA', {100 * n}, {16 * n}, {5 * n}, 2, 2, 3", "'0002', 'LUIS', 50, 8, 2, 1, 1, 1"}
                lotes.Add("INSERT INTO AnvVtaMro (AnvVtaMro_Fecha, AnvVtaMro_Num, AnvVtaMro_NomLar, AnvVtaMro_Importe, AnvVtaMro_Iva, AnvVtaMro_Unidades, " &
                          $"AnvVtaMro_Cuentas, AnvVtaMro_Notas, AnvVtaMro_Personas) VALUES ('{d}', {m})")
            Next
            ' Position 01 sells 300 for mesero 0001 and 100 for 0002, so their shares within it
            ' are 75 and 25; position 02 has only 0001 with 30+30=60, hence 100.
            For Each m In {$"'01', '0001', '{d}', {2 * n}, {100 * n}", $"'01', '0002', '{d}', 1, 50", $"'02', '0001', '{d}', 1, 30"}
                lotes.Add($"INSERT INTO AnvVtaMroPos VALUES ({m}, {n})")
            Next
            ' Over two days COMEDOR has 300 plus 48 iva = 348 over 30 plus (11.6 each) and LLEVAR
            ' 100+16=116 over 10; of the 464 total, 348 is 75 percent.
            lotes.Add($"INSERT INTO AnvClaTot VALUES (1, 'COMEDOR', '{d}', {100 * n}, {16 * n}, {10 * n}, {n})")
            lotes.Add($"INSERT INTO AnvClaTot VALUES (2, 'LLEVAR', '{d}', 50, 8, 5, {n})")
        Next
        lotes.AddRange({"INSERT INTO AnvPosCat VALUES ('01', 'BARRA')", "INSERT INTO AnvPosCat VALUES ('02', 'SALON')",
                        "INSERT INTO AnvEmpCat VALUES ('0001', 'ANA', '1')", "INSERT INTO AnvEmpCat VALUES ('0002', 'LUIS', '1')",
                        "INSERT INTO AnvLoc VALUES ('1', '01', 'CENTRO')", "INSERT INTO AnvLoc VALUES ('2', '02', 'TERRAZA')"})
        For Each l In lotes
            Ejecutar(strBD, l)
        Next
        ' Set only after every insert ran, so a failure partway leaves it False and the next
        ' test's constructor seeds again.
        bolBase = True
    End Sub

    <Fact>
    Public Sub PorHora_SumaLosDosDias()
        Dim v = Imprimir(Of frmAnv_FecHor)("ResumenPorHora", "ImprimirToolStripButton1")
        Assert.Equal("13 300 48|14 100 16", Texto(v.Rejilla, "aHor", "#aImp", "#aIva"))
        ' Net sale 400 is 300+100.
        Assert.Equal("400.00 8", Etiqueta(v.Pantalla, "lblVtaNeta") & " " & Etiqueta(v.Pantalla, "lblCta"))
        Assert.StartsWith("cyrFecHor" & Environment.NewLine, v.Reporte)
        ' The caption covers only 1 and 2 March, the two dates given AnvVtaTot rows.
        Assert.Contains("RangoFechas: Ventas Del " & #3/1/2024#.ToShortDateString & " al " & #3/2/2024#.ToShortDateString, v.Reporte)
        Assert.Equal("13 300|14 100", Texto(v, "aHor", "#aImp"))
    End Sub

    <Theory>
    <InlineData("PorDiaHorPorSupercategoria", "cyrHorSup", "13 1 ALIMENTOS 90|14 2 BEBIDAS 90")>
    <InlineData("PorDiaHorPorCategoria", "cyrHorCat", "13 10 ENTRADAS 90|14 20 REFRESCOS 90")>
    <InlineData("PorDiaHorPorSubcategoria", "cyrHorSub", "13 101 SOPAS 30|13 102 ENSALADAS 60|14 201 COLAS 90")>
    <InlineData("PorDiaHorPorPlu", "cyrHorPlu", "13 10101 PLU 10101 30|13 10201 PLU 10201 60|14 20101 PLU 20101 90")>
    Public Sub HoraPorNivel_SumaLosDosDias(strItem As String, strReporte As String, strEsperado As String)
        Dim v = Imprimir(Of frmAnv_HorPlu)(strItem, "ImprimirToolStripButton1")
        Assert.Equal(strEsperado, Texto(v.Rejilla, "aHor", "aPlu", "aNol", "#aImp"))
        ' 180 is 30+60+90; 9 is the units, 3 on day one and 6 on day two.
        Assert.Equal("180.00 9", Etiqueta(v.Pantalla, "lblVtaNeta") & " " & Etiqueta(v.Pantalla, "lblPlus"))
        Assert.StartsWith(strReporte & Environment.NewLine, v.Reporte)
        Assert.Equal(strEsperado, Texto(v, "aHor", "aPlu", "aNol", "#aImp"))
    End Sub

    <Fact>
    Public Sub ResumenPorCategoria_SumaLosDosDias()
        Dim v = Imprimir(Of frmAnv_FecCat)("ResumenPorCategoria", "ImprimirToolStripButton")
        Assert.Equal("10 ENTRADAS 90 6 4|20 REFRESCOS 90 3 2", Texto(v.Rejilla, "aPlu", "aNol", "#aImp", "#aCan", "#aCar"))
        Assert.Equal("180.00 6", Etiqueta(v.Pantalla, "lblVtaNeta") & " " & Etiqueta(v.Pantalla, "lblCancRegs"))
        Assert.StartsWith("cyrFecCat" & Environment.NewLine, v.Reporte)
        Assert.Equal("10 90|20 90", Texto(v, "aPlu", "#aImp"))
    End Sub

    <Theory>
    <InlineData(0, "cyrFecMro", "aMro aNol #aImp", "0001 ANA 300|0002 LUIS 100")>
    <InlineData(1, "cyrVtaMroPos", "aPos aMro #aImp #aPor", "01 0001 300 75|01 0002 100 25|02 0001 60 100")>
    <InlineData(2, "cyrVtaMroLoc", "aPos aNomPos aMro #aImp", "1 CENTRO 0001 300|1 CENTRO 0002 100|2 TERRAZA 0001 60")>
    Public Sub ResumenPorEmpleado_SumaLosDosDias(intTipo As Integer, strReporte As String, strCols As String, strEsperado As String)
        ' The callback picks the grouping in cmbTipo before printing: 0 by employee, 1 by
        ' position, 2 by localidad.
        Dim v = Imprimir(Of frmAnv_FecMro)("ResumenPorEmpleado", "ImprimirToolStripButton1", Sub(frm) CType(frm.Controls.Find("cmbTipo", True)(0), ComboBox).SelectedIndex = intTipo)
        Assert.Equal(strEsperado, Texto(v.Rejilla, strCols.Split(" "c)))
        Assert.StartsWith(strReporte & Environment.NewLine, v.Reporte)
        Assert.Equal(strEsperado, Texto(v, strCols.Split(" "c)))
    End Sub

    <Fact>
    Public Sub ResumenPorLocalizacion_SumaLosDosDias()
        Dim v = Imprimir(Of frmAnv_FecLoc)("ResumenPorLocali", "ImprimirToolStripButton1")
        Assert.Equal("1 300 48 4|2 100 16 2", Texto(v.Rejilla, "aLoc", "#aImp", "#aIva", "#aCta"))
        ' Gross 464 is the net 400 plus iva 48+16.
        Assert.Equal("400.00 464.00", Etiqueta(v.Pantalla, "lblVtaNeta") & " " & Etiqueta(v.Pantalla, "lblVtaBruta"))
        Assert.StartsWith("cyrFecLoc" & Environment.NewLine, v.Reporte)
        Assert.Equal("1 300|2 100", Texto(v, "aLoc", "#aImp"))
    End Sub

    <Fact>
    Public Sub ResumenPorTipo_SumaLosDosDias()
        Dim v = Imprimir(Of frmAnv_FecTip)("ResumenPorTipo", "ImprimirToolStripButton1")
        Const strEsperado As String = "COMEDOR 300 348 30 11.6 75|LLEVAR 100 116 10 11.6 25"
        Assert.Equal(strEsperado, Texto(v.Rejilla, "aDes", "#aVta", "#aTot", "#aPlus", "#aPrm", "#aPorc"))
        Assert.Equal("464.00", Etiqueta(v.Pantalla, "lblVtaBruta"))
        Assert.StartsWith("cyrFecTip" & Environment.NewLine, v.Reporte)
        Assert.Contains("Venta: 464", v.Reporte)
        Assert.Equal(strEsperado, Texto(v, "aDes", "#aVta", "#aTot", "#aPlus", "#aPrm", "#aPorc"))
    End Sub

    ''' <summary>
    ''' Por Supercategoria, Subcategoria y Empleado sobre los cuatro días acumulados (el rango de fechas
    ''' que abre la pantalla): tacos 475 y refrescos 175; los meseros 0101 y 0202.
    ''' </summary>
    <Theory>
    <InlineData("ResumenPorSupercategoria", "cyrFecSup", "aPlu", "1 475|2 175")>
    <InlineData("ResumenPorSubcategoria", "cyrFecSub", "aPlu", "111 475|212 175")>
    <InlineData("ResumenPorEmpleado", "cyrFecMro", "aMro", "0101 400|0202 250")>
    Public Sub ResumenDeLosDiasAcumulados(strItem As String, strReporte As String, strCol As String, strEsperado As String)
        ' Switches to a separately accumulated base; CuatroDias builds it only on its first call
        ' with that name and later calls reuse it.
        CuatroDias("BDAnv_000997_2024")
        ' The screen type differs per menu item, so it opens as a plain Form; only the employee
        ' screen's print button has the 1 suffix.
        Dim v = Imprimir(Of Form)(strItem, "ImprimirToolStripButton" & If(strCol = "aMro", "1", ""))
        ' Sorting the grid and the report rows by the key column fixes the row order before
        ' comparing.
        v.Rejilla.Sort = strCol
        Assert.Equal(strEsperado, Texto(v.Rejilla, strCol, "#aImp"))
        Assert.StartsWith(strReporte & Environment.NewLine, v.Reporte)
        v.Renglones.DefaultView.Sort = strCol
        Assert.Equal(strEsperado, Texto(v, strCol, "#aImp"))
    End Sub

    ''' <summary>Un usuario sin acceso a importes (mPre 1) ve la venta neta en cero, como la rejilla.</summary>
    <Theory>
    <InlineData("ResumenPorSupercategoria")>
    <InlineData("ResumenPorSubcategoria")>
    Public Sub ResumenSinAccesoAImportes(strItem As String)
        CuatroDias("BDAnv_000997_2024")
        ' Not restored here; the next test's constructor sets mPre back to 0.
        mPre = 1
        Dim strNeta = ""
        ' The label is read inside the callback while the form is still open, then the form is
        ' closed.
        Opcion(Of Form)(strItem, Sub(f)
                                     strNeta = Etiqueta(f, "lblVtaNeta")
                                     f.Close()
                                 End Sub)
        Assert.Equal("0.00", strNeta)
    End Sub

End Class
