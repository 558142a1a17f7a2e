''' <summary>Arranque del programa de análisis (002) y las opciones de su menú.</summary>
Public Class MenuTests

    ''' <summary>Una forma del programa con los valores globales que lee; o un mensaje con su título y texto.</summary>
    Private Shared Function Describir(ByVal frm As Form) As String
        If frm.GetType().Assembly IsNot GetType(frmAnv_MenuPrincipal).Assembly Then
            Dim texto = frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Return "mensaje " & frm.Text & ": " & If(texto Is Nothing, "", texto.GetValue(frm))
        End If
        Dim lbl = frm.Controls.Find("lblTitRep", True)
        Return frm.GetType().Name & " modRep=" & modRep & " mTipRep=" & mTipRep & " modRepP=" & modRepP &
               If(lbl.Length = 0, "", " lblTitRep=" & lbl(0).Text)
    End Function

    ''' <summary>
    ''' Cada 50 ms anota en abiertas las ventanas nuevas sobre el menú y cierra la de más arriba.
    ''' </summary>
    Private Shared Function Cerrar_Ventanas(ByVal frmMenu As Form, ByVal abiertas As List(Of String)) As System.Windows.Forms.Timer
        Dim vistas As New HashSet(Of Form)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick,
            Sub()
                Dim formas = Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot frmMenu AndAlso Not f.IsDisposed).ToList()
                abiertas.AddRange(formas.Where(Function(f) vistas.Add(f)).Select(AddressOf Describir))
                If formas.Count > 0 Then formas.Last.Close()
            End Sub
        tmr.Start()
        Return tmr
    End Function

    Private Shared Sub Ejecutar(ByVal frm As frmAnv_MenuPrincipal, ByVal strSub As String)
        GetType(frmAnv_MenuPrincipal).GetMethod(strSub, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, Nothing)
    End Sub

    ''' <summary>Las bases y los globales como los deja el arranque detrás de sus validaciones.</summary>
    Private Shared Sub Globales_DelArranque()
        mMet = 0
        modClaveLicencia = "000999"
        modAno = "2016"
        modSvrSql = strServidor
        modPswSql = strClave
        modstrCnnBDSEG = EsquemaTests.Crear_BD("BDSeg", "BDSeg.sql")
        modstrCnnBDCNR = EsquemaTests.Crear_BD("BDCnr", "BDCnr.sql")
        modstrcnnBDOpe = EsquemaTests.Crear_BD("BDOpe_000999_2016", "BDOpe.sql")
        modstrcnnBDANV = EsquemaTests.Crear_BD("BDAnv_000999_2016", "BDAnv.sql")
    End Sub

    ''' <summary>
    ''' En este equipo no hay utilerías, ss.dat ni llaves: el arranque avisa y se cierra antes de
    ''' definir las conexiones, y no registra entrada ni salida.
    ''' </summary>
    <Fact>
    Public Sub SinLicencia_SeCierraEnLaPrimeraValidacion()
        mMet = 0
        modAccesoAutorizado = False
        modstrCnnBDSEG = ""
        Dim abiertas As New List(Of String)
        Dim intCopias = Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length
        Dim frm As New frmAnv_MenuPrincipal
        Using tmr = Cerrar_Ventanas(frm, abiertas)
            frm.Show()
            Application.DoEvents()
        End Using
        Assert.True(frm.IsDisposed)
        'la primera validación: otra copia en ejecución o, si no la hay, las utilerías
        Assert.StartsWith("mensaje " & If(intCopias > 1, "Análisis de Ventas", "Acceso no autorizado...") & ":", Assert.Single(abiertas))
        Assert.Equal("", modstrCnnBDSEG)
        Assert.False(modAccesoAutorizado)
    End Sub

    ''' <summary>
    ''' Con la conexión que el arranque arma para el año, Verifica_Version aplica los 31 cambios a
    ''' una BDAnv recién creada con el esquema base, sin errores, y Validar_Version la acepta.
    ''' </summary>
    <Fact>
    Public Sub Version_LlevaLaBaseALos31Cambios()
        Globales_DelArranque()
        Dim abiertas As New List(Of String)
        Dim frm As New frmAnv_MenuPrincipal
        Using tmr = Cerrar_Ventanas(frm, abiertas)
            Ejecutar(frm, "Verifica_Version")
        End Using
        Assert.Empty(abiertas)
        Assert.False(CBool(GetType(frmAnv_MenuPrincipal).GetField("bolError", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)))
        Using cnn As New SqlClient.SqlConnection(modstrcnnBDANV)
            cnn.Open()
            Dim strVector = New SqlClient.SqlCommand("SELECT * FROM AnvVersion", cnn).ExecuteScalar().ToString.Trim
            Assert.Equal(StrDup(31, "1") & StrDup(69, "0"), strVector)
            'lo que dejan los pasos: el salón en vwVtaSalon, el cambio en vwVtaPluPag, un día de localidad en
            'cero en vwForPagLoc y, en sp_AcuTot, el total de un concepto con un mes en NULL
            For Each strSql In {"INSERT INTO AnvSalon VALUES ('01', 'TERRAZA', '', '')",
                                "INSERT INTO AnvVtaSalon VALUES ('0120240302', '20240302', '01', 500, 80, 3, 6)",
                                "INSERT INTO AnvVtaPluPag VALUES ('1110120240302', '20240302', '11101', 'TACOS', 2, 150, 10, 5, 62)",
                                "INSERT INTO AnvVtaLoc (AnvVtaLoc_LocFecha, AnvVtaLoc_Fecha, AnvVtaLoc_Loc, AnvVtaLoc_Importe, AnvVtaLoc_Iva, AnvVtaLoc_Efectivo, AnvVtaLoc_Tarjetas, AnvVtaLoc_Propina, AnvVtaLoc_AjustesImporte, AnvVtaLoc_Otros) VALUES ('120240302', '20240302', '1', 0, 0, 0, 0, 0, 0, 0)",
                                "UPDATE AnvTit SET AnvTit_01 = 0, AnvTit_02 = NULL, AnvTit_03 = 5, AnvTit_04 = 0, AnvTit_05 = 0, AnvTit_06 = 0, AnvTit_07 = 0, AnvTit_08 = 0, AnvTit_09 = 0, AnvTit_10 = 0, AnvTit_11 = 0, AnvTit_12 = 0, AnvTit_SinDec = 0, AnvTit_Sel = CASE WHEN AnvTit_Rep = '01' THEN '1' ELSE '0' END"}
                Call New SqlClient.SqlCommand(strSql, cnn).ExecuteNonQuery()
            Next
        End Using
        Assert.Equal("01 500", Consulta("SELECT aSal, aVta FROM vwVtaSalon"))
        Assert.Equal("150 5", Consulta("SELECT aImp, aCam FROM vwVtaPluPag"))
        Assert.Equal("0", Consulta("SELECT afplTap FROM vwForPagLoc"))
        Assert.EndsWith(" 5.00", Consulta("sp_AcuTot"))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Una base con el vector de cambios guardado en 13 posiciones, de antes del paso 14: los pasos
    ''' 14 a 25 se aplican y dejan su marca.
    ''' </summary>
    <Fact>
    Public Sub Version_ConVectorCortoMarcaLosPasosSiguientes()
        Globales_DelArranque()
        BasePrueba.Ejecutar("BDAnv_000999_2016", "UPDATE AnvVersion SET AnvVersion_Vector = '" & StrDup(13, "1") & "'")
        Dim frm As New frmAnv_MenuPrincipal
        Using tmr = Cerrar_Ventanas(frm, New List(Of String))
            Ejecutar(frm, "Verifica_Version")
        End Using
        Assert.Equal(StrDup(12, "1"), Mid(Consulta("SELECT * FROM AnvVersion"), 14, 12))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Cada opción del menú abre su forma con lo que ésta lee (modRep; modRepP y el título en las
    ''' anuales; mTipRep en las de hora). Las opciones sin forma todavía no abren nada.
    ''' </summary>
    <Fact>
    Public Sub Opciones_AbrenSuForma()
        Dim esperado As String = "
PorDiaTotAnalítico frmAnv_Detalle modRep=1
PorDiaTotFomasDePago frmAnv_Pagos modRep=3
PorDiaTotCortesiasYCancelaciones frmAnv_CortYcanc modRep=4
PorDiaTotPorTipo frmAnv_Tipo modRep=5
PorDiaLocAnalítico frmAnv_DetalleLoc modRep=6
PorDiaLocFormasDePago frmAnv_PagosLoc modRep=8
PorDiaLocCortesiasYCancelaciones frmAnv_CortYcanLoc modRep=9
PorDiaLocPorTipoDePlu frmAnv_TipoLoc modRep=10
PorDiaPluPorSupercategoria frmAnv_PlusSup modRep=11
PorDiaPluPorCategoria frmAnv_PlusCat modRep=12
PorDiaPluPorSubcategoria frmAnv_PlusSub modRep=13
PorDiaPluPoePlu frmAnv_Plus modRep=14
PorDiaPluPluEmpleado frmAnv_FecPluMro modRep=16
PorDiaEmpAnalítico frmAnv_Mesero modRep=18
PorDiaEmpCancelacionesYPropinas frmAnv_MeseroCancPro modRep=19
PorDiaEmpPorSupercategoria frmAnv_MroSup modRep=20
PorDiaEmpPorCategoria frmAnv_MroCat modRep=21
PorDiaEmpPorSubcategoria frmAnv_MroSub modRep=22
PorDiaEmpPorPlu frmAnv_MroPlu modRep=23
PorDiaEmpEmpleadoPlu frmAnv_FecMroPlu modRep=24
PorDiaHorAnalitico frmAnv_VentasHora modRep=26 mTipRep=0
PorDiaHorAnaliticolLocalización frmAnv_VentasHoraLoc modRep=26 mTipRep=1
ResumenPorSupercategoria frmAnv_FecSup modRep=31
ResumenPorSubcategoria frmAnv_FecSub modRep=37
ResumenPorPlu frmAnv_FecPlu modRep=40
ResumenPorHoraLocalización frmAnv_FecHorLoc modRep=57 mTipRep=1
AnualVentasNetas frmAnv_Anual2 modRepP=01 lblTitRep=Ventas Netas
AnualVentasIva frmAnv_Anual2 modRepP=02 lblTitRep=Iva
AnualVentasNetasconIva frmAnv_Anual2 modRepP=03 lblTitRep=Ventas Netas con Iva
AnualVentasPropinasPorImporte frmAnv_Anual2 modRepP=14 lblTitRep=Propinas por Importe
AnualVentasPropinasPorPorcentaje frmAnv_Anual3 modRepP=19 lblTitRep=Propinas por Porcentaje
AnualPromedioPorCuenta frmAnv_Anual3 modRepP=15 lblTitRep=Promedio por Cuenta
AnualPromedioPorNota frmAnv_Anual3 modRepP=16 lblTitRep=Promedio por Nota
AnualPromedioPorCliente frmAnv_Anual3 modRepP=17 lblTitRep=Promedio por Cliente
AnualVentasCuentas frmAnv_Anual2 modRepP=11 lblTitRep=Cuentas
AnualVentasNotas frmAnv_Anual2 modRepP=12 lblTitRep=Notas
AnualVentasClientes frmAnv_Anual2 modRepP=13 lblTitRep=Clientes
AnualCancPorImporte frmAnv_Anual2 modRepP=06 lblTitRep=Cancelaciones por Importe
AnualCancPoePlu frmAnv_Anual2 modRepP=07 lblTitRep=Cancelaciones por Plu
AnualCancPorNúmero frmAnv_Anual2 modRepP=08 lblTitRep=Cancelaciones por Número
AnualCancPorPromedio frmAnv_Anual3 modRepP=20 lblTitRep=Cancelaciones por Promedio
AnualCancPorPorcentaje frmAnv_Anual3 modRepP=21 lblTitRep=Cancelaciones por Porcentaje
AnualCortPorImporte frmAnv_Anual2 modRepP=09 lblTitRep=Cortesias y Descuentos por Importe
ANualCortPorNúmero frmAnv_Anual2 modRepP=10 lblTitRep=Cortesias y Descuentos por Número
AnualCortPorPorcentaje frmAnv_Anual3 modRepP=18 lblTitRep=Cortesias y Descuentos por Porcentaje
AnualPlusPlusVendidos frmAnv_Anual2 modRepP=04 lblTitRep=Plus Vendidos
AnualPlusPlusDiferentes frmAnv_Anual3 modRepP=05 lblTitRep=Plus Diferentes
AnualPlusPlusRotaciónMenú frmAnv_Anual3 modRepP=22 lblTitRep=Plus Rotación Menú
ConcVentasAnalAnalítico frmAnv_AnualConc2 modRep=70
ConcVebtasAnalPorHora frmAnv_AnualConcHor modRep=73
ConcVentasAnalPorPlu frmAnv_AnualConcPlu modRep=76
ConcRepDiario frmAnv_ConsultarVtasPer modRep=95
ConcRepAnual frmAnv_ConsultarVtasPer3 modRep=95
ConcRepComparativoAnua frmAnv_ConsultarRepPerCompAnual modRep=89
Parámetros frmAnv_ManParametros
ReporteAnualanalíticoConcentrado frmAnv_PerTit
ReporteAnualPorhoraPersonalizado frmAnv_PerHor
AltaDeSalones frmAnv_ManAltaSalones
Grupos frmAnv_ManAltaGrupos
CrearreportePersonalizado frmAnv_ManCrearRepPer
BorrarDíasAnteriores frmAnv_ManBorDiaAnt
PorDiaHorPorSupercategoria frmAnv_HorPlu modRep=27
PorDiaHorPorCategoria frmAnv_HorPlu modRep=28
PorDiaHorPorSubcategoria frmAnv_HorPlu modRep=29
PorDiaHorPorPlu frmAnv_HorPlu modRep=30
ResumenPorCategoria frmAnv_FecCat modRep=34
ResumenPorEmpleado frmAnv_FecMro modRep=54
ResumenPorHora frmAnv_FecHor modRep=57 mTipRep=0
ResumenPorLocali frmAnv_FecLoc modRep=60
ResumenPorTipo frmAnv_FecTip modRep=63
ConcInfEnUnidades frmAnv_InformeVtas modRep=95 mTipRep=0
ConcInfEnImporte frmAnv_InformeVtas modRep=95 mTipRep=1
EnUnidadesToolStripMenuItem1 frmAnv_ManInformeVtas mTipRep=0
EnImporteToolStripMenuItem1 frmAnv_ManInformeVtas mTipRep=1
AsignarPlusAGrupos frmAnv_ManAsignaPluGrupo
AcumularDíasAnteriores frmAnv_ManAcuDiaAnt
CierreAnual frmAnv_ManCieAnu
ConsultarSeguridad frmSeg_ConsultarSeguridad modRep=90
BorrarSeguridad frmSeg_BorrarSeguridad
ReporteDetalle frmAnv_RepProVta modRep=92
ReporteResúmen frmAnv_RepProVta modRep=93
ReporteAnual frmAnv_RepProVta modRep=88
ALtaDePromotores frmAnv_AltaRps
Alta frmAnv_AltaMotCan
Reporte frmAnv_ConsultaMotCan
AltaDeServidorSmtpEmisorYM frmAnv_ManEmail
AcercaDe frmAnv_AcercaDe
ModificarParametrosToolStripMenuItem1 frmAnv_ManParametros"
        Globales_DelArranque()
        Dim frm As New frmAnv_MenuPrincipal
        Ejecutar(frm, "Verifica_Version")
        Ejecutar(frm, "Validar_CarpetaTrf")
        Dim errores As New List(Of String)
        'el contexto modal del hilo en Mono, que una forma que falla al mostrarse deja apuntando a ella
        Dim tHilo = GetType(Application).GetNestedType("MWFThread", BindingFlags.NonPublic)
        Dim hilo = tHilo.GetProperty("Current").GetValue(Nothing)
        Dim ctx = tHilo.GetProperty("Context").GetValue(hilo)
        For Each strRenglon In esperado.Trim.Split(ChrW(10))
            Dim partes = (strRenglon & " ").Split({" "c}, 3)
            Dim item = BasePrueba.Item(frm, partes(0))
            modRep = -1 : mTipRep = -1 : modRepP = ""
            Dim abiertas As New List(Of String)
            Using tmr = Cerrar_Ventanas(frm, abiertas)
                Try
                    item.PerformClick()
                Catch ex As Exception
                    'la forma abrió y falló al mostrarse (bajo Mono, p. ej. con su rejilla vacía): cuenta la que abrió y es error
                    For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(o) o IsNot frm).ToList()
                        abiertas.Add(Describir(f))
                        f.Dispose()
                    Next
                    abiertas.Add("falla " & ex.GetType.Name)
                    errores.Add(strRenglon & "  falla " & ex.GetType.Name & ": " & ex.Message)
                    tHilo.GetProperty("Context").SetValue(hilo, ctx)     'si no, cada menú nuevo la toca ya desechada
                    Application.DoEvents()
                End Try
            End Using
            'la primera forma que abrió, sus valores y, al final, su título
            Dim strForma = abiertas.FirstOrDefault(Function(a) Not a.StartsWith("mensaje")) & " "
            Dim valores = partes(2).Split({"lblTitRep="}, StringSplitOptions.None)
            If Not strForma.StartsWith(partes(1) & " ") OrElse
               valores(0).Split({" "c}, StringSplitOptions.RemoveEmptyEntries).Any(Function(v) Not strForma.Contains(" " & v & " ")) OrElse
               (valores.Length > 1 AndAlso Not strForma.EndsWith("lblTitRep=" & valores(1))) Then
                errores.Add(strRenglon & "  <>  " & String.Join(" | ", abiertas))
            End If
        Next
        Assert.True(errores.Count = 0, String.Join(vbLf, errores))
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' El logo del menú (renombrar plus del proveedor) pide la clave de Servidor.ini, no una que salga
    ''' de la fecha; con la clave y sin el archivo de plus avisa y suelta la conexión.
    ''' </summary>
    <Fact>
    Public Sub Logo_PideLaClaveDelProveedor()
        Globales_DelArranque()
        Dim strIni As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Servidor.ini")
        Dim strOriginal As String = File.ReadAllText(strIni)
        Dim strCsv As String = Mid(CurDir(), 1, 2) & "/TrfAnv/PLUtoCSV.csv"
        If File.Exists(strCsv) Then File.Move(strCsv, strCsv & ".bak")
        File.WriteAllText(strIni, strOriginal.Replace("ClaveProveedor=", "ClaveProveedor=Prueba1"))
        Dim frm As New frmAnv_MenuPrincipal
        Dim lstMensajes As New List(Of String)
        Dim claves As New Queue(Of String)({(Now.Year + Now.Month + Now.Day).ToString, "Prueba1"})
        Try
            Using tm = Contestar("Yes", lstMensajes), tmClave As New System.Windows.Forms.Timer With {.Interval = 50}
                AddHandler tmClave.Tick, Sub()
                                             Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.Text = "Clave de acceso...")
                                             If f Is Nothing Then Exit Sub
                                             f.Controls.OfType(Of TextBox)().Single().Text = claves.Dequeue()
                                             f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                         End Sub
                tmClave.Start()
                For intVez = 1 To 2
                    GetType(frmAnv_MenuPrincipal).GetMethod("PicLogo_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
                Next
            End Using
        Finally
            File.WriteAllText(strIni, strOriginal)
            If File.Exists(strCsv & ".bak") Then File.Move(strCsv & ".bak", strCsv)
        End Try
        Assert.Equal(3, lstMensajes.Count)
        Assert.Equal("Contraseña inválida", lstMensajes(0))
        Assert.StartsWith("Este proceso modifica", lstMensajes(1))
        Assert.Contains("PLUtoCSV.csv", lstMensajes(2))
        Dim cnn = CType(GetType(frmAnv_MenuPrincipal).GetField("cnnBDANV", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm), SqlClient.SqlConnection)
        Assert.Equal(ConnectionState.Closed, cnn.State)
        frm.Dispose()
    End Sub

    ''' <summary>Acerca De muestra la versión del archivo del programa, la misma que pone el menú en lblVer.</summary>
    <Fact>
    Public Sub AcercaDe_MuestraLaVersionDelArchivoComoElMenu()
        Dim strVersion = ""
        Opcion(Of frmAnv_AcercaDe)("AcercaDe", Sub(f)
                                                   strVersion = f.lblVersion.Text
                                                   f.Close()
                                               End Sub)
        Assert.Equal("Versión " & FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion, strVersion)
    End Sub

End Class
