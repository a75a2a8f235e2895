' Stand-in for devDept.Eyeshot.NavigationSettings: walk/fly navigation of the viewport: kept, as nothing is drawn.
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Public Class NavigationSettings
        Public Property Mode As Camera.navigationType
        Public Property MouseButton As MouseButton
        Public Property Min As Point3D
        Public Property Max As Point3D

        Public Sub New(mode As Camera.navigationType, mouseButton As MouseButton, min As Point3D, max As Point3D, speed As Double, rotationSpeed As Double, acceleration As Double)
            Me.Mode = mode
            Me.MouseButton = mouseButton
            Me.Min = min
            Me.Max = max
        End Sub
    End Class
End Namespace
