' Stand-in for TXTextControl.HypertextLinkEventArgs: the data of an event about a HypertextLink.
Namespace TXTextControl
    Public Class HypertextLinkEventArgs
        Inherits EventArgs

        Public Sub New(item As HypertextLink)
            HypertextLink = item
        End Sub

        Public ReadOnly Property HypertextLink As HypertextLink
    End Class
End Namespace
