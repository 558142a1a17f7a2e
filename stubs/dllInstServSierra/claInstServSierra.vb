' Sustituye a la biblioteca dllInstServSierra del fabricante, que instala en el equipo el
' servicio que actualiza ss.dat desde el servidor del fabricante. Aquí no se instala nada.
Public Class claInstServSierra

    Public Sub Instalar_ServicioSierra()
        'Sin servicio que instalar: ss.dat queda como esté en el equipo
    End Sub

End Class
