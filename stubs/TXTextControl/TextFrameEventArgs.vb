' Stand-in for TXTextControl.TextFrameEventArgs: the data of an event about a TextFrame.
Namespace TXTextControl
    Public Class TextFrameEventArgs
        Inherits EventArgs

        Public Sub New(item As TextFrame)
            TextFrame = item
        End Sub

        Public ReadOnly Property TextFrame As TextFrame
    End Class
End Namespace
