' Stand-in for devDept.Eyeshot.ZoomToolBarButton: the tool bar button for zoom; kept, not drawn.
Namespace devDept.Eyeshot
    Public Class ZoomToolBarButton
        Inherits ToolBarButton

        Public Sub New(name As String, style As styleType, visible As Boolean, enabled As Boolean)
            MyBase.New(name, style, visible, enabled)
        End Sub
    End Class
End Namespace
