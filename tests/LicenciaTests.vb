''' <summary>Licencia al arrancar y descompresión de los respaldos diarios.</summary>
Public Class LicenciaTests

    ''' <summary>
    ''' Las clases de licencia en el orden del Load de InsVtaAnv, en un equipo sin ss.dat ni
    ''' llaves: cada paso deja la condición con la que el arranque se cierra.
    ''' </summary>
    <Fact>
    Public Sub SinLlave_ElArranqueSeCierra()
        mMet = 2 'ni mensaje ni bitácora
        Dim InstServSierra As New dllInstServSierra.claInstServSierra
        InstServSierra.Instalar_ServicioSierra()
        'Leer_SsDat, Leer_LicenciaTemporal y Leer_Licencia_SSkey: nada se descifra
        Assert.ThrowsAny(Of Exception)(Function() New EncDecMD5().DecryptPassword("ss.dat"))

        Dim claLic As New claseLicenciamiento
        claLic.Leer_servidor()
        Assert.DoesNotContain(mSvr, modSvrSql)

        modClaveLicencia = "000001"
        mExisteLicSs = True
        Dim claLeerSSkey As New claseLeerSSkey
        claLeerSSkey.LeerSSkey()
        Assert.False(mExisteLicSs)
        Dim InstalaLicencia As New claseInstalaLicencia
        InstalaLicencia.Instala_licencia()
        Dim claLeerLicmacAdr As New claseLeerLicMacAdr
        claLeerLicmacAdr.Leer_LicenciaMac()

        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = "EMPRESA"
        claLic.Codigo = "00000000"
        claLic.Sistema = modSistema
        claLic.Autoriza_Licencia()
        Assert.False(claLic.bolAutorizaLicencia)

        'Ni con la fecha de validez por delante se autoriza la versión sin licencia
        mFecVal = Format(Today.AddYears(1), "dd/MM/yyyy")
        Dim claVersionAut As New claseVersionAutorizada
        claVersionAut.Validar_VersionAut()
        Assert.False(modAccesoAutorizado)
    End Sub

End Class
