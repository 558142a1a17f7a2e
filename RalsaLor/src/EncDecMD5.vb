''' <summary>
''' Descifrado de las cadenas ocultas del sistema (ss.dat y las llaves SS*.key). La clave y el
''' método son del fabricante y no están en este código: no se descifra nada.
''' </summary>
Public Class EncDecMD5

    ''' <summary>
    ''' Siempre lanza la excepción; quien lee ss.dat o una llave la atrapa y la trata como
    ''' archivo no leído (usuario vacío, llave inexistente).
    ''' </summary>
    Public Function DecryptPassword(ByVal strCifrado As String) As String
        Throw New System.Security.Cryptography.CryptographicException("No se puede descifrar: falta la clave del fabricante.")
    End Function

End Class
