' Stand-in for TXTextControl.HypertextLink: a link to an address outside the document.
Namespace TXTextControl
    Public Class HypertextLink
        Inherits TextField

        Public Property Target As String = ""
    End Class
End Namespace
