' Stand-in for devDept.Eyeshot.Viewport (continued): its navigation tool bar and coordinate-system icon (kept as set).
Namespace devDept.Eyeshot
    Partial Public Class Viewport
        Public Property ToolBar As New ToolBar(ToolBar.positionType.HorizontalTopCenter, False, New ToolBarButton() {})
        Public Property CoordinateSystemIcon As New CoordinateSystemIcon()
    End Class
End Namespace
