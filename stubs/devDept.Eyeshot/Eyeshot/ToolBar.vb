' Stand-in for devDept.Eyeshot.ToolBar: the viewport tool bar: keeps its position and buttons.
Namespace devDept.Eyeshot
    Public Class ToolBar
        Public Enum positionType
            HorizontalTopLeft
            HorizontalTopCenter
            HorizontalTopRight
            VerticalTopLeft
            VerticalTopRight
        End Enum

        Public Property Position As positionType
        Public Property Visible As Boolean
        Public Property Buttons As New List(Of ToolBarButton)

        Public Sub New(position As positionType, visible As Boolean, buttons As ToolBarButton())
            Me.Position = position
            Me.Visible = visible
            If buttons IsNot Nothing Then Me.Buttons.AddRange(buttons)
        End Sub
    End Class
End Namespace
