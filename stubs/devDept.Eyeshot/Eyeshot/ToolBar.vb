' Stand-in for devDept.Eyeshot's ToolBar: the buttons over a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class ToolBar
        Public Enum positionType
            HorizontalTopLeft
            HorizontalTopCenter
            HorizontalTopRight
            VerticalMiddleRight
        End Enum

        Public Property Position As positionType
        Public Property Visible As Boolean
        Public ReadOnly Property Buttons As New List(Of ToolBarButton)

        Public Sub New(position As positionType, visible As Boolean, buttons As ToolBarButton())
            Me.Position = position
            Me.Visible = visible
            Me.Buttons.AddRange(buttons)
        End Sub

        ' Whether the screen point falls on the bar: the stand-in draws no bar.
        Public Function Contains(p As System.Drawing.Point) As Boolean
            Return False
        End Function
    End Class
End Namespace
