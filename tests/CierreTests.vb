''' <summary>
''' Cierre anual, consultar y borrar seguridad y reportes de promotores de venta, cada forma abierta
''' con su opción del menú principal.
''' </summary>
Public Class CierreTests

    Private Shared bolPromotores As Boolean

    ''' <summary>
    ''' Reads every row of the security log, ordered by date and then activity, and joins the
    ''' trimmed first column with the fourth column, so assertions can compare plain "user activity"
    ''' strings; the columns are picked by position, not by name.
    ''' </summary>
    Private Shared Function Bitacora() As List(Of String)
        Dim lst As New List(Of String)
        Using cnn As New SqlConnection(modstrCnnBDSEG)
            cnn.Open()
            Dim dar = New SqlCommand("SELECT * FROM SegBitacora ORDER BY SegBitacora_Fecha, SegBitacora_Actividad", cnn).ExecuteReader()
            While dar.Read()
                lst.Add(dar.GetString(0).Trim & " " & dar.GetString(3))
            End While
        End Using
        Return lst
    End Function

    ''' <summary>
    ''' Sets the current-user globals and the activity before calling Registra_seguridad, so the new
    ''' log entry is attributed to strUsr; the name global is only "U" plus the code, and the order
    ''' matters because the globals must be set before the call.
    ''' </summary>
    Private Shared Sub Registra(ByVal strUsr As String, ByVal strAct As String)
        modClaveUsuarioAcceso = strUsr
        modNombreUsuarioAcceso = "U" & strUsr
        strTipo = "E"
        strActividad = strAct
        Registra_seguridad()
    End Sub

    <Fact>
    Public Sub ConsultarSeguridad_ElUsuarioElegidoYSuReporte()
        ' The security database is rebuilt from its script, so every count asserted below comes
        ' only from the rows inserted in this test.
        modstrCnnBDSEG = EsquemaTests.Crear_BD("BDSeg", "BDSeg.sql")
        Ejecutar("BDSeg", "INSERT INTO SegUsuarios VALUES ('0007', '1', 'ANA LOPEZ', 'ANA', 'x')")
        Ejecutar("BDSeg", "INSERT INTO SegUsuarios VALUES ('0008', '1', 'LUIS PEREZ', 'LUIS', 'y')")
        ' Three entries, two for 0007 and one for 0008: the form's record label should read 3 and
        ' the grid filtered to 0007 should show 2.
        Registra("0007", "Entrada")
        Registra("0008", "Entrada")
        Registra("0007", "Salida")
        Dim lstGrid As New List(Of String), strNom As String = "", strTxt As String = ""
        Dim lstRep As DataTable = Nothing
        Opcion(Of frmSeg_ConsultarSeguridad)("ConsultarSeguridad", Sub(f)
                                                    Assert.Equal("3", f.lblReg.Text)
                                                    ' The user-lookup handler is set up before MenuItem1
                                                    ' is clicked, because that click opens the lookup;
                                                    ' it picks row 0 when that row's first cell is 0007,
                                                    ' otherwise row 1, so the choice does not depend on
                                                    ' the lookup's row order.
                                                    AlAbrir(Of frmSeg_ConsultarUsuarios)(
                                                        Sub(c)
                                                            c.grdUsuarios.CurrentRowIndex = If(c.grdUsuarios.Item(0, 0).ToString = "0007", 0, 1)
                                                            c.InsertarToolStripButton.PerformClick()
                                                        End Sub)
                                                    f.MenuItem1.PerformClick()
                                                    strNom = f.lblDescripcion.Text
                                                    ' The grid order is not asserted; lstGrid is sorted
                                                    ' before it is compared.
                                                    For Each r As DataRowView In CType(f.grdVenta.DataSource, DataView)
                                                        lstGrid.Add(r("SegBitacora_NumeroUsuario").ToString.Trim & " " & r("SegBitacora_Actividad").ToString)
                                                    Next
                                                    ' Printing happens after the user is chosen, so the
                                                    ' report holds only 0007's two rows, and the print
                                                    ' itself adds a "Reporte" entry for 0007 to the log.
                                                    lstRep = Imprime(f.ImprimirToolStripButton1, strTxt)
                                                    f.Close()
                                                End Sub)
        Assert.Equal("ANA LOPEZ", strNom)
        Assert.Equal({"0007 Entrada", "0007 Salida"}, lstGrid.OrderBy(Function(x) x))
        Assert.StartsWith("cyrRepSeguridad", strTxt)
        Assert.Contains("Usuario: 0007 ANA LOPEZ", strTxt)
        Assert.Equal(2, lstRep.Rows.Count)
        Assert.Contains("0007 Reporte: Bitácora de seguridad", Bitacora())     'la impresión queda registrada
    End Sub

    <Fact>
    Public Sub BorrarSeguridad_DejaSoloLoPosteriorALaFecha()
        modstrCnnBDSEG = EsquemaTests.Crear_BD("BDSeg", "BDSeg.sql")
        Registra("0007", "Entrada vieja")
        Using cnn As New SqlConnection(modstrCnnBDSEG)
            cnn.Open()
            ' The UPDATE has no WHERE, so it must run while the log holds only the old entry;
            ' afterwards that entry is dated ten days back.
            Dim cmd As New SqlCommand("UPDATE SegBitacora SET SegBitacora_Fecha = @Fec", cnn)
            cmd.Parameters.AddWithValue("@Fec", Today.AddDays(-10))
            cmd.ExecuteNonQuery()
        End Using
        Registra("0008", "Entrada nueva")
        Dim datPropuesta As Date, strMsg As String = ""
        Opcion(Of frmSeg_BorrarSeguridad)("BorrarSeguridad", Sub(f)
                                                ' The date the form proposes on opening is captured
                                                ' before it is overwritten; it is expected to be the
                                                ' oldest log date.
                                                datPropuesta = f.dtpFecha.Value.Date
                                                ' A cutoff of today minus 5 falls between the two
                                                ' entries: the one at minus 10 is deleted and
                                                ' today's is kept, and the deletion is logged under
                                                ' 0008, the last user set by Registra.
                                                f.dtpFecha.Value = Today.AddDays(-5)
                                                f.IniciarToolStripButton.PerformClick()
                                                strMsg = f.lblMsg.Text
                                                f.Close()
                                            End Sub)
        Assert.Equal(Today.AddDays(-10), datPropuesta)       'propone la fecha más antigua
        Assert.StartsWith("Se borraron los registros hasta el", strMsg)
        ' The log is read ordered by date and then activity, so the surviving entry comes before
        ' the process entry that records the deletion.
        Assert.Equal({"0008 Entrada nueva", "0008 Proceso: Fueron borrados los registros de seguridad hasta el " & Today.AddDays(-5).ToShortDateString}, Bitacora())
    End Sub

    <Fact>
    Public Sub CierreAnual_PasaElVectorAlAnoSiguienteSoloConSuBase()
        modstrCnnBDSEG = EsquemaTests.Crear_BD("BDSeg", "BDSeg.sql")
        ' The server, password and license globals are set because the yearly database name is
        ' built as BDAnv_000914_ plus the year.
        modSvrSql = strServidor
        modPswSql = strClave
        modClaveLicencia = "000914"
        ' intAno is the year being closed, last year.
        Dim intAno = Today.Year - 1
        ' The current year's database is dropped first, so the second case really runs without it.
        Ejecutar("master", "DROP DATABASE IF EXISTS BDAnv_000914_" & Today.Year)
        Dim strMsg As String = "", bolIniciar As Boolean
        ' Cierre resets SegAnos to one row holding strVec, opens the close form, records whether
        ' Iniciar is enabled and the message shown, and clicks Iniciar only when bolClic is set.
        Dim Cierre = Sub(strVec As String, bolClic As Boolean)
                         Ejecutar("BDSeg", "DELETE FROM SegAnos")
                         Ejecutar("BDSeg", "INSERT INTO SegAnos VALUES ('0001', '" & strVec & "')")
                         Opcion(Of frmAnv_ManCieAnu)("CierreAnual", Sub(f)
                                                           bolIniciar = f.IniciarToolStripButton.Enabled
                                                           If bolClic Then f.IniciarToolStripButton.PerformClick()
                                                           strMsg = f.lblMsg.Text
                                                           f.Close()
                                                       End Sub)
                     End Sub
        ' Sixteen four-character years fill 64 characters, so a vector is 64 + 4 + 4 = 72
        ' characters long.
        Dim strOtros = String.Concat(Enumerable.Repeat("2010", 16))     'años de los otros sistemas
        ' The trailing "2011" after system 17 shows that positions beyond 68 are left untouched by
        ' the close.
        Dim strVector = strOtros & intAno & "2011"         'sistema 17: posiciones 65 a 68
        ' With the current year already in system 17's slot, the year has not ended and Iniciar
        ' stays disabled.
        Cierre(strOtros & Today.Year & "2011", False)
        Assert.False(bolIniciar)
        Assert.Equal("El año " & Today.Year & " no ha terminado", strMsg)
        ' With last year in the slot but no database for the current year, Iniciar is still
        ' disabled and the message names the missing database.
        Cierre(strVector, False)
        Assert.False(bolIniciar)
        Assert.Equal("No existe la base de datos del año " & Today.Year, strMsg)

        CrearBase("BDAnv_000914_" & Today.Year)
        ' mCieAnu is preset to 5 so the test can see the close set it to 1.
        mCieAnu = 5
        Cierre(strVector, True)
        Assert.True(bolIniciar)
        Assert.Equal(1, mCieAnu)
        Using cnn As New SqlConnection(modstrCnnBDSEG)
            cnn.Open()
            ' Only system 17's four characters change, from last year to this year; the other 64
            ' characters and the trailing 2011 stay as they were.
            Assert.Equal(strOtros & Today.Year & "2011", New SqlCommand("SELECT SegAnos_VectorAnos FROM SegAnos", cnn).ExecuteScalar().ToString.Trim)
        End Using
        Assert.EndsWith("Proceso: Cierre anual del año " & intAno, Bitacora().Last)
    End Sub

    ''' <summary>Promotores y cuentas como los graba la acumulación diaria (Alta_ProVta, Grabar_CtaProVta).</summary>
    Private Shared Sub BasePromotores()
        ' The seed rows go in only on the first call in the run. P01 has accounts on Jan 5, Jan 20
        ' and Feb 10, P02 on Jan 20 and Mar 1, and P03 has none; the sixth value feeds the aPer
        ' sums and the seventh the sale amounts, as the report tests below show.
        If Not bolPromotores Then
            BDAnvAlDia("BDAnv_000914_2024")
            For Each v In {"AnvRps VALUES ('P01','ALTA AUTOMATICA')", "AnvRps VALUES ('P02','JUAN')", "AnvRps VALUES ('P03','SIN VENTA')",
                           "AnvCta VALUES ('P01','20240105','13:05','000001','C1','3','100.50','1')",
                           "AnvCta VALUES ('P01','20240120','14:00','000002','C2','2','50','1')",
                           "AnvCta VALUES ('P02','20240120','14:10','000003','C3','1','30','2')",
                           "AnvCta VALUES ('P01','20240210','20:00','000004','C4','4','200','1')",
                           "AnvCta VALUES ('P02','20240301','21:00','000005','C5','2','70','1')"}
                Ejecutar("BDAnv_000914_2024", "INSERT INTO " & v)
            Next
            bolPromotores = True
        End If
        ' These globals are set on every call, even when seeding is skipped, because other tests
        ' may have changed them.
        modstrcnnBDANV = Conexion("BDAnv_000914_2024")
        modAno = "2024"
        modNombreEmpresa = "Restaurante Prueba"
        mMet = 0
    End Sub

    ''' <summary>Abre el reporte de promotores con su opción strItem, fija fechas (y promotor), imprime y devuelve los renglones del visor.</summary>
    Private Shared Function Promotores(ByVal strItem As String, ByRef strTxt As String, ByRef strTot As String,
                                       Optional ByVal datIni As Date = Nothing, Optional ByVal datFin As Date = Nothing,
                                       Optional ByVal bolP01 As Boolean = False) As DataTable
        ' Locals are used inside the lambda because Visual Basic does not allow ByRef parameters
        ' to be captured in a lambda; they are copied to strTxt and strTot afterwards.
        Dim lst As DataTable = Nothing, strT As String = "", strV As String = ""
        BasePromotores()
        Opcion(Of frmAnv_RepProVta)(strItem, Sub(f)
                                               ' A Date left as Nothing keeps the form's own
                                               ' default range; the annual test relies on this by
                                               ' passing no dates.
                                               If datIni <> Nothing Then f.dtpFechaIni.Value = datIni
                                               If datFin <> Nothing Then f.dtpFechaFin.Value = datFin
                                               If bolP01 Then
                                                   ' Row 0 of the promoter lookup is chosen before
                                                   ' MenuItem1 opens it; the detail test expects that
                                                   ' row to be P01.
                                                   AlAbrir(Of frmAnv_ConsultarRps)(Sub(c)
                                                                                       c.grdPlu.CurrentRowIndex = 0
                                                                                       c.InsertarToolStripButton.PerformClick()
                                                                                   End Sub)
                                                   f.MenuItem1.PerformClick()
                                               End If
                                               ' strV joins four labels: record count, accounts,
                                               ' the aPer total and the sales total.
                                               strV = f.lblReg.Text & " " & f.lblCta.Text & " " & f.lblPer.Text & " " & f.lblVta.Text
                                               lst = Imprime(f.ImprimirToolStripButton1, strT)
                                               f.Close()
                                           End Sub)
        strTxt = strT
        strTot = strV
        Return lst
    End Function

    <Fact>
    Public Sub PromotoresDetalle_LasCuentasDelPromotorEnElRango()
        Dim strTxt As String = "", strTot As String = ""
        ' January 2024 for P01 gives folios 000001 and 000002: 2 records, 2 accounts, 3 + 2 = 5,
        ' and 100.50 + 50 = 150.50.
        Dim lst = Promotores("ReporteDetalle", strTxt, strTot, #1/1/2024#, #1/31/2024#, True)
        Assert.StartsWith("cyrPromVtaDet", strTxt)
        Assert.Contains("RangoFechas: Ventas Del " & #1/1/2024#.ToShortDateString & " al " & #1/31/2024#.ToShortDateString, strTxt)
        Assert.Equal({"000001", "000002"}, lst.Rows.Cast(Of DataRow)().Select(Function(r) r("aFol").ToString.Trim))
        Assert.Equal("2 2 5 150.50", strTot)
    End Sub

    <Fact>
    Public Sub PromotoresResumen_SumaLasCuentasDeCadaPromotor()
        Dim strTxt As String = "", strTot As String = ""
        ' Jan 1 to Feb 29 leaves out P02's March account: P01 has 3 accounts, 9 and 350.50, P02
        ' has 1 account, 1 and 30.00, giving totals of 2 4 10 380.50; P03 is absent because it has
        ' no sales in the range.
        Dim lst = Promotores("ReporteResúmen", strTxt, strTot, #1/1/2024#, #2/29/2024#)
        Assert.StartsWith("cyrPromRes", strTxt)
        Assert.Equal({"P01 3 9 350.50", "P02 1 1 30.00"},
                     lst.Rows.Cast(Of DataRow)().Select(Function(r) r("aCve").ToString.Trim & " " & r("aCtas").ToString & " " &
                                            r("aPer").ToString & " " & CDec(r("aVta")).ToString("0.00")))
        Assert.Equal("2 4 10 380.50", strTot)
    End Sub

    <Fact>
    Public Sub PromotoresAnual_LaVentaDeCadaMesPorPromotor()
        Dim strTxt As String = "", strTot As String = ""
        ' Without dates, each promoter gets month columns: P01 150.50 in January and 200 in
        ' February, P02 30 in January and 70 in March; P03 stays with zeros, and the grand total
        ' is 350.50 + 100 = 450.50.
        Dim lst = Promotores("ReporteAnual", strTxt, strTot)
        Assert.StartsWith("cyrPromotVta", strTxt)
        Dim Mes = Function(r As DataRow) String.Join(" ", {"aCve", "aEne", "aFeb", "aMar", "aTot"}.Select(Function(c) r(c).ToString.Trim))
        Assert.Equal({"P01 150.50 200.00 0.00 350.50", "P02 30.00 0.00 70.00 100.00", "P03 0.00 0.00 0.00 0.00"}, lst.Rows.Cast(Of DataRow)().Select(Mes))
        Assert.Equal("450.50", strTot.Split(" "c).Last)
    End Sub

    ''' <summary>
    ''' Reporte Detalle sobre los días acumulados con el plu de promotores: la cuenta 1 del 2 de marzo
    ''' (200 + 32 de iva) es del promotor 00042, ya dado de alta; otro promotor sin venta no arrastra
    ''' el total.
    ''' </summary>
    <Fact>
    Public Sub PromotoresDetalle_LaCuentaAcumuladaEsDeSuPromotor()
        CuatroDias("BDAnv_000997_2024")
        Dim strCuentas = "", strVta = "", strSinVenta = ""
        Opcion(Of frmAnv_RepProVta)("ReporteDetalle", Sub(f)
                                                          f.dtpFechaIni.Value = datDia1
                                                          f.dtpFechaFin.Value = datDia4
                                                          ' Setting the key alone is expected to refresh the
                                                          ' grid and the sales label; typing 00099, a promoter
                                                          ' without sales, must leave the label empty instead
                                                          ' of keeping the previous total.
                                                          f.txtClave.Text = "00042"
                                                          strCuentas = String.Join("|", CType(f.grdVenta.DataSource, DataView).Cast(Of DataRowView).Select(
                                                              Function(r) r!aCve.ToString.Trim & " " & r!aNom.ToString.Trim & " " & r!aCta.ToString.Trim))
                                                          strVta = f.lblVta.Text
                                                          f.txtClave.Text = "00099"
                                                          strSinVenta = f.lblVta.Text
                                                          f.Close()
                                                      End Sub)
        Assert.Equal("00042 PEDRO GOMEZ 000001", strCuentas)
        Assert.Equal("232.00", strVta)
        Assert.Equal("", strSinVenta)
    End Sub

    ''' <summary>Promotores de venta › Alta: un promotor nuevo se guarda con su nombre.</summary>
    <Fact>
    Public Sub AltaDePromotores_GuardaElPromotor()
        CuatroDias("BDAnv_000997_2024")
        Opcion(Of frmAnv_AltaRps)("ALtaDePromotores", Sub(f)
                                                          f.txtClave.Text = "7"   'se teclea 7, 7 y Enter
                                                          ' OnKeyDown is protected, so it is invoked through
                                                          ' reflection to simulate the keystroke; the
                                                          ' assertion below expects the key typed as 77 to be
                                                          ' stored padded to 00077.
                                                          GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtClave, {New KeyEventArgs(Keys.D7)})
                                                          f.txtClave.Text &= "7"
                                                          Enter(f.txtClave)
                                                          f.cstrLoc1.Text = "MARIA LOPEZ"
                                                          f.GuardarToolStripButton.PerformClick()
                                                          f.Close()
                                                      End Sub)
        Assert.Equal("00077 MARIA LOPEZ", Consulta("SELECT * FROM AnvRps WHERE AnvRps_Cve = '00077'"))
    End Sub

End Class
