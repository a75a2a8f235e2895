' Stand-in for devDept.Eyeshot.PanSettings: how the viewport pans: kept, as nothing is drawn.
Namespace devDept.Eyeshot
    Public Class PanSettings
        Public Property MouseButton As MouseButton
        Public Property StepSize As Integer
        Public Property Enabled As Boolean

        Public Sub New()
        End Sub

        Public Sub New(mouseButton As MouseButton, stepSize As Integer, enabled As Boolean)
            Me.MouseButton = mouseButton
            Me.StepSize = stepSize
            Me.Enabled = enabled
        End Sub
    End Class
End Namespace
