' Stand-in for devDept.Eyeshot.Layer: a named layer with colour, visibility and line weight.
Namespace devDept.Eyeshot
    Public Class Layer
        Public Property Name As String
        Public Property Color As Color = Color.Black
        Public Property Visible As Boolean = True
        Public Property LineWeight As Single = 1

        Public Sub New(name As String)
            Me.Name = name
        End Sub

        Public Sub New(name As String, color As Color)
            Me.New(name)
            Me.Color = color
        End Sub

        Public Sub New(name As String, color As Color, locked As Boolean)
            Me.New(name, color)
        End Sub

        ' Whether the layer's entities can be picked, and whether an export writes them.
        Public Property Locked As Boolean
        Public Property Exportable As Boolean = True
    End Class
End Namespace
