''' <summary>
''' La versión instalada se autoriza sólo con la licencia autorizada (modAutorizaLicencia) y
''' mientras no llegue la fecha de validez de ss.dat (mFecVal, dd/MM/yyyy). El resultado queda en
''' modAccesoAutorizado.
''' </summary>
Public Class claseVersionAutorizada
    'Declara variables
    Dim datFecVal As Date
    'final....

    Public Sub Validar_VersionAut()
        'Día, mes y año como en las fechas de prueba de las llaves; Val da 0 si no es número
        datFecVal = DateSerial(CInt(Val(Mid(mFecVal, 7, 4))), CInt(Val(Mid(mFecVal, 4, 2))), CInt(Val(Mid(mFecVal, 1, 2))))
        modAccesoAutorizado = modAutorizaLicencia And DateDiff(DateInterval.Day, Today, datFecVal) > 0
        If Not modAccesoAutorizado Then
            claseLicenciamiento.Reporta_Error("La versión instalada no está autorizada para esta licencia.", "Versión no autorizada")
        End If
    End Sub

End Class
