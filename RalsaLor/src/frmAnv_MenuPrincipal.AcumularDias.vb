Partial Public Class frmAnv_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Private Sub AcumularDíasAnterioresToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AcumularDíasAnterioresToolStripMenuItem.Click
        ' The wait cursor covers building the dialog; ShowDialog blocks until it closes, and only
        ' then does the default cursor return.
        Cursor.Current = Cursors.WaitCursor
        Dim nInstance As New frmAnv_ManAcuDiaAnt()
        nInstance.ShowDialog()
        Cursor.Current = Cursors.Default
    End Sub

End Class
