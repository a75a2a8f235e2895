' Stand-in for devDept.Eyeshot.MagnifyingGlassToolBarButton: the tool bar button for the magnifying glass; kept, not drawn.
Namespace devDept.Eyeshot
    Public Class MagnifyingGlassToolBarButton
        Inherits ToolBarButton

        Public Sub New(name As String, style As styleType, visible As Boolean, enabled As Boolean)
            MyBase.New(name, style, visible, enabled)
        End Sub
    End Class
End Namespace
