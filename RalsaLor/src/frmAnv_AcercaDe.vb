''' <summary>
''' Acerca De: sistema, versión del programa, licencia y empresa.
''' </summary>
Public Class frmAnv_AcercaDe

    Private Sub frmAnv_AcercaDe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FileVersion is read from the executable file's version resource, so it shows what the
        ' file on disk declares.
        lblVersion.Text = "Versión " & FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion
        lblLicencia.Text = "Licencia: " & modClaveLicencia & "     Año de operación: " & modAno
        lblEmpresa.Text = modNombreEmpresa
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' The image and the icon each get their own Try, so a failure in one still lets the other
        ' be set.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub

End Class
