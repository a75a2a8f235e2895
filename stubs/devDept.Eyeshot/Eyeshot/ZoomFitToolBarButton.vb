' Stand-in for devDept.Eyeshot.ZoomFitToolBarButton: the tool bar button for zoom to fit; kept, not drawn.
Namespace devDept.Eyeshot
    Public Class ZoomFitToolBarButton
        Inherits ToolBarButton

        Public Sub New(name As String, style As styleType, visible As Boolean, enabled As Boolean)
            MyBase.New(name, style, visible, enabled)
        End Sub
    End Class
End Namespace
