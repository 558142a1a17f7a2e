Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub ResumenPorPluToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResumenPorPluToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        modRep = 40
        Dim nInstance As New frmAnv_FecPlu()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

End Class
