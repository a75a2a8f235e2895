' Stand-in for TXTextControl.ImageEventArgs: the data of an event about a Image.
Namespace TXTextControl
    Public Class ImageEventArgs
        Inherits EventArgs

        Public Sub New(item As Image)
            Image = item
        End Sub

        Public ReadOnly Property Image As Image
    End Class
End Namespace
