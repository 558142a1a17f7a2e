Public Class frmAnv_MsgConectSql

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Overloads Sub Show(ByVal Message As String)
        lblStatus.Text = Message
        Show()
        ' Lets the window paint now, before the caller's work continues.
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
