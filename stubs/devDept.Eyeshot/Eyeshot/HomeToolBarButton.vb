' Stand-in for devDept.Eyeshot.HomeToolBarButton: the tool bar button that goes back to the first view; kept, not drawn.
Namespace devDept.Eyeshot
    Public Class HomeToolBarButton
        Inherits ToolBarButton

        Public Sub New(name As String, style As styleType, visible As Boolean, enabled As Boolean)
            MyBase.New(name, style, visible, enabled)
        End Sub
    End Class
End Namespace
