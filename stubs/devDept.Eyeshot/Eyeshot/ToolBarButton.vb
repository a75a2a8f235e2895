' Stand-in for devDept.Eyeshot's ToolBarButton: a button of a view's toolbar. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class ToolBarButton
        Public Enum styleType
            PushButton
            ToggleButton
            Separator
        End Enum

        Public Property Name As String
        Public Property Style As styleType
        Public Property Visible As Boolean
        Public Property Enabled As Boolean

        Public Sub New(name As String, style As styleType, visible As Boolean, enabled As Boolean)
            Me.Name = name
            Me.Style = style
            Me.Visible = visible
            Me.Enabled = enabled
        End Sub
    End Class
End Namespace
