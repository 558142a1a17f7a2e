Imports System.Data.SqlClient
''' <summary>
''' Servidor smtp, emisor y mensaje del renglón 0001 de AnvPrm (columnas del paso 19 de la
''' actualización). Autenticación y conexión segura se guardan como "1" o "0".
''' </summary>
Public Class frmAnv_ManEmail

    ''' <summary>
    ''' Key of the single AnvPrm row this form handles; both Load and Save filter on it, so the
    ''' screen never reads or writes any other row.
    ''' </summary>
    Dim strClaveParametros As String = "0001"

    ''' <summary>
    ''' If no row matches the key, the controls keep their designer values. A database error is
    ''' shown and the connection is still closed in Finally, and the logo and icon are loaded
    ''' whatever the outcome.
    ''' </summary>
    Private Sub frmAnv_ManEmail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cnnBDAnv As New SqlConnection(modstrcnnBDANV)
        Try
            cnnBDAnv.Open()
            Dim cmdPrm As New SqlCommand("SELECT * FROM AnvPrm WHERE AnvPrm_Clave = @Clave", cnnBDAnv)
            cmdPrm.Parameters.AddWithValue("@Clave", strClaveParametros)
            Using darPrm As SqlDataReader = cmdPrm.ExecuteReader()
                If darPrm.Read() Then
                    txtSvrSmtp.Text = darPrm("AnvPrm_SvrSmtp").ToString.Trim
                    txtPtoSmtp.Text = darPrm("AnvPrm_PtoSmtp").ToString.Trim
                    ' A box is checked only when the stored text is exactly "1". Any other value
                    ' leaves it unchecked, including a null, whose ToString is an empty string.
                    chkCveSmtp.Checked = darPrm("AnvPrm_CveSmtp").ToString = "1"
                    chkSegSmtp.Checked = darPrm("AnvPrm_SegSmtp").ToString = "1"
                    txtDeEmi.Text = darPrm("AnvPrm_DeEmi").ToString.Trim
                    txtPswEmi.Text = darPrm("AnvPrm_PswEmi").ToString.Trim
                    txtAsuEmi.Text = darPrm("AnvPrm_AsuEmi").ToString.Trim
                    ' The message is the only field not trimmed here and not trimmed on save, so
                    ' leading or trailing spaces and line breaks are kept.
                    txtMsgEmi.Text = darPrm("AnvPrm_MsgEmi").ToString
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDAnv.Close()
        End Try
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        ' A failure getting the logo or the icon is ignored so the form still opens.
        Try
            PicLogo.Image = claLogo.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogo.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The row is only updated, never inserted, so it must already exist.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Dim cnnBDAnv As New SqlConnection(modstrcnnBDANV)
        Try
            cnnBDAnv.Open()
            Dim cmdPrm As New SqlCommand("UPDATE AnvPrm SET AnvPrm_SvrSmtp = @Svr, AnvPrm_PtoSmtp = @Pto, AnvPrm_CveSmtp = @Cve," & _
                                         " AnvPrm_SegSmtp = @Seg, AnvPrm_DeEmi = @De, AnvPrm_PswEmi = @Psw, AnvPrm_AsuEmi = @Asu," & _
                                         " AnvPrm_MsgEmi = @Msg WHERE AnvPrm_Clave = @Clave", cnnBDAnv)
            cmdPrm.Parameters.AddWithValue("@Svr", txtSvrSmtp.Text.Trim)
            cmdPrm.Parameters.AddWithValue("@Pto", txtPtoSmtp.Text.Trim)
            ' Stores the checkbox state in the same "1"/"0" form that Load tests for.
            cmdPrm.Parameters.AddWithValue("@Cve", IIf(chkCveSmtp.Checked, "1", "0"))
            cmdPrm.Parameters.AddWithValue("@Seg", IIf(chkSegSmtp.Checked, "1", "0"))
            cmdPrm.Parameters.AddWithValue("@De", txtDeEmi.Text.Trim)
            cmdPrm.Parameters.AddWithValue("@Psw", txtPswEmi.Text.Trim)
            cmdPrm.Parameters.AddWithValue("@Asu", txtAsuEmi.Text.Trim)
            cmdPrm.Parameters.AddWithValue("@Msg", txtMsgEmi.Text)
            cmdPrm.Parameters.AddWithValue("@Clave", strClaveParametros)
            ' Zero affected rows means row 0001 is missing. The user is warned and nothing is
            ' recorded by Registra_seguridad.
            If cmdPrm.ExecuteNonQuery() = 0 Then
                MessageBox.Show("Capture primero los parámetros", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' strTipo and strActividad are not declared in this class. They are set just before
            ' Registra_seguridad so that call sees the values for this change.
            strTipo = "M"
            strActividad = "Modificación de servidor smtp, emisor y mensaje"
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after the Exit Sub inside Try, so the connection is closed on every path.
            cnnBDAnv.Close()
        End Try
    End Sub

End Class
