''' <summary>
''' Ajusta una forma a la pantalla de trabajo (mWidht x mHeight): si la forma no cabe, la reduce
''' junto con sus controles, y ResizeGrid aplica la misma escala a las columnas del grid mGrd.
''' </summary>
Public Class claseResizeForm
    'Declara variables
    Dim sngFactor As Single = 1
    'final....

    Public Sub ResizeForm(ByVal frm As Form, ByVal intWidth As Integer, ByVal intHeight As Integer)
        sngFactor = 1
        If intWidth <= 0 Or intHeight <= 0 Then
            Exit Sub
        End If
        sngFactor = Math.Min(intWidth / frm.Width, intHeight / frm.Height)
        If sngFactor >= 1 Then
            sngFactor = 1
            Exit Sub
        End If
        frm.Scale(New SizeF(sngFactor, sngFactor))
    End Sub

    Public Sub ResizeGrid()
        If mGrd Is Nothing Or sngFactor = 1 Then
            Exit Sub
        End If
        For Each tbs As DataGridTableStyle In mGrd.TableStyles
            For Each col As DataGridColumnStyle In tbs.GridColumnStyles
                col.Width = CInt(col.Width * sngFactor)
            Next
        Next
    End Sub

End Class
