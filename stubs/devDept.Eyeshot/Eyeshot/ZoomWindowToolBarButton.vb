' Stand-in for devDept.Eyeshot.ZoomWindowToolBarButton: the tool bar button for zoom to a window; kept, not drawn.
Namespace devDept.Eyeshot
    Public Class ZoomWindowToolBarButton
        Inherits ToolBarButton

        Public Sub New(name As String, style As styleType, visible As Boolean, enabled As Boolean)
            MyBase.New(name, style, visible, enabled)
        End Sub
    End Class
End Namespace
