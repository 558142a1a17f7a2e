''' <summary>Acceso, año de operación, parámetros y correo, como los abre el menú principal.</summary>
Public Class MantenimientoTests

    ''' <summary>BDAnv con AnvPrm como la dejan los pasos 1, 4 y 19 de la actualización.</summary>
    Private Shared Sub BaseParametros()
        ' Every caller starts from the same database name, BDAnv_000999_2024, which is also the
        ' base the year-of-operation test expects modstrcnnBDANV to point at after it accepts
        ' 2024.
        BDAnvAlDia("BDAnv_000999_2024")
    End Sub

    <Fact>
    Public Sub Parametros_SeGuardanEnLasPosicionesQueLeeLeerParametros()
        BaseParametros()
        Using frm As New frmAnv_ManParametros
            frm.Show()
            ' Thirteen spaces put the flag at character 14, the position the check below reads
            ' with Mid(..., 14, 1); changing the padding moves the asserted position.
            frm.txtVecRep.Text = StrDup(13, " ") & "1"
            ' The ninth character, S, is the one read back with Mid(..., 9, 1).
            frm.txtVecPrm.Text = "12345678S"
            frm.txtIva.Text = "16"
            frm.txtClaveLoc.Text = "3"
            frm.txtNombreLoc.Text = "Centro"
            frm.txtTab.Text = "1"
            frm.txtRpPlu.Text = "99"
            ' The first save creates the parameter row. The second form below must find that row
            ' and change it in place, so exactly one 0001 row can remain.
            frm.GuardarToolStripButton.PerformClick()
            frm.Close()
        End Using
        Using frm As New frmAnv_ManParametros     'ya existe: se modifica
            frm.Show()
            ' Reopening shows the stored name, so the form loads AnvPrm before the edit is made.
            Assert.Equal("Centro", frm.txtNombreLoc.Text)
            frm.txtNombreLoc.Text = "Terraza"
            frm.GuardarToolStripButton.PerformClick()
            frm.Close()
        End Using
        'Lectura como Leer_Parametros (001 frmAnv_MenuPrincipal.Arranque.vb): por posición
        Using cnn As New SqlConnection(modstrcnnBDANV)
            cnn.Open()
            ' SELECT * is read by ordinal: 1 report vector, 2 parameter vector, 3 IVA as decimal,
            ' 4 location code, 5 location name, 6 tab, 8 RpPlu. Reordering AnvPrm columns breaks
            ' these asserts.
            Dim cmd As New SqlCommand("SELECT * FROM AnvPrm WHERE AnvPrm_Clave= @Clave", cnn)
            cmd.Parameters.AddWithValue("@Clave", "0001")
            Using dar = cmd.ExecuteReader()
                Assert.True(dar.Read())
                Assert.Equal("1", Mid(dar.GetString(1), 14, 1))
                Assert.Equal("S", Mid(dar.GetString(2).ToString, 9, 1))
                Assert.Equal(16D, dar.GetDecimal(3))
                Assert.Equal("3", dar.GetString(4))
                ' The name and RpPlu are compared after Trim, so trailing padding in those columns
                ' does not fail the test.
                Assert.Equal("Terraza", dar.GetString(5).Trim)
                Assert.Equal("1", dar.GetString(6))
                Assert.Equal("99", dar.GetString(8).Trim)
                ' A second row would mean the modification inserted a duplicate instead of
                ' updating.
                Assert.False(dar.Read())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Email_SeGuardaYSeVuelveALeer()
        BaseParametros()
        ' The email form saves into the 0001 parameter row, which the test inserts itself rather
        ' than relying on the parameters form.
        Ejecutar("BDAnv_000999_2024", "INSERT INTO AnvPrm (AnvPrm_Clave) VALUES ('0001')")
        Using frm As New frmAnv_ManEmail
            frm.Show()
            frm.txtSvrSmtp.Text = "smtp.prueba.local"
            frm.txtPtoSmtp.Text = "587"
            frm.chkSegSmtp.Checked = True
            frm.txtDeEmi.Text = "ventas@prueba.local"
            ' The message carries a CR/LF, and the reread check expects it back unchanged, line
            ' break included.
            frm.txtMsgEmi.Text = "Reporte de ventas" & vbCrLf & "del día"
            frm.GuardarToolStripButton.PerformClick()
            frm.Close()
        End Using
        Using frm As New frmAnv_ManEmail
            frm.Show()
            Assert.Equal("smtp.prueba.local", frm.txtSvrSmtp.Text)
            Assert.Equal("587", frm.txtPtoSmtp.Text)
            ' chkCveSmtp is never touched, so it must come back unchecked.
            Assert.False(frm.chkCveSmtp.Checked)
            Assert.True(frm.chkSegSmtp.Checked)
            Assert.Equal("ventas@prueba.local", frm.txtDeEmi.Text)
            Assert.Equal("Reporte de ventas" & vbCrLf & "del día", frm.txtMsgEmi.Text)
            frm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Acceso_RechazaLaContrasenaEquivocadaYAceptaLaBuena()
        ' Each run gets a freshly created BDSeg, and modstrCnnBDSEG is pointed at it.
        modstrCnnBDSEG = EsquemaTests.Crear_BD("BDSeg", "BDSeg.sql")
        ' The insert is positional, so it depends on the SegUsuarios column order: clave, then a
        ' flag, then name, login and password.
        Ejecutar("BDSeg", "INSERT INTO SegUsuarios VALUES ('0007', '1', 'ANA LOPEZ', 'ANA', 'secreta')")
        ' Cleared first so the later check proves that the failed attempt left it empty.
        modClaveUsuarioAcceso = ""
        Dim strError As String = "", strClaveTrasError As String = "x"
        ' Inside the dialog, a wrong password is tried first, capturing the ErrorProvider text and
        ' the global. Then the right password must close the dialog with OK.
        AlAbrir(Of frmAnv_Acceso)(Sub(f)
                                      f.txtUsuario.Text = "0007"
                                      f.txtPassword.Text = "otra"
                                      f.btnAceptar.PerformClick()
                                      strError = f.ErrorProv.GetError(f.txtPassword)
                                      strClaveTrasError = modClaveUsuarioAcceso
                                      f.txtPassword.Text = "secreta"
                                      f.btnAceptar.PerformClick()
                                  End Sub)
        Using frm As New frmAnv_Acceso
            Assert.Equal(DialogResult.OK, frm.ShowDialog())
        End Using
        ' When exDialogo is set, it is thrown here so the test fails with that exception.
        If exDialogo IsNot Nothing Then Throw exDialogo
        Assert.NotEqual("", strError)
        Assert.Equal("", strClaveTrasError)
        Assert.Equal("0007", modClaveUsuarioAcceso)
        Assert.Equal("0007", modClaveUsuario)
        Assert.Equal("ANA LOPEZ", modNombreUsuarioAcceso)
    End Sub

    <Fact>
    Public Sub AnoOperacion_SoloAceptaUnAnoConBaseYCambiaLaConexion()
        modstrCnnBDSEG = EsquemaTests.Crear_BD("BDSeg", "BDSeg.sql")
        Ejecutar("BDSeg", "INSERT INTO SegAnos VALUES ('0001', '" & StrDup(64, " ") & "2024')")     'sistema 17: posiciones 65 a 68
        ' Only 2024 has a BDAnv and 2023 is dropped, so choosing 2023 must be rejected while 2024
        ' is accepted.
        EsquemaTests.Crear_BD("BDAnv_000999_2024", "BDAnv.sql")
        Ejecutar("master", "DROP DATABASE IF EXISTS BDAnv_000999_2023")
        modSvrSql = strServidor
        modPswSql = strClave
        modClaveLicencia = "000999"
        ' Starting at 2016 makes an unchanged modAno after the rejected 2023 detectable.
        modAno = "2016"
        Dim strPrimero As String = "", strAnoTrasError As String = ""
        AlAbrir(Of frmAnv_AnoOperacion)(Sub(f)
                                            strPrimero = f.cmbAno.Items(0).ToString
                                            f.cmbAno.SelectedItem = "2023"
                                            f.btnAceptar.PerformClick()
                                            strAnoTrasError = modAno
                                            f.cmbAno.SelectedItem = "2024"
                                            f.btnAceptar.PerformClick()
                                        End Sub)
        Using frm As New frmAnv_AnoOperacion
            Assert.Equal(DialogResult.OK, frm.ShowDialog())
        End Using
        If exDialogo IsNot Nothing Then Throw exDialogo
        Assert.Equal("2024", strPrimero)
        Assert.Equal("2016", strAnoTrasError)
        Assert.Equal("2024", modAno)
        ' The connection is rebuilt for the licence key 000999 and the chosen year 2024.
        Assert.Equal(Conexion("BDAnv_000999_2024"), modstrcnnBDANV)
    End Sub

    ''' <summary>Motivos de cancelación › Alta: un motivo nuevo se guarda junto a los nueve de la actualización.</summary>
    <Fact>
    Public Sub MotivosDeCancelacion_Alta()
        BaseParametros()
        Dim intRenglones = 0
        Opcion(Of frmAnv_AltaMotCan)("Alta", Sub(f)
                                                 ' Key 0 is not among the nine motives already
                                                 ' present, so this is a new row.
                                                 f.txtClave.Text = "0"
                                                 f.txtDes.Text = "MESA SUCIA"
                                                 f.GuardarToolStripButton.PerformClick()
                                                 intRenglones = CType(f.grdCdx.DataSource, DataTable).Rows.Count
                                                 f.Close()
                                             End Sub)
        ' Ten rows are the nine existing motives plus the new one.
        Assert.Equal(10, intRenglones)
        ' Motive 3, QUEMADO, is one of the existing rows and must survive the insert.
        Assert.Equal("0 MESA SUCIA|3 QUEMADO", Consulta("SELECT * FROM AnvMoc WHERE AnvMoc_Cve IN ('0', '3') ORDER BY AnvMoc_Cve"))
    End Sub

    ''' <summary>
    ''' Motivos de cancelación › Reporte sobre los días acumulados: el refresco cancelado el 2 de marzo
    ''' por quemado (motivo 3), en la pantalla y en el reporte.
    ''' </summary>
    <Fact>
    Public Sub MotivosDeCancelacion_Reporte()
        ' The 000997 base holds accumulated days, including the soft drink cancelled on March 2
        ' for motive 3.
        CuatroDias("BDAnv_000997_2024")
        Dim strPantalla = "", strReporte = ""
        Dim dtImp As DataTable = Nothing
        Opcion(Of frmAnv_ConsultaMotCan)("Reporte", Sub(f)
                                                        f.CalcularToolStripButton1.PerformClick()
                                                        ' Only motives with cancellations are kept, each as
                                                        ' key, description, count, amount and percent. For
                                                        ' example, "3 QUEMADO 1 25 100" is one cancellation
                                                        ' of 25, which is 100% of all cancellations.
                                                        strPantalla = String.Join("|", CType(f.grdCdx.DataSource, DataTable).Select("aNum > 0").Select(
                                                            Function(r) r!aCve.ToString.Trim & " " & r!aDes.ToString.Trim & " " & r!aNum.ToString & " " & CDec(r!aImp).ToString("0.##") & " " & CDec(r!aPor).ToString("0.##")))
                                                        f.chkZro.Checked = True
                                                        ' Imprime clicks the print button, fills strReporte
                                                        ' with the report text (which must begin with
                                                        ' cyrMotivosCanc) and returns the printed table,
                                                        ' which must hold only motive 3.
                                                        dtImp = Imprime(f.ImprimirToolStripButton, strReporte)
                                                        f.Close()
                                                    End Sub)
        Assert.Equal("3 QUEMADO 1 25 100", strPantalla)
        Assert.StartsWith("cyrMotivosCanc" & Environment.NewLine, strReporte)
        Assert.Equal("3", Assert.Single(dtImp.Rows.Cast(Of DataRow)).Item("aCve").ToString.Trim)
    End Sub

End Class
