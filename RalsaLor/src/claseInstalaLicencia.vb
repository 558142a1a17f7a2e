''' <summary>
''' Instala en modPathLics la llave que el actualizador del fabricante (dllActualizaSsKey) baja de
''' su servidor. Ese actualizador aquí no baja nada, así que no hay llave nueva que instalar y la
''' de modPathLics queda como esté.
''' </summary>
Public Class claseInstalaLicencia

    Public Sub Instala_licencia()
        'Sin llave nueva: nada que instalar
    End Sub

End Class
