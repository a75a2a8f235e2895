' Stand-in for devDept.Eyeshot's CancelToolBarButton: a toolbar button kept as set.
Namespace devDept.Eyeshot
    Public Class CancelToolBarButton
        Inherits ToolBarButton

        Public Sub New(name As String, style As ToolBarButton.styleType, visible As Boolean, enabled As Boolean)
            MyBase.New(name, style, visible, enabled)
        End Sub
    End Class
End Namespace
