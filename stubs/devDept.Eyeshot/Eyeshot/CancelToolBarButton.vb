' Stand-in for devDept.Eyeshot.CancelToolBarButton: the tool bar button that cancels the running work; kept, not drawn.
Namespace devDept.Eyeshot
    Public Class CancelToolBarButton
        Inherits ToolBarButton

        Public Sub New(name As String, style As styleType, visible As Boolean, enabled As Boolean)
            MyBase.New(name, style, visible, enabled)
        End Sub
    End Class
End Namespace
