''' <summary>
''' Informe de ventas, su formato y los plus de los grupos, abiertos con sus opciones del menú
''' principal.
''' </summary>
Public Class InformeTests

    Private Const strBD As String = "BDAnv_000999_2024"

    ''' <summary>BDAnv con las tablas de los pasos 5 y 6, ventas de enero a marzo de 2024, el grupo 001 y dos salones.</summary>
    Private Shared Sub BaseInforme()
        BDAnvAlDia(strBD)
        ' Rows are plu, date, Sup, units and amount; for 10 March, 10101 gives 2 units that day, 6
        ' in March and 7 in the year, while 20101 and 20202 together give 3, 3 and 8 once the
        ' 9-unit zero-amount row is left out.
        For Each v In {"'10101', '20240305', '1', 4, 100", "'10101', '20240310', '1', 2, 50", "'10101', '20240210', '1', 1, 25",
                       "'20101', '20240310', '2', 3, 30", "'20202', '20240115', '2', 5, 40", "'20202', '20240310', '2', 9, 0"}
            ' Columns are named explicitly, so the remaining AnvVtaPlu columns take their
            ' defaults.
            Ejecutar(strBD, "INSERT INTO AnvVtaPlu (AnvVtaPlu_Plu, AnvVtaPlu_Fecha, AnvVtaPlu_Sup, AnvVtaPlu_VtaUnidades, AnvVtaPlu_VtaImporte) VALUES (" & v & ")")
        Next
        ' One total per sales day; these are the bases of the percentage columns in the amount
        ' report.
        For Each v In {"'20240115', 40", "'20240210', 25", "'20240305', 100", "'20240310', 80"}
            Ejecutar(strBD, "INSERT INTO AnvVtaTot (AnvVtaTot_Fecha, AnvVtaTot_Importe) VALUES (" & v & ")")
        Next
        ' Group 001 is the one the tests fill with 20101 and 20202.
        Ejecutar(strBD, "INSERT INTO AnvGpo VALUES ('001', 'BEBIDAS')")
        Ejecutar(strBD, "INSERT INTO AnvSalon VALUES ('01', 'TERRAZA', '000001', '000500'), ('02', 'BARRA', '000501', '000999')")
        ' Only TERRAZA has salon sales: 500 on the 10th and 300 on the 5th, with 20 and 10 in the
        ' last column, which is what makes the March and year figures 800 and 30.
        Ejecutar(strBD, "INSERT INTO AnvVtaSalon VALUES ('0120240310', '20240310', '01', 500, 80, 10, 20), ('0120240305', '20240305', '01', 300, 48, 5, 10)")
    End Sub

    ''' <summary>Imprime el informe y devuelve, por reporte, los datos que recibió cada frmAnv_ImpReportes.</summary>
    Private Shared Function Imprimir(ByVal frm As frmAnv_InformeVtas) As Dictionary(Of String, DataTable)
        Dim reportes As New Dictionary(Of String, DataTable)
        ' Tick handling runs only while messages are pumped, that is while PerformClick is still
        ' showing viewers; each visible frmAnv_ImpReportes is read and then closed.
        Using tm As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    ' ToList takes a snapshot because closing a viewer changes
                                    ' Application.OpenForms during the loop.
                                    For Each r In Application.OpenForms.OfType(Of frmAnv_ImpReportes)().Where(Function(x) x.Visible).ToList()
                                        ' Keyed by the report class name; a later viewer for the
                                        ' same report replaces the earlier table.
                                        reportes(r.CrystalReportViewer1.ReportSource.GetType().Name) = modDataView.ToTable()
                                        r.Close()
                                    Next
                                End Sub
            tm.Start()
            ' 10 March 2024 is the reference day from which the day, month and year figures are
            ' taken.
            frm.dtpFecVta.Value = New Date(2024, 3, 10)
            frm.ImprimirToolStripButton.PerformClick()
        End Using
        frm.Close()
        Return reportes
    End Function

    Private Shared Function Informe(ByVal intTipRep As Integer) As Dictionary(Of String, DataTable)
        Dim reportes As Dictionary(Of String, DataTable) = Nothing
        ' 0 opens the units option and any other value opens the amount option; reportes stays
        ' Nothing if the callback does not run.
        Opcion(Of frmAnv_InformeVtas)(If(intTipRep = 0, "ConcInfEnUnidades", "ConcInfEnImporte"), Sub(f) reportes = Imprimir(f))
        Return reportes
    End Function

    Private Shared Function Valores(ByVal dr As DataRow, ParamArray strCols() As String) As Decimal()
        ' CDec throws on DBNull, so empty columns are checked with IsDBNull instead, as aDia3 is.
        Return strCols.Select(Function(c) CDec(dr(c))).ToArray()
    End Function

    <Fact>
    Public Sub Unidades_PlusDelGrupoYFormatoGuardadoDanDiaMesYAno()
        BaseInforme()
        ' Group 001 gets 20101 and 20202; lblReg ends at 2, one record per saved plu.
        Opcion(Of frmAnv_ManAsignaPluGrupo)("AsignarPlusAGrupos", Sub(f)
                                                                      f.txtGpo.Text = "001"
                                                                      For Each strPlu In {"20101", "20202"}
                                                                          f.txtPlu.Text = strPlu
                                                                          f.GuardarToolStripButton.PerformClick()
                                                                      Next
                                                                      Assert.Equal("BEBIDAS", f.lblNomGpo.Text)
                                                                      Assert.Equal("2", f.lblReg.Text)
                                                                      f.Close()
                                                                  End Sub)

        Opcion(Of frmAnv_ManInformeVtas)("EnUnidadesToolStripMenuItem1", Sub(f)
                                                                             f.txtPos.Text = "001"
                                                                             f.txtPlu1.Text = "10101"
                                                                             f.txtDes1.Text = "TACOS"
                                                                             f.cmbTip2.SelectedIndex = 1
                                                                             f.txtPlu2.Text = "001"
                                                                             f.GuardarToolStripButton.PerformClick()
                                                                             ' Typing an existing position reloads the saved line
                                                                             ' (txtPlu1 comes back as 10101), so the next save
                                                                             ' edits it and the count stays at 1.
                                                                             f.txtPos.Text = "001"      'ya existe: se modifica
                                                                             Assert.Equal("10101", f.txtPlu1.Text)
                                                                             f.txtDes2.Text = "BEBIDAS"
                                                                             f.GuardarToolStripButton.PerformClick()
                                                                             Assert.Equal("1", f.lblReg.Text)
                                                                             f.Close()
                                                                         End Sub)

        Dim reportes = Informe(0)
        ' Single fails if the report received no row or more than one.
        Dim dr = reportes("cyrInformeVtas").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"TACOS", "BEBIDAS"}, {dr("aDes1").ToString.Trim, dr("aDes2").ToString.Trim})
        Assert.Equal({2D, 6D, 7D}, Valores(dr, "aDia1", "aMes1", "aAno1"))
        Assert.Equal({3D, 3D, 8D}, Valores(dr, "aDia2", "aMes2", "aAno2"))      'cola y agua; sin importe no cuenta
        Assert.True(IsDBNull(dr("aDia3")))
        Dim drSal = reportes("cyrInformeVtasSalon").Rows.Cast(Of DataRow).Single()   'BARRA no tiene venta
        Assert.Equal("TERRAZA", drSal("aDes").ToString.Trim)
        ' The averages divide the first column by the last: 500 / 20 = 25 for the day and 800 / 30
        ' = 26.67 for the month.
        Assert.Equal({500D, 800D, 800D, 20D, 30D, 30D, 25D, 26.67D}, Valores(drSal, "aDia", "aMes", "aAno", "aPed", "aPem", "aPea", "aPod", "aPom"))
    End Sub

    <Fact>
    Public Sub Importe_FormatoGuardadoDaDiaMesAnoYPorcentajes()
        BaseInforme()
        Ejecutar(strBD, "INSERT INTO AnvRef (AnvRef_Cve, AnvRef_Plu, AnvRef_Des) VALUES ('001', '20101', 'COLA'), ('001', '20202', 'AGUA')")
        Opcion(Of frmAnv_ManInformeVtas)("EnImporteToolStripMenuItem1", Sub(f)
                                                                            Assert.False(f.txtPlu3.Visible)
                                                                            f.txtPos.Text = "001"
                                                                            f.txtPlu1.Text = "1"       'supercategoría
                                                                            f.cmbTip2.SelectedIndex = 1
                                                                            f.txtPlu2.Text = "001"
                                                                            f.GuardarToolStripButton.PerformClick()
                                                                            f.Close()
                                                                        End Sub)

        Dim reportes = Informe(1)
        Dim dr = reportes("cyrInformeVtasImp").Rows.Cast(Of DataRow).Single()
        Assert.Equal({50D, 150D, 175D}, Valores(dr, "aDia1", "aMes1", "aAno1"))
        Assert.Equal({30D, 30D, 70D}, Valores(dr, "aDia2", "aMes2", "aAno2"))
        'sobre la venta neta de AnvVtaTot: 80 el día, 180 el mes, 245 el año
        Assert.Equal({62.5D, 83.33D, 71.43D, 37.5D}, Valores(dr, "aPd1", "aPm1", "aPa1", "aPd2"))
        ' The amount report also produces the salon report.
        Assert.True(reportes.ContainsKey("cyrInformeVtasSalon"))
    End Sub

    ''' <summary>Alta de salones: sin nombre no se guarda y se señala la descripción; con nombre, sí.</summary>
    <Fact>
    Public Sub AltaDeSalones_SinNombreNoSeGuarda()
        BaseInforme()
        Dim strError = ""
        Dim lstMensajes As New List(Of String)
        ' lstMensajes must stay empty: the missing description is reported through ErrorProv, not
        ' through a message.
        Using tm = Contestar("OK", lstMensajes)
            Opcion(Of frmAnv_ManAltaSalones)("AltaDeSalones", Sub(f)
                                                                  f.txtClave.Text = "03"
                                                                  f.txtCt1.Text = "001000"
                                                                  f.txtCt2.Text = "001500"
                                                                  f.GuardarToolStripButton.PerformClick()
                                                                  ' Read before the name is typed, while the error is
                                                                  ' still set.
                                                                  strError = f.ErrorProv.GetError(f.txtDes)
                                                                  f.txtDes.Text = "JARDIN"
                                                                  f.GuardarToolStripButton.PerformClick()
                                                                  f.Close()
                                                              End Sub)
        End Using
        Assert.Equal("Este campo requiere información", strError)
        Assert.Empty(lstMensajes)
        ' The second save stores 03 JARDIN next to the two salons from BaseInforme; the first,
        ' nameless save added nothing.
        Assert.Equal("01 TERRAZA|02 BARRA|03 JARDIN", Consulta("SELECT AnvSal_Cve, AnvSal_Des FROM AnvSalon ORDER BY AnvSal_Cve"))
    End Sub

    ''' <summary>
    ''' Asignar plus a grupos y el formato del informe toman con Enter el nombre del plu como las
    ''' pantallas de plus: del catálogo PLUtoCSV.csv que deja la acumulación en \TrfAnv.
    ''' </summary>
    <Fact>
    Public Sub NombreDelPlu_DelCatalogoDelPuntoDeVenta()
        ' This test uses the database from CuatroDias instead of BaseInforme.
        CuatroDias("BDAnv_000997_2024")
        Dim strGrupo = "", strInforme = ""
        Opcion(Of frmAnv_ManAsignaPluGrupo)("AsignarPlusAGrupos", Sub(f)
                                                                      f.txtGpo.Text = "009"
                                                                      f.txtPlu.Text = "21201"
                                                                      ' Both names appear only after Enter in the plu
                                                                      ' field and are captured inside the callbacks,
                                                                      ' before each form closes.
                                                                      Enter(f.txtPlu)
                                                                      strGrupo = f.txtDes.Text
                                                                      f.Close()
                                                                  End Sub)
        Opcion(Of frmAnv_ManInformeVtas)("EnUnidadesToolStripMenuItem1", Sub(f)
                                                                             f.txtPos.Text = "009"
                                                                             f.txtPlu1.Text = "11101"
                                                                             Enter(f.txtPlu1)
                                                                             strInforme = f.txtDes1.Text
                                                                             f.Close()
                                                                         End Sub)
        Assert.Equal({"REFRESCO DE COLA", "TACOS AL PASTOR"}, {strGrupo, strInforme})
    End Sub

    ''' <summary>Informe de ventas › Grupos: un grupo nuevo se guarda y queda en la rejilla.</summary>
    <Fact>
    Public Sub Grupos_AltaDeUnGrupo()
        BaseInforme()
        Dim strGrupos = ""
        Opcion(Of frmAnv_ManAltaGrupos)("Grupos", Sub(f)
                                                     f.txtClave.Text = "003"
                                                     f.txtDes.Text = "POSTRES"
                                                     f.GuardarToolStripButton.PerformClick()
                                                     ' Read from the grid before Close; it must list the
                                                     ' seeded 001 and the new 003.
                                                     strGrupos = String.Join("|", CType(f.grdCdx.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r!aCve.ToString.Trim & " " & r!aDes.ToString.Trim))
                                                     f.Close()
                                                 End Sub)
        Assert.Equal("001 BEBIDAS|003 POSTRES", strGrupos)
        ' The same two groups must also be in AnvGpo, showing that the grid matches what was
        ' stored.
        Assert.Equal("001 BEBIDAS|003 POSTRES", Consulta("SELECT * FROM AnvGpo ORDER BY AnvGpo_Cve"))
    End Sub

End Class
