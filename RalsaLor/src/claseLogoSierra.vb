Imports System.IO

''' <summary>
''' Carga el logotipo chico (modLogoChico) que las formas muestran en PicLogo y, del mismo
''' archivo, el icono de la forma. Si el archivo no existe quedan en Nothing.
''' </summary>
Public Class claseLogoSierra
    'Declara variables
    Dim imgLogo As Image
    Dim icoLogo As Icon
    'final....

    Public ReadOnly Property clase_picLogo1c() As Image
        Get
            clase_picLogo1c = imgLogo
        End Get
    End Property

    Public ReadOnly Property clase_icon() As Icon
        Get
            clase_icon = icoLogo
        End Get
    End Property

    Public Sub clase_ExhibeLogo()
        imgLogo = Nothing
        icoLogo = Nothing
        If modLogoChico = "" OrElse Not File.Exists(modLogoChico) Then
            Exit Sub
        End If
        'Se lee por medio de un stream para que el archivo no quede bloqueado
        Using fs As New FileStream(modLogoChico, FileMode.Open, FileAccess.Read)
            imgLogo = New Bitmap(Image.FromStream(fs))
        End Using
        icoLogo = Icon.FromHandle(New Bitmap(imgLogo, 32, 32).GetHicon())
    End Sub

End Class
