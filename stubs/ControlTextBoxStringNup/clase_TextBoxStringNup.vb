' Sustituye al control ControlTextBoxStringNup.clase_TextBoxStringNup, una caja de texto de
' terceros. Las formas sólo usan lo que ya tiene TextBox (Text, MaxLength, KeyDown, KeyUp...).
Public Class clase_TextBoxStringNup
    Inherits System.Windows.Forms.TextBox
End Class
