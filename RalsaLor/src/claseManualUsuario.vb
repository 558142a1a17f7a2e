''' <summary>
''' Abre el manual modManualSis de la carpeta modPathMan, bajo la ubicación de la documentación
''' (clave Documentacion de Servidor.ini: una carpeta o una dirección http). Quien llama atrapa el
''' error si no se puede abrir.
''' </summary>
Public Class claseManualUsuario

    Public Sub Proc_ManualUsuario()
        Process.Start(claseLicenciamiento.Leer_Configuracion("Documentacion") & modPathMan & modManualSis)
    End Sub

End Class
