''' <summary>
''' Respaldos diarios del punto de venta (BKmmddaaaa.zip con ORDER1, POS-B y POS-B.XXX) en las carpetas
''' que frmAnv_ManAcuDiaAnt toma de la unidad del directorio actual (/t con /tmp), y su acumulación con
''' la opción Mantenimiento › Acumular días anteriores.
''' </summary>
Public Module Respaldos

    Public strRaiz As String
    ''' <summary>Los errores que anotó el sustituto de SQL Server mientras CuatroDias acumulaba.</summary>
    Public strErroresSql As String = ""
    Private ReadOnly lstBases As New HashSet(Of String)
    Private strCatalogo As String

    ''' <summary>Las carpetas vacías, con SNC_Export.exe en \TrfAnv, como las deja la instalación.</summary>
    Public Sub Preparar_Carpetas()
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
    End Sub

    ''' <summary>Como los deja el arranque: año de operación, parámetros de AnvPrm y BDAnv al día.</summary>
    Public Sub Globales_Acumulacion(ByVal strAno As String)
        modAno = strAno
        modIva = "16"
        modIvaInc = "0"
        modVecPrm = "01"                   'plus 1xxxx alimentos (0), 2xxxx bebidas (1)
        modVecRep = ""
        mPluProVta = ""
        modClaveLoc = ""
    End Sub

    Private Function Renglon(ByVal ParamArray objCampo() As Object) As String
        Dim chrRen() As Char = Space(126).ToCharArray()
        For intI As Integer = 0 To objCampo.Length - 1 Step 2
            CStr(objCampo(intI + 1)).CopyTo(0, chrRen, CInt(objCampo(intI)) - 1, CStr(objCampo(intI + 1)).Length)
        Next
        Return New String(chrRen)
    End Function

    Private Function Monto(ByVal decImp As Decimal) As String
        Return decImp.ToString("0.00", CultureInfo.InvariantCulture).PadLeft(8)
    End Function

    ''' <summary>Cuenta (renglón tipo 0): hora, terminal, número, personas, subtotal, iva, mesero, puntero, localidad;
    ''' el folio en base 40 (columnas 95-98) son los últimos cuatro dígitos del número.</summary>
    Public Function Cuenta(ByVal strHora As String, ByVal strTer As String, ByVal strCta As String, ByVal strPer As String,
                           ByVal decSub As Decimal, ByVal decIva As Decimal, ByVal strMro As String, ByVal strPtr As String,
                           Optional ByVal strLoc As String = "1") As String
        Return Renglon(1, strPtr.Substring(1), 5, strHora & "00", 9, "0", 16, strPtr.Substring(0, 1), 17, strTer, 21, strCta, 27, "1",
                       28, strPer, 46, Monto(decSub), 54, Monto(decIva), 70, Monto(0), 91, strMro, 95, strCta.Substring(2), 111, strLoc)
    End Function

    ''' <summary>Plu o pago (renglón tipo 1) con su nombre corto (columna 37); "V" en la columna 30 y "1" en la 79 es una cancelación (motivo 3,
    ''' quemado, en la 108), "V" sin el "1" una corrección.</summary>
    Public Function Articulo(ByVal strHora As String, ByVal strPlu As String, ByVal strCan As String, ByVal decImp As Decimal,
                             ByVal strMro As String, ByVal strPtr As String, Optional ByVal bolCancela As Boolean = False,
                             Optional ByVal strLoc As String = "1", Optional ByVal bolCorrige As Boolean = False) As String
        Return Renglon(5, strHora & "00", 9, "1", 17, "01", 27, "1", 29, strCan, 30, If(bolCancela Or bolCorrige, "V", " "), 31, strPlu,
                       37, If(strPlu = "11101", "Tacos", If(strPlu = "21201", "Cola", "Pago")), 70, Monto(decImp), 79, If(bolCancela, "1", " "), 91, strMro, 108, If(bolCancela, "3", " "), 111, strLoc, 117, strPtr)
    End Function

    ''' <summary>Renglón del promotor de venta: el plu de promotores (mPluProVta) sin importe y la clave del promotor en la columna 46.</summary>
    Public Function Promotor(ByVal strHora As String, ByVal strPlu As String, ByVal strCve As String, ByVal strMro As String, ByVal strPtr As String) As String
        Return Renglon(5, strHora & "00", 9, "1", 17, "01", 27, "1", 29, "1", 31, strPlu, 46, strCve, 70, Monto(0), 91, strMro, 111, "1", 117, strPtr)
    End Function

    Private Function RegistroPosB(ByVal strCve As String, ByVal strRcd As String, ByVal strLar As String, ByVal strCor As String) As String
        Return "19" & strCve.PadRight(5) & Space(11) & strRcd & strLar.PadRight(24) & strCor.PadRight(12) & Space(6)
    End Function

    Public Sub Escribir_Respaldo(ByVal datFec As Date, ByVal ParamArray strOrder1() As String)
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

    ''' <summary>En la forma de acumular, abierta, acumula del datIni al datFin y espera a que termine.</summary>
    Public Sub Acumular_En(ByVal f As frmAnv_ManAcuDiaAnt, ByVal datIni As Date, ByVal datFin As Date)
        f.dtpFecha1.Value = datIni
        f.dtpFecha2.Value = datFin
        f.AcumularToolStripButton.PerformClick()
        Dim datLimite As Date = Now.AddMinutes(10)
        Do While f.PBar2.Visible And Now < datLimite
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Oprime Mantenimiento › Acumular días anteriores y acumula del datIni al datFin (sin mensaje final).</summary>
    Public Sub Acumular(ByVal datIni As Date, ByVal datFin As Date)
        mMet = 2
        Opcion(Of frmAnv_ManAcuDiaAnt)("AcumularDíasAnteriores", Sub(f)
                                                                    Acumular_En(f, datIni, datFin)
                                                                    f.Close()
                                                                End Sub)
        mMet = 0
    End Sub

    Public ReadOnly datDia1 As New Date(2024, 3, 2)
    Public ReadOnly datDia4 As New Date(2024, 4, 6)

    ''' <summary>
    ''' strBD (BDAnv al día, una vez por corrida) con cuatro días acumulados desde el menú en dos corridas:
    ''' 2 al 4 de marzo y 6 de abril de 2024. Tipos de cliente: con el plu 11101 COMEDOR, si no LLEVAR. Plu de
    ''' promotores 88: la cuenta 1 del 2 de marzo es del promotor 00042 PEDRO GOMEZ.
    ''' <list type="bullet">
    ''' <item>2 de marzo: cuenta 1 (13 h, localidad 1, mesero 0101, 2 personas) 2 tacos 150 y un refresco 50,
    ''' efectivo 232; cuenta 2 (20 h, localidad 1, mesero 0202, 3 personas) un taco 75 y un refresco 25, otro
    ''' refresco de 25 cancelado justo antes del pago con tarjeta de 116; cuenta 3 (21 h, localidad 2, mesero
    ''' 0101) un taco 100 y un refresco corregido, pagada 58 en efectivo y 58 en cortesía (plu 94000).</item>
    ''' <item>3 de marzo: un taco 100 y un refresco 50 (14 h, localidad 1, mesero 0101), efectivo 174.</item>
    ''' <item>4 de marzo: dos refrescos 50 (15 h, localidad 1, mesero 0202), efectivo 58.</item>
    ''' <item>6 de abril: un taco 100 (15 h, localidad 2, mesero 0202), tarjeta 116.</item>
    ''' </list>
    ''' </summary>
    Public Function CuatroDias(ByVal strBD As String) As String
        Globales_Acumulacion("2024")
        modstrcnnBDANV = Conexion(strBD)
        If lstBases.Contains(strBD) Then
            'otra prueba pudo vaciar las carpetas: vuelve el catálogo de plus que dejó la acumulación
            Directory.CreateDirectory(strRaiz & "/TrfAnv")
            If Not File.Exists(strRaiz & "/TrfAnv/PLUtoCSV.csv") Then File.WriteAllText(strRaiz & "/TrfAnv/PLUtoCSV.csv", strCatalogo)
            Return modstrcnnBDANV
        End If
        Preparar_Carpetas()
        BDAnvAlDia(strBD)
        Ejecutar(strBD, "INSERT INTO AnvRps VALUES ('00042', 'PEDRO GOMEZ')")
        Ejecutar(strBD, "INSERT INTO AnvTve VALUES ('0001', '001', '1', 'COMEDOR', '11101')")
        Ejecutar(strBD, "INSERT INTO AnvTve VALUES ('0002', '001', '2', 'LLEVAR', '21201')")
        Escribir_Respaldo(datDia1,
            Cuenta("13", "01", "000001", "02", 200D, 32D, "0101", "A0001"),
            Articulo("13", "11101", "2", 150D, "0101", "A0001"),
            Articulo("13", "21201", "1", 50D, "0101", "A0001"),
            Promotor("13", "88001", "42", "0101", "A0001"),
            Articulo("13", "91000", "1", 232D, "0101", "A0001"),
            Cuenta("20", "02", "000002", "03", 100D, 16D, "0202", "B0002"),
            Articulo("20", "11101", "1", 75D, "0202", "B0002"),
            Articulo("20", "21201", "1", 25D, "0202", "B0002"),
            Articulo("20", "21201", "1", 25D, "0202", "B0002", True),
            Articulo("20", "92000", "1", 116D, "0202", "B0002"),
            Cuenta("21", "03", "000003", "01", 100D, 16D, "0101", "C0003", "2"),
            Articulo("21", "11101", "1", 100D, "0101", "C0003", strLoc:="2"),
            Articulo("21", "21201", "1", 25D, "0101", "C0003", strLoc:="2", bolCorrige:=True),
            Articulo("21", "91000", "1", 58D, "0101", "C0003", strLoc:="2"),
            Articulo("21", "94000", "1", 58D, "0101", "C0003", strLoc:="2"))
        Escribir_Respaldo(datDia1.AddDays(1),
            Cuenta("14", "01", "000004", "02", 150D, 24D, "0101", "A0004"),
            Articulo("14", "11101", "1", 100D, "0101", "A0004"),
            Articulo("14", "21201", "1", 50D, "0101", "A0004"),
            Articulo("14", "91000", "1", 174D, "0101", "A0004"))
        Escribir_Respaldo(datDia1.AddDays(2),
            Cuenta("15", "01", "000005", "01", 50D, 8D, "0202", "A0005"),
            Articulo("15", "21201", "2", 50D, "0202", "A0005"),
            Articulo("15", "91000", "1", 58D, "0202", "A0005"))
        Escribir_Respaldo(datDia4,
            Cuenta("15", "02", "000006", "02", 100D, 16D, "0202", "B0006", "2"),
            Articulo("15", "11101", "1", 100D, "0202", "B0006", strLoc:="2"),
            Articulo("15", "92000", "1", 116D, "0202", "B0006", strLoc:="2"))
        Dim strLog As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/SqlServer/.run/sqlserver.log")
        Dim lngLog As Long = If(File.Exists(strLog), New FileInfo(strLog).Length, 0)
        mPluProVta = "88"
        Acumular(datDia1, datDia1.AddDays(2))
        Acumular(datDia4, datDia4)
        mPluProVta = ""
        If File.Exists(strLog) Then
            Using fs As New FileStream(strLog, FileMode.Open, FileAccess.Read, FileShare.ReadWrite), sr As New StreamReader(fs)
                fs.Seek(lngLog, SeekOrigin.Begin)
                strErroresSql = String.Join(vbLf, sr.ReadToEnd.Split(ChrW(10)).Where(Function(l) l.Contains(" error ")))
            End Using
        End If
        strCatalogo = File.ReadAllText(strRaiz & "/TrfAnv/PLUtoCSV.csv")
        lstBases.Add(strBD)
        Return modstrcnnBDANV
    End Function

End Module
