' Stand-in for devDept.Eyeshot.ZoomSettings: how the viewport zooms: kept, as nothing is drawn.
Imports System.Drawing

Namespace devDept.Eyeshot
    Public Class ZoomSettings
        Public Property MouseButton As MouseButton
        Public Property StepSize As Integer
        Public Property Enabled As Boolean
        Public Property Style As zoomStyleType

        Public Sub New()
        End Sub

        Public Sub New(mouseButton As MouseButton, stepSize As Integer, enabled As Boolean, style As zoomStyleType, invert As Boolean, sensitivity As Double, windowColor As Color, perspectiveFit As Camera.perspectiveFitType, dynamic As Boolean, fitMargin As Integer)
            Me.MouseButton = mouseButton
            Me.StepSize = stepSize
            Me.Enabled = enabled
            Me.Style = style
        End Sub
    End Class
End Namespace
