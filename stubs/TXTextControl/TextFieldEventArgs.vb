' Stand-in for TXTextControl.TextFieldEventArgs: the data of an event about a TextField.
Namespace TXTextControl
    Public Class TextFieldEventArgs
        Inherits EventArgs

        Public Sub New(item As TextField)
            TextField = item
        End Sub

        Public ReadOnly Property TextField As TextField
    End Class
End Namespace
