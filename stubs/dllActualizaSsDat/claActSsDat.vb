' Sustituye a la biblioteca dllActualizaSsDat del fabricante, que baja ss.dat del servidor del
' fabricante. Las formas sólo declaran el tipo; no se baja nada.
Public Class claActSsDat
End Class
