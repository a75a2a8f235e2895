' Stand-in for TXTextControl.TextFrame: a text frame (the stand-in holds none).
Namespace TXTextControl
    Public Class TextFrame
        Public Property Name As String = ""
    End Class
End Namespace
