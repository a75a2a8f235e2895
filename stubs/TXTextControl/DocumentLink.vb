' Stand-in for TXTextControl.DocumentLink: a link to a place in the document.
Namespace TXTextControl
    Public Class DocumentLink
        Inherits TextField

        Public Property DocumentTargetName As String = ""
    End Class
End Namespace
