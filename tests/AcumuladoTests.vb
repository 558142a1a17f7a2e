''' <summary>
''' Acumular días anteriores (frmAnv_ManAcuDiaAnt) desde los respaldos BKmmddaaaa.zip del punto de
''' venta, en las carpetas que la forma toma de la unidad del directorio actual (/t con /tmp).
''' </summary>
Public Class AcumuladoTests

    Private Shared ReadOnly datDia1 As New Date(Today.Year - 1, 3, 7)
    Private strRaiz As String

    Public Sub New()
        ChDir(Path.GetTempPath())
        strRaiz = Mid(CurDir(), 1, 2)
        For Each strDir In {"TrfAnv", "Pos", "BDrive", "SierraDocs"}
            If Directory.Exists(strRaiz & "/" & strDir) Then Directory.Delete(strRaiz & "/" & strDir, True)
        Next
        Directory.CreateDirectory(strRaiz & "/Pos")
        Directory.CreateDirectory(strRaiz & "/BDrive/ZBack")
        Directory.CreateDirectory(strRaiz & "/SierraDocs/Bitacoras")
        Directory.CreateDirectory(strRaiz & "/TrfAnv")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SNC_Export.exe"), strRaiz & "/TrfAnv/SNC_Export.exe")
        ' Como los deja el arranque: año de operación, parámetros de AnvPrm y BDAnv al día
        modAno = (Today.Year - 1).ToString
        modIva = "16"
        modIvaInc = "0"
        modVecPrm = "AB"
        modVecRep = ""
        mPluProVta = ""
        modClaveLoc = ""
        BDAnvAlDia("BDAnv_000999_" & modAno)
    End Sub

    ' ---- Respaldo del día: ORDER1 (renglones de ancho fijo), POS-B (registros de 64) y POS-B.XXX ----

    Private Shared Function Renglon(ByVal ParamArray objCampo() As Object) As String
        Dim chrRen() As Char = Space(126).ToCharArray()
        For intI As Integer = 0 To objCampo.Length - 1 Step 2
            CStr(objCampo(intI + 1)).CopyTo(0, chrRen, CInt(objCampo(intI)) - 1, CStr(objCampo(intI + 1)).Length)
        Next
        Return New String(chrRen)
    End Function

    Private Shared Function Monto(ByVal decImp As Decimal) As String
        Return decImp.ToString("0.00", CultureInfo.InvariantCulture).PadLeft(8)
    End Function

    ''' <summary>Cuenta (renglón tipo 0): hora, terminal, número, personas, subtotal, iva, mesero, puntero.</summary>
    Private Shared Function Cuenta(ByVal strHora As String, ByVal strTer As String, ByVal strCta As String, ByVal strPer As String,
                                   ByVal decSub As Decimal, ByVal decIva As Decimal, ByVal strMro As String, ByVal strPtr As String) As String
        Return Renglon(1, strPtr.Substring(1), 5, strHora & "00", 9, "0", 16, strPtr.Substring(0, 1), 17, strTer, 21, strCta, 27, "1",
                       28, strPer, 46, Monto(decSub), 54, Monto(decIva), 70, Monto(0), 91, strMro, 111, "1")
    End Function

    ''' <summary>Plu o pago (renglón tipo 1); "V" en la columna 30 y "1" en la 79 es una cancelación.</summary>
    Private Shared Function Articulo(ByVal strHora As String, ByVal strPlu As String, ByVal strCan As String, ByVal decImp As Decimal,
                                     ByVal strMro As String, ByVal strPtr As String, Optional ByVal bolCancela As Boolean = False) As String
        Return Renglon(5, strHora & "00", 9, "1", 17, "01", 27, "1", 29, strCan, 30, If(bolCancela, "V", " "), 31, strPlu,
                       70, Monto(decImp), 79, If(bolCancela, "1", " "), 91, strMro, 111, "1", 117, strPtr)
    End Function

    Private Shared Function RegistroPosB(ByVal strCve As String, ByVal strRcd As String, ByVal strLar As String, ByVal strCor As String) As String
        Return "19" & strCve.PadRight(5) & Space(11) & strRcd & strLar.PadRight(24) & strCor.PadRight(12) & Space(6)
    End Function

    Private Sub Escribir_Respaldo(ByVal datFec As Date, ByVal ParamArray strOrder1() As String)
        Dim strPosB As String = RegistroPosB("1", "0001", "COMIDA", "Comida") & RegistroPosB("11", "0001", "PLATOS", "Platos") &
            RegistroPosB("111", "0001", "TACOS", "Tacos") & RegistroPosB("2", "0001", "BEBIDA", "Bebida") &
            RegistroPosB("21", "0001", "REFRESCOS", "Refrescos") & RegistroPosB("212", "0001", "SODAS", "Sodas") &
            RegistroPosB("11101", "0001", "TACOS AL PASTOR", "Tacos") & RegistroPosB("21201", "0001", "REFRESCO DE COLA", "Cola") &
            RegistroPosB("0101", "0002", "JUAN PEREZ", "Juan") & RegistroPosB("0202", "0002", "ANA LOPEZ", "Ana")
        Dim strZip As String = strRaiz & "/BDrive/ZBack/BK" & datFec.ToString("MMdd") & datFec.Year & ".zip"
        Dim strArch() As String = {"ORDER1", "ENCABEZADO" & vbCrLf & String.Join(vbCrLf, strOrder1) & vbCrLf, "POS-B", strPosB, "POS-B.XXX", "X"}
        Using zip As ZipArchive = ZipFile.Open(strZip, ZipArchiveMode.Create)
            For intI As Integer = 0 To 4 Step 2
                Using sw As New StreamWriter(zip.CreateEntry(strArch(intI)).Open())
                    sw.Write(strArch(intI + 1))
                End Using
            Next
        End Using
    End Sub

    ''' <summary>Día 1: dos cuentas, dos meseros, dos horas, una cancelación, efectivo y tarjeta.</summary>
    Private Sub Respaldo_Dia1()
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

    Private Sub Respaldo_UnaCuenta(ByVal datFec As Date)
        Escribir_Respaldo(datFec,
            Cuenta("14", "01", "000001", "01", 100D, 16D, "0101", "A0001"),
            Articulo("14", "11101", "1", 100D, "0101", "A0001"),
            Articulo("14", "91000", "1", 116D, "0101", "A0001"))
    End Sub

    Private Shared Function Tabla(ByVal strSql As String) As DataTable
        Dim dt As New DataTable
        Using cnn As New SqlConnection(modstrcnnBDANV)
            Dim dap As New SqlDataAdapter(strSql, cnn)
            dap.Fill(dt)
        End Using
        Return dt
    End Function

    Private Function Bitacora() As String
        Return File.ReadAllText(strRaiz & "/SierraDocs/Bitacoras/Bitacora_Anv.log")
    End Function

    <Fact>
    Public Sub Acumular_DosDias_LlenaLasTablasConLasCuentas()
        Respaldo_Dia1()
        Respaldo_UnaCuenta(datDia1.AddDays(1))
        mMet = 2 'ni mensaje ni bitácora
        Using frm As New frmAnv_ManAcuDiaAnt
            frm.Show()
            frm.dtpFecha1.Value = datDia1
            frm.dtpFecha2.Value = datDia1.AddDays(1)
            frm.AcumularToolStripButton.PerformClick()
            Dim datLimite As Date = Now.AddMinutes(10)
            Do While frm.PBar2.Visible And Now < datLimite
                Application.DoEvents()
                Thread.Sleep(100)
            Loop
            Assert.False(frm.PBar2.Visible, "la acumulación no terminó")
            Assert.Equal("2", frm.lblDias.Text)
        End Using

        Dim tot = Tabla("SELECT * FROM AnvVtaTot ORDER BY AnvVtaTot_Fecha")
        Assert.Equal(2, tot.Rows.Count)
        With tot.Rows(0)
            Assert.Equal(datDia1, CDate(!AnvVtaTot_Fecha))
            Assert.Equal({300D, 48D, 5D, 2D, 5D, 25D, 1D, 232D, 116D, 2D},
                         {!AnvVtaTot_Importe, !AnvVtaTot_Iva, !AnvVtaTot_Unidades, !AnvVtaTot_Cuentas, !AnvVtaTot_Personas,
                          !AnvVtaTot_CancImporte, !AnvVtaTot_CancRegistros, !AnvVtaTot_Efectivo, !AnvVtaTot_Tarjetas, !AnvVtaTot_PlusDif}.Select(Function(o) CDec(o)))
        End With
        Assert.Equal(100D, CDec(tot.Rows(1)!AnvVtaTot_Importe))

        Dim loc = Tabla("SELECT * FROM AnvVtaLoc WHERE AnvVtaLoc_LocFecha = '1" & datDia1.ToString("yyyyMMdd") & "'")
        Assert.Equal({300D, 48D, 232D, 116D}, {loc.Rows(0)!AnvVtaLoc_Importe, loc.Rows(0)!AnvVtaLoc_Iva, loc.Rows(0)!AnvVtaLoc_Efectivo, loc.Rows(0)!AnvVtaLoc_Tarjetas}.Select(Function(o) CDec(o)))

        Dim plu = Tabla("SELECT * FROM AnvVtaPlu WHERE AnvVtaPlu_Fecha = '" & datDia1.ToString("yyyyMMdd") & "' ORDER BY AnvVtaPlu_Plu")
        Assert.Equal({"11101", "21201"}, plu.Rows.Cast(Of DataRow).Select(Function(r) r!AnvVtaPlu_Plu.ToString.Trim))
        Assert.Equal("TACOS AL PASTOR", plu.Rows(0)!AnvVtaPlu_NombLar.ToString.Trim)
        Assert.Equal({225D, 36D, 3D, 0D}, {plu.Rows(0)!AnvVtaPlu_VtaImporte, plu.Rows(0)!AnvVtaPlu_Iva, plu.Rows(0)!AnvVtaPlu_VtaUnidades, plu.Rows(0)!AnvVtaPlu_CancImporte}.Select(Function(o) CDec(o)))
        Assert.Equal({75D, 2D, 25D, 1D}, {plu.Rows(1)!AnvVtaPlu_VtaImporte, plu.Rows(1)!AnvVtaPlu_VtaUnidades, plu.Rows(1)!AnvVtaPlu_CancImporte, plu.Rows(1)!AnvVtaPlu_CancRegs}.Select(Function(o) CDec(o)))

        Dim mro = Tabla("SELECT * FROM AnvVtaMro WHERE AnvVtaMro_Fecha = '" & datDia1.ToString("yyyyMMdd") & "' ORDER BY AnvVtaMro_Num")
        Assert.Equal({"0101", "0202"}, mro.Rows.Cast(Of DataRow).Select(Function(r) r!AnvVtaMro_Num.ToString.Trim))
        Assert.Equal("JUAN PEREZ", mro.Rows(0)!AnvVtaMro_NomLar.ToString.Trim)
        Assert.Equal({200D, 1D, 2D, 0D}, {mro.Rows(0)!AnvVtaMro_Importe, mro.Rows(0)!AnvVtaMro_Cuentas, mro.Rows(0)!AnvVtaMro_Personas, mro.Rows(0)!AnvVtaMro_TarImp}.Select(Function(o) CDec(o)))
        Assert.Equal({100D, 3D, 25D, 116D}, {mro.Rows(1)!AnvVtaMro_Importe, mro.Rows(1)!AnvVtaMro_Personas, mro.Rows(1)!AnvVtaMro_CancImporte, mro.Rows(1)!AnvVtaMro_TarImp}.Select(Function(o) CDec(o)))

        Dim hor = Tabla("SELECT * FROM AnvVtaHor WHERE AnvVtaHor_Fecha = '" & datDia1.ToString("yyyyMMdd") & "' ORDER BY AnvVtaHor_Hora")
        Assert.Equal({"13", "20"}, hor.Rows.Cast(Of DataRow).Select(Function(r) r!AnvVtaHor_Hora.ToString.Trim))
        Assert.Equal({200D, 32D, 3D, 1D}, {hor.Rows(0)!AnvVtaHor_Importe, hor.Rows(0)!AnvVtaHor_Iva, hor.Rows(0)!AnvVtaHor_Unidades, hor.Rows(0)!AnvVtaHor_Cuentas}.Select(Function(o) CDec(o)))
        Assert.Equal({100D, 2D, 3D}, {hor.Rows(1)!AnvVtaHor_Importe, hor.Rows(1)!AnvVtaHor_Unidades, hor.Rows(1)!AnvVtaHor_Personas}.Select(Function(o) CDec(o)))

        ' Anual: el mes del día en el renglón de cada reporte (01 venta, 03 venta con iva, 11 cuentas)
        Dim anu = Tabla("SELECT * FROM AnvVtaAnu WHERE AnvVtaAnu_Dia = '07' AND AnvVtaAnu_Mes = '03' ORDER BY AnvVtaAnu_Rep")
        Assert.Equal(22, anu.Rows.Count)
        Assert.Equal({300D, 348D, 2D}, {anu.Rows(0)!AnvVtaAnu_03, anu.Rows(2)!AnvVtaAnu_03, anu.Rows(10)!AnvVtaAnu_03}.Select(Function(o) CDec(o)))
    End Sub

    <Fact>
    Public Sub Desatendido_AcumulaSoloAyerYSeCierra()
        modDatVenta = Today.AddDays(-1)
        Respaldo_UnaCuenta(modDatVenta.AddDays(-1))
        Respaldo_UnaCuenta(modDatVenta)
        mMet = 1
        Using frm As New frmAnv_ManAcuDiaAnt
            frm.ShowDialog() 'acumula sin clic y se cierra
        End Using
        mMet = 0
        Dim tot = Tabla("SELECT * FROM AnvVtaTot")
        Assert.Equal(1, tot.Rows.Count)
        Assert.Equal(modDatVenta, CDate(tot.Rows(0)!AnvVtaTot_Fecha))
        Assert.Contains("Fue acumulado el día " & modDatVenta.ToShortDateString, Bitacora())
    End Sub

    <Fact>
    Public Sub DiaSinRespaldo_SeAvisaYNoSeAcumula()
        modDatVenta = Today.AddDays(-1)
        Respaldo_UnaCuenta(modDatVenta.AddDays(-1))
        mMet = 1
        Using frm As New frmAnv_ManAcuDiaAnt
            frm.ShowDialog()
        End Using
        mMet = 0
        Assert.Equal(0, Tabla("SELECT * FROM AnvVtaTot").Rows.Count)
        Assert.Contains("No existe la venta del " & Mid(modDatVenta.Date.ToString, 1, 10), Bitacora())
    End Sub

End Class
