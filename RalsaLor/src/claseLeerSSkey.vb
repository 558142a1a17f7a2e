Imports System.IO

''' <summary>
''' Revisa que la llave de la licencia (modPathLics\SS&lt;licencia&gt;.key) se pueda leer y
''' descifrar. Si no, mBolErrorSS queda en "1" y mExisteLicSs en False.
''' </summary>
Public Class claseLeerSSkey
    'Declara variables
    Dim FuncCls As New EncDecMD5
    Dim strLinea As String
    'final....

    Public Sub LeerSSkey()
        mBolErrorSS = "1"
        Try
            Using objStreamReader As New StreamReader(modPathLics & "\SS" & modClaveLicencia & ".key")
                strLinea = objStreamReader.ReadLine()
            End Using
            strLinea = FuncCls.DecryptPassword(strLinea)
            mBolErrorSS = "0"
        Catch ex As Exception
            mExisteLicSs = False
        End Try
    End Sub

End Class
