''' <summary>
''' Deja en mLicPc la licencia de este equipo: la dirección MAC de su primera tarjeta de red.
''' El arranque la compara con el equipo autorizado por la llave (mLicAutPc).
''' </summary>
Public Class claseLeerLicMacAdr

    Public Sub Leer_LicenciaMac()
        Dim claMacAdr As New ClaseMacAdr
        claMacAdr.Licencia_MacAdr()
        mLicPc = modLicMacAdr(1)
    End Sub

End Class
