Imports System.Data.SqlClient
''' <summary>
''' Borrar seguridad: borra de SegBitacora (BDSeg) los registros hasta la fecha elegida, incluida.
''' El borrado mismo queda registrado en la bitácora.
''' </summary>
Public Class frmSeg_BorrarSeguridad

    Private Sub frmSeg_BorrarSeguridad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Propone la fecha más antigua de la bitácora
        Dim cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
        ' Today stays as the proposed date if the log is empty and MIN returns DBNull, or if the
        ' query fails.
        dtpFecha.Value = Today
        Try
            cnnBDSeg.Open()
            Dim objFecha = New SqlCommand("SELECT MIN(SegBitacora_Fecha) FROM SegBitacora", cnnBDSeg).ExecuteScalar()
            If Not IsDBNull(objFecha) Then dtpFecha.Value = CDate(objFecha).Date
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The connection is opened only inside the Try, and Finally closes it in both
            ' outcomes.
            cnnBDSeg.Close()
        End Try

        Dim formulario As New claseResizeForm
        formulario.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()
        Dim a As New claseLogoSierra
        a.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = a.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = a.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub IniciarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IniciarToolStripButton.Click
        Dim cnnBDSeg As New SqlConnection(modstrCnnBDSEG)
        Try
            cnnBDSeg.Open()
            Dim cmdSeg As New SqlCommand("DELETE FROM SegBitacora WHERE SegBitacora_Fecha < @Fecha", cnnBDSeg)
            ' Deleting everything before the next midnight removes the chosen day whatever its
            ' times. For example, picking 15/03 deletes all rows before 16/03 00:00.
            cmdSeg.Parameters.AddWithValue("@Fecha", dtpFecha.Value.Date.AddDays(1))
            cmdSeg.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On failure the Finally still closes the connection, but no message is set and
            ' nothing is logged.
            Exit Sub
        Finally
            cnnBDSeg.Close()
        End Try
        lblMsg.Text = "Se borraron los registros hasta el " & dtpFecha.Value.ToShortDateString
        strTipo = "P"
        strActividad = "Proceso: Fueron borrados los registros de seguridad hasta el " & dtpFecha.Value.ToShortDateString
        ' The deletion is logged only after the DELETE has run, so this new entry is written after
        ' the purge and is not removed by it.
        Registra_seguridad()
    End Sub

End Class
