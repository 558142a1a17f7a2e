''' <summary>
''' Resumen › Por Plu (frmAnv_FecPlu) y Por día › Plus › Plu-Empleado (frmAnv_FecPluMro), abiertas como
''' las abre el menú, sobre ventas de 2 plus en 2 días (1 y 3 de marzo) y 2 localizaciones, con la
''' receta del plu 10101 en BDOpe.
''' </summary>
Public Class FecPluTests

    Private Const strBD As String = "BDAnv_000915_2016"
    ''' <summary>
    ''' Shared across all tests of the class: the rows below are inserted only on the first Globales
    ''' call, and rows that later tests add (AnvMroPluFec) stay in the database.
    ''' </summary>
    Private Shared bolBase As Boolean

    Private Shared Sub Globales()
        modstrcnnBDANV = Conexion(strBD)
        modstrcnnBDOpe = Conexion("BDOpe_000915_2016")
        If Not bolBase Then
            BDAnvAlDia(strBD)
            ' Two sales days; the alto movimiento title later reports "2 días de venta
            ' registrados" from these rows.
            For Each strF In {"20160301", "20160303"}
                Ejecutar(strBD, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha) VALUES ('" & strF & "')")
            Next
            ' Template for one sale row: {0}{1} joins plu and date into the key and {5} repeats
            ' the name; v(13), the location, is not in the template and is appended only for
            ' AnvVtaPluLoc.
            Dim strVta = "'{0}{1}', '{1}', '{0}', '{2}', '{3}', '{4}', '{5}', '{5}', {6}, {7}, {8}, {9}, 1, 1, '{10}', '{11}', '{5}', '', '', '', '{12}'"
            ' The three sales add up to the grid labels: net 100 + 50 + 30 = 180.00, gross adds 16
            ' + 8 + 4.8 for 208.80, units 4 + 2 + 3 = 9, and column {9} gives 10 + 0 + 0 = 10.00.
            For Each v In {({"10101", "20160301", "1", "10", "101", "TACOS", "100", "16", "4", "10", "ALIMENTOS", "ANTOJITOS", "A", "1"}),
                           ({"10101", "20160303", "1", "10", "101", "TACOS", "50", "8", "2", "0", "ALIMENTOS", "ANTOJITOS", "A", "2"}),
                           ({"20101", "20160303", "2", "20", "201", "COLA", "30", "4.8", "3", "0", "BEBIDAS", "REFRESCOS", "B", "1"})}
                ' Passing the String() array makes it the format argument list, so {0} to {12}
                ' index v directly.
                Dim strV = String.Format(strVta, v)
                Ejecutar(strBD, "INSERT INTO AnvVtaPlu VALUES (" & strV & ")")
                Ejecutar(strBD, "INSERT INTO AnvVtaPluLoc VALUES (" & strV & ", '" & v(13) & "', '')")
            Next
            For Each c In {"1 ALIMENTOS", "10 ANTOJITOS", "101 TACOS", "2 BEBIDAS", "20 REFRESCOS", "201 COLAS", "10101 TACOS", "20101 COLA"}
                ' Each "key name" pair is split at its single space into two quoted values, which
                ' holds because no name here contains a space.
                Ejecutar(strBD, "INSERT INTO AnvCatPlu VALUES ('" & c.Replace(" ", "', '") & "', '')")
            Next
            Ejecutar(strBD, "INSERT INTO AnvLocPos VALUES ('1', 'CENTRO')")
            Ejecutar(strBD, "INSERT INTO AnvLocPos VALUES ('2', 'NORTE')")
            Ejecutar(strBD, "INSERT INTO AnvLoc VALUES ('1', '01', 'CENTRO')")
            Ejecutar(strBD, "INSERT INTO AnvLoc VALUES ('2', '02', 'NORTE')")
            ' Receta 510101: 2 de un insumo de 5.00 = 10.00; precio 30, costo ideal 25 %
            EsquemaTests.Crear_BD("BDOpe_000915_2016", "BDOpe.sql")
            ' Together with the component and unit cost below, the recipe costs 2 × 5 = 10 against
            ' a price of 30, which is 33.3 %, above the 25 % ideal checked in the category report.
            Ejecutar("BDOpe_000915_2016", "INSERT INTO OpeRec (OpeRec_Cve, OpeRec_Pre, OpeRec_Ide) VALUES ('510101', 30, 25)")
            Ejecutar("BDOpe_000915_2016", "INSERT INTO OpeCdx VALUES ('510101', '100001', 2, 0)")
            Ejecutar("BDOpe_000915_2016", "INSERT INTO OpeIns (OpeIns_Cve, OpeIns_CtoUni) VALUES ('100001', 5)")
            bolBase = True
        End If
        ' These settings are reapplied on every call, even when the database is already seeded.
        modVecRep = StrDup(13, " ") & "1"          'nombres del catálogo de plus
        modVecPrm = "01" & StrDup(28, "0")         'plus 1xxxx alimentos, 2xxxx bebidas
        modNombreEmpresa = "Restaurante Prueba"
        modAno = "2016"
        mPre = 0
        mMet = 0
    End Sub

    ''' <summary>Oprime el botón y cierra el visor que abre; devuelve su encabezado.</summary>
    Private Shared Function Imprime(ByVal btn As ToolStripButton) As String
        Dim strEnc As String = Nothing
        BasePrueba.Imprime(btn, strEnc)
        Return strEnc
    End Function

    Private Shared Function Plus(ByVal frm As frmAnv_FecPlu) As String
        ' Joins the trimmed aPlu of the grid's DataView rows in view order, so the result reflects
        ' the current filter; an empty view gives "".
        Return String.Join(",", DirectCast(frm.grdVenta.DataSource, DataView).Cast(Of DataRowView)().Select(Function(r) r("aPlu").ToString.Trim))
    End Function

    <Fact>
    Public Sub FecPlu_GridPorPluTipoLocalizacionYRango()
        Globales()
        Using frm As New frmAnv_FecPlu
            frm.Show()
            Application.DoEvents()
            Assert.Equal("10101,20101", Plus(frm))
            Assert.Equal("180.00", frm.lblVtaNeta.Text)
            Assert.Equal("208.80", frm.lblVtaBruta.Text)
            Assert.Equal("9", frm.lblPlus.Text)
            Assert.Equal("10.00", frm.lblCancImp.Text)
            ' The grid and labels are read right after the text change, with no further message
            ' pumping.
            frm.txtPlu.Text = "2"
            Assert.Equal("20101", Plus(frm))
            Assert.Equal("BEBIDAS", frm.lblDescripcion.Text)   'nombre de la clave 2 en el catálogo
            frm.txtPlu.Text = ""
            frm.cmbTipo.SelectedIndex = 0                       'Alimentos
            ' Only 10101 carries type A, so the net falls to its 100 + 50 = 150.00.
            Assert.Equal("10101", Plus(frm))
            Assert.Equal("150.00", frm.lblVtaNeta.Text)
            frm.cmbTipo.SelectedIndex = 3
            AlAbrir(Of frmAnv_ConsultaLoc)(Sub(c)                'Consultar localizaciones: la segunda
                                               c.grdLoc.CurrentRowIndex = 1
                                               c.InsertarToolStripButton.PerformClick()
                                           End Sub)
            ' Location 2 carries only the 50.00 taco sale of March 3, so both the grid and the net
            ' label follow from that single row.
            frm.ConsultarLocalizacionesToolStripMenuItem.PerformClick()
            ' Whatever exDialogo holds after the dialog callback is rethrown here, on the test
            ' thread.
            If exDialogo IsNot Nothing Then Throw exDialogo
            Assert.Equal("2", frm.txtLoc.Text)
            Assert.Equal("10101", Plus(frm))
            Assert.Equal("50.00", frm.lblVtaNeta.Text)
            frm.txtLoc.Text = ""
            frm.dtpFechaIni.Value = #3/2/2016#                   'el 2 no hubo venta
            frm.dtpFechaFin.Value = #3/2/2016#
            Assert.Equal("", Plus(frm))
            Assert.Equal("0.00", frm.lblVtaNeta.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FecPlu_ImprimePorCategoriaConCostoYAltoMovimiento()
        Globales()
        Using frm As New frmAnv_FecPlu
            frm.Show()
            Application.DoEvents()
            frm.cmbCat.SelectedIndex = 1                        'Categoría
            frm.chkCto.Checked = True
            ' Category grouping with cost selects the cyrFecPluc2 report, with report code 46 and
            ' title CATEGORIAS.
            Assert.StartsWith("cyrFecPluc2", Imprime(frm.ImprimirToolStripButton))
            Assert.Equal(46, modRep)
            Assert.Equal("CATEGORIAS", modTit)
            Dim r = modDataView(0)
            Assert.Equal("10101", r("aPlu").ToString.Trim)
            Assert.Equal("ANTOJITOS", r("aNCat"))
            Assert.Equal(10D, CDec(r("aCto")))                  'receta de BDOpe
            Assert.Equal(60D, CDec(r("aExt")))                  '6 tacos
            Assert.Equal(30D, CDec(r("aPre")))
            Assert.Equal(1, CInt(r("aSta")))                    '33.3 % real contra 25 % ideal
            Assert.Equal(0D, CDec(modDataView(1)("aCto")))      'la cola no tiene receta

            ' Alto movimiento del 3 de marzo, los 1 primeros: año y mes por unidades, el día también
            frm.chkEsp.Checked = True
            frm.dtpFecEsp.Value = #3/3/2016#
            frm.nupMax.Value = 1
            ' With one item on the special date the report switches to cyrAltoMov (code 87) and
            ' returns a single row.
            Assert.StartsWith("cyrAltoMov", Imprime(frm.ImprimirToolStripButton))
            Assert.Equal(87, modRep)
            Assert.Equal(1, modDataView.Count)
            r = modDataView(0)
            Assert.Equal("10101", r("aPluAno").ToString.Trim)
            Assert.Equal(6, CInt(r("aUniAno")))
            ' On March 3 the cola leads by units, 3 against 2 tacos, although the tacos sold more
            ' (50 against 30); aVtaDia shows the cola's 30.
            Assert.Equal("20101", r("aPluDia").ToString.Trim)
            Assert.Equal(30D, CDec(r("aVtaDia")))
            ' ToShortDateString follows the current culture, so the expected title matches the
            ' machine's date format.
            Assert.Equal("VENTA DE ALIMENTOS Y BEBIDAS  -  Información desde el  " & #3/1/2016#.ToShortDateString & ".   2 días de venta registrados.", modTitRep)
        End Using
    End Sub

    <Fact>
    Public Sub FecPluMro_VentaDeUnPluPorEmpleado()
        Globales()
        Dim strMro = "INSERT INTO AnvMroPluFec (AnvMroPluFec_Mro, AnvMroPluFec_Plu, AnvMroPluFec_Fec, AnvMroPluFec_NolMro, AnvMroPluFec_Can, AnvMroPluFec_Imp, AnvMroPluFec_Iva) VALUES "
        Ejecutar(strBD, strMro & "('0001', '10101', '20160301', 'JUAN', 3, 75, 12)")
        Ejecutar(strBD, strMro & "('0001', '10101', '20160303', 'JUAN', 1, 25, 4)")
        Ejecutar(strBD, strMro & "('0002', '10101', '20160303', 'ANA', 2, 50, 8)")
        Ejecutar(strBD, strMro & "('0002', '20101', '20160303', 'ANA', 3, 30, 4.8)")
        modRep = 16
        Using frm As New frmAnv_FecPluMro
            frm.Show()
            Application.DoEvents()
            frm.txtPlu.Text = "10101"
            ' Read after typing the plu: employee 0001 sold 75 + 25 = 100 and employee 0002 sold
            ' 50 of plu 10101, giving two rows and 150.00; ANA's cola row is filtered out.
            Dim dv = DirectCast(frm.grdVenta.DataSource, DataView)
            Assert.Equal(2, dv.Count)
            Assert.Equal(100D, CDec(dv.Cast(Of DataRowView)().Single(Function(x) x("aMro").ToString.Trim = "0001")("aImp")))
            Assert.Equal("150.00", frm.lblVtaNeta.Text)
            Assert.Equal("TACOS", frm.lblDescripcion.Text)
            Assert.StartsWith("cyrFecPluMro", Imprime(frm.ImprimirToolStripButton))
            Assert.Equal(2, modDataView.Count)
        End Using
    End Sub

End Class
