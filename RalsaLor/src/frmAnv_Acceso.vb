Imports System.Data.SqlClient
''' <summary>
''' Acceso del usuario: clave y contraseña contra SegUsuarios (BDSeg). Al aceptar deja el usuario
''' en modClaveUsuarioAcceso, modNombreUsuarioAcceso, modClaveUsuario, modNombreUsuario y
''' modPasswordAcceso (lo que Actualiza_Usr guarda para el día) y regresa DialogResult.OK.
''' </summary>
Public Class frmAnv_Acceso

    Private Sub frmAnv_Acceso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
        txtUsuario.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Dim strNombre As String = Leer_Usuario(txtUsuario.Text.Trim, txtPassword.Text)
        If strNombre Is Nothing Then
            Beep()
            ErrorProv.SetError(txtPassword, "Usuario o contraseña no válidos")
            txtPassword.Text = ""
            txtPassword.Focus()
            Exit Sub
        End If
        modClaveUsuarioAcceso = txtUsuario.Text.Trim
        modClaveUsuario = modClaveUsuarioAcceso
        modNombreUsuarioAcceso = strNombre
        modNombreUsuario = strNombre
        modPasswordAcceso = txtPassword.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Nombre del usuario si existe, está activo (status "1") y la contraseña coincide con la
    ''' guardada; Nothing en otro caso.
    ''' </summary>
    Private Function Leer_Usuario(ByVal strClave As String, ByVal strPassword As String) As String
        Dim cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
        Try
            cnnBDSeg.Open()
            Dim cmdUsr As New SqlCommand("SELECT * FROM SegUsuarios WHERE SegUsuarios_ClaveUsuario = @Clave", cnnBDSeg)
            cmdUsr.Parameters.AddWithValue("@Clave", strClave)
            Using darUsr As SqlDataReader = cmdUsr.ExecuteReader()
                If darUsr.Read() AndAlso darUsr("SegUsuarios_StatusActivo").ToString.Trim = "1" _
                   AndAlso darUsr("SegUsuarios_Password").ToString.Trim = strPassword.Trim Then
                    Return darUsr("SegUsuarios_NombreUsuario").ToString.Trim
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDSeg.Close()
        End Try
        Return Nothing
    End Function

End Class
