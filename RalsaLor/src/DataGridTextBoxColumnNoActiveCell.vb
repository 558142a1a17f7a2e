Public Class DataGridTextBoxColumnNoActiveCell : Inherits DataGridTextBoxColumn
    ''' <summary>
    ''' Empty override never opens the cell editor, so cells stay uneditable.
    ''' </summary>
    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal [readOnly] As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)
    End Sub

    ' Mono: el DataGrid de sólo lectura sin renglones busca la celda del renglón 0 al entrar, al soltar el ratón
    ' (ancho de columna) y tras Abort (desplazamiento horizontal), y falla
    Protected Overrides Sub SetDataGridInColumn(ByVal value As DataGrid)
        MyBase.SetDataGridInColumn(value)
        If value Is Nothing Then Exit Sub
        RemoveHandler value.Enter, AddressOf Grid_Enter
        AddHandler value.Enter, AddressOf Grid_Enter
        RemoveHandler value.MouseUp, AddressOf Grid_MouseUp
        AddHandler value.MouseUp, AddressOf Grid_MouseUp
    End Sub

    Protected Overrides Sub Abort(ByVal rowNum As Integer)
        MyBase.Abort(rowNum)
        If DataGridTableStyle IsNot Nothing Then Sin_RenglonNuevo(DataGridTableStyle.DataGrid)
    End Sub

    Private Shared Sub Grid_Enter(ByVal sender As Object, ByVal e As EventArgs)
        Sin_RenglonNuevo(sender)
    End Sub

    Private Shared Sub Grid_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Sin_RenglonNuevo(sender)
    End Sub

    ' Mientras tanto la vista vacía no admite renglón nuevo y así Mono no abre la celda; luego se restablece
    Private Shared Sub Sin_RenglonNuevo(ByVal grd As DataGrid)
        If grd Is Nothing OrElse Not grd.ReadOnly OrElse grd.DataSource Is Nothing OrElse grd.BindingContext Is Nothing OrElse Not grd.IsHandleCreated Then Exit Sub
        Dim dav = TryCast(CType(grd.BindingContext(grd.DataSource, grd.DataMember), CurrencyManager).List, DataView)
        If dav IsNot Nothing AndAlso dav.Count = 0 AndAlso dav.AllowNew Then
            dav.AllowNew = False
            grd.BeginInvoke(New MethodInvoker(Sub() dav.AllowNew = True))
        End If
    End Sub
End Class

Friend Module modRenglonGrid
    ''' <summary>
    ''' CurrentRowIndex de la rejilla: -1 sin renglones. Mono lo deja en 0 con la rejilla vacía, y entonces
    ''' Select o el renglón 0 fallan.
    ''' </summary>
    Friend Function Renglon_Actual(ByVal grd As DataGrid) As Integer
        If grd.CurrentRowIndex <> -1 AndAlso grd.BindingContext(grd.DataSource, grd.DataMember).Count = 0 Then Return -1
        Return grd.CurrentRowIndex
    End Function
End Module
