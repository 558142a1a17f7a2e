Public Class DataGridTextBoxColumnNoActiveCell : Inherits DataGridTextBoxColumn
    ''' <summary>
    ''' Empty override never opens the cell editor, so cells stay uneditable.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
    End Sub
End Class
