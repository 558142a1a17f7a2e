''' <summary>
''' Licencias registradas en el servidor del fabricante. Las formas sólo declaran el tipo; la
''' consulta al servidor la hace claseLicenciamiento.Autoriza_Licencia.
''' </summary>
Public Class claseLicsServidor
End Class
