' Stand-in for TXTextControl.DocumentLinkEventArgs: the data of an event about a DocumentLink.
Namespace TXTextControl
    Public Class DocumentLinkEventArgs
        Inherits EventArgs

        Public Sub New(item As DocumentLink)
            DocumentLink = item
        End Sub

        Public ReadOnly Property DocumentLink As DocumentLink
    End Class
End Namespace
