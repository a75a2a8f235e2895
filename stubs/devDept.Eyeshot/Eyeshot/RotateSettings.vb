' Stand-in for devDept.Eyeshot.RotateSettings: how the viewport turns: kept, as nothing is drawn.
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Public Class RotateSettings
        Public Property MouseButton As MouseButton
        Public Property StepSize As Double
        Public Property Enabled As Boolean
        Public Property RotationMode As rotationType
        Public Property RotationCenter As rotationCenterType
        Public Property Center As Point3D

        Public Sub New()
        End Sub

        Public Sub New(mouseButton As MouseButton, stepSize As Double, enabled As Boolean, sensitivity As Double, rotationMode As rotationType, rotationCenter As rotationCenterType, center As Point3D, showCenter As Boolean)
            Me.MouseButton = mouseButton
            Me.StepSize = stepSize
            Me.Enabled = enabled
            Me.RotationMode = rotationMode
            Me.RotationCenter = rotationCenter
            Me.Center = center
        End Sub
    End Class
End Namespace
