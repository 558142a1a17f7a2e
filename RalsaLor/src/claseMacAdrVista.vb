''' <summary>
''' Como ClaseMacAdr, con las direcciones en el formato de Vista y posteriores: 00:1A:2B:3C:4D:5E.
''' </summary>
Public Class claseMacAdrVista

    Public Sub Licencia_MacAdrVista()
        ClaseMacAdr.Llena_MacAdr(":")
    End Sub

End Class
