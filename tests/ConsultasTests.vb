''' <summary>Búsquedas y reporte personalizado diario, abiertos como los abren sus llamadores.</summary>
Public Class ConsultasTests

    ''' <summary>
    ''' Shared across the tests of this class so the inserts below run only once. Running them again
    ''' would add duplicate sales rows and change every count and sum the tests assert.
    ''' </summary>
    Private Shared bolBase As Boolean

    ''' <summary>BDAnv del año 2024 con ventas de marzo y febrero y el reporte personalizado 001.</summary>
    Private Shared Sub BaseVentas()
        ' Set before the bolBase check, so every test gets this value and the connection even when
        ' the data already exists and the sub returns early.
        modVecRep = StrDup(13, " ") & "1"      'nombres del catálogo de plus, no del archivo del punto de venta
        Dim strBD = "BDAnv_000902_2024"
        modstrcnnBDANV = Conexion(strBD)
        If bolBase Then Exit Sub
        BDAnvAlDia(strBD)
        ' Template for one sales row. Its first value joins the plu key and the date, for example
        ' "10101" & "20240305". {5} fills two columns. {6} and {7} are the numbers the report test
        ' adds up.
        Dim strVenta = "INSERT INTO AnvVtaPlu VALUES ('{0}{1}', '{1}', '{0}', '{2}', '{3}', '{4}', '{5}', '{5}', {6}, 0, {7}, 0, 0, 0, '{8}', '{9}', '{10}', '', '', '', '0')"
        ' Three taco rows: 4 on 5 March, 2 on 10 March and 1 on 10 February. On 10 March that
        ' gives 2 for the day, 4+2=6 for March and 4+2+1=7 for the year, the values asserted for
        ' row 0.
        Ejecutar(strBD, String.Format(strVenta, "10101", "20240305", "1", "10", "101", "TACOS", 100, 4, "ALIMENTOS", "ANTOJITOS", "TACOS"))
        Ejecutar(strBD, String.Format(strVenta, "10101", "20240310", "1", "10", "101", "TACOS", 50, 2, "ALIMENTOS", "ANTOJITOS", "TACOS"))
        Ejecutar(strBD, String.Format(strVenta, "10101", "20240210", "1", "10", "101", "TACOS", 25, 1, "ALIMENTOS", "ANTOJITOS", "TACOS"))
        ' The only row under supercategory "2": 3 cola on 10 March. It makes row 1 read 3/3/3 and
        ' is the single row left when supercategory 2 is chosen.
        Ejecutar(strBD, String.Format(strVenta, "20101", "20240310", "2", "20", "201", "COLA", 30, 3, "BEBIDAS", "REFRESCOS", "COLAS"))
        Ejecutar(strBD, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha) VALUES ('20240201')")
        Ejecutar(strBD, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha) VALUES ('20240310')")
        Ejecutar(strBD, "INSERT INTO AnvRpe VALUES ('001', 'VENTAS DEL DIA')")
        Ejecutar(strBD, "INSERT INTO AnvRpe VALUES ('002', 'OTRO')")
        ' Report 001 has two lines of type '0', keyed by plu 10101 and by supercategory 2, and a
        ' type '1' line with no key. The test expects the type '1' line to hold the sum of the
        ' group, for example 2+3=5, 6+3=9 and 7+3=10.
        Ejecutar(strBD, "INSERT INTO AnvRpx VALUES ('001', '001', '0', '10101', 'TACOS', '001')")
        Ejecutar(strBD, "INSERT INTO AnvRpx VALUES ('001', '002', '0', '2', 'BEBIDAS', '001')")
        Ejecutar(strBD, "INSERT INTO AnvRpx VALUES ('001', '003', '1', '', 'TOTAL', '001')")
        bolBase = True
    End Sub

    <Fact>
    Public Sub ConsultarSup_DejaLaSupercategoriaEnVentasPorSupercategoria()
        BaseVentas()
        Using frm As New frmAnv_FecSup
            frm.Show()
            Application.DoEvents()
            ' The callback is registered before the menu click, so it is in place when that click
            ' opens the search dialog.
            AlAbrir(Of frmAnv_ConsultarSup)(Sub(c)
                                                c.grdPlu.CurrentRowIndex = 1    'ordenado por clave: 1, 2
                                                c.InsertarToolStripButton.PerformClick()
                                            End Sub)
            frm.MenuItem1.PerformClick()
            ' Rethrows any exception caught inside the callback, so a failure in the dialog fails
            ' this test.
            If exDialogo IsNot Nothing Then Throw exDialogo
            Assert.Equal("2", modClave)
            Assert.Equal("2", frm.txtPlu.Text)
            Assert.Equal(1, CType(frm.grdVenta.DataSource, DataView).Count)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ConsultarSub_BuscaPorNombreYDevuelveClaveYNombre()
        BaseVentas()
        ' Preset to a value the dialog can't return, so the assertion proves the dialog overwrote
        ' it.
        modClave = "x"
        AlAbrir(Of frmAnv_ConsultarSub)(Sub(c)
                                            ' Lowercase "col" must still find "COLAS". It is the
                                            ' only subcategory that matches, so row 0 is the one
                                            ' chosen.
                                            c.txtNombre.Text = "col"
                                            c.grdPlu.CurrentRowIndex = 0
                                            c.InsertarToolStripButton.PerformClick()
                                        End Sub)
        Using frm As New frmAnv_ConsultarSub
            frm.ShowDialog()
        End Using
        If exDialogo IsNot Nothing Then Throw exDialogo
        Assert.Equal("201", modClave)
        Assert.Equal("COLAS", modNol)
    End Sub

    <Fact>
    Public Sub ReportePersonalizadoDiario_DiaMesYAnoPorRenglonYTotalDelGrupo()
        BaseVentas()
        Using frm As New frmAnv_ConsultarVtasPer
            frm.Show()
            Application.DoEvents()
            AlAbrir(Of frmAnv_ConsultarRepPer)(Sub(c)
                                                   c.grdPlu.CurrentRowIndex = 0
                                                   c.InsertarToolStripButton.PerformClick()
                                               End Sub)
            frm.ConsultarReportesPersonalizadosToolStripMenuItem.PerformClick()
            If exDialogo IsNot Nothing Then Throw exDialogo
            Assert.Equal("001", frm.txtRep.Text)
            Assert.Equal("VENTAS DEL DIA", modNomRepPer)
            ' The date is set before Calcular, which builds the grid for 10 March.
            frm.dtpFecVta.Value = New Date(2024, 3, 10)
            frm.CalcularToolStripButton1.PerformClick()
            Dim dt = CType(frm.grdCdx.DataSource, DataView)
            Assert.Equal({2D, 6D, 7D}, {dt(0)("a01"), dt(0)("a02"), dt(0)("a03")})      'plu 10101
            Assert.Equal({3D, 3D, 3D}, {dt(1)("a01"), dt(1)("a02"), dt(1)("a03")})      'supercategoría 2
            Assert.Equal({5D, 9D, 10D}, {dt(2)("a01"), dt(2)("a02"), dt(2)("a03")})     'total del grupo 001

            Dim strReporte As String = ""
            AlAbrir(Of frmAnv_ImpReportes)(Sub(r)
                                               ' Records the type name of the report the viewer
                                               ' received, then closes the viewer so the print
                                               ' click can return.
                                               strReporte = r.CrystalReportViewer1.ReportSource.GetType().Name
                                               r.Close()
                                           End Sub)
            frm.ImprimirToolStripButton.PerformClick()
            If exDialogo IsNot Nothing Then Throw exDialogo
            Assert.Equal("cyrRepPerDia", strReporte)
            ' The shared view holds the same three rows that the grid shows.
            Assert.Equal(3, modDataView.Count)
            frm.Close()
        End Using
    End Sub

End Class
