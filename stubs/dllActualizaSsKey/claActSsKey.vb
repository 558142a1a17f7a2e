' Sustituye a la biblioteca dllActualizaSsKey del fabricante, que baja las llaves SS*.key del
' servidor del fabricante. Las formas sólo declaran el tipo; no se baja nada.
Public Class claActSsKey
End Class
