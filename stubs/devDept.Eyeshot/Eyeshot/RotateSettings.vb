' Stand-in for devDept.Eyeshot's RotateSettings: the rotation of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class RotateSettings
        Public Property RotationMode As rotationType = rotationType.Trackball
        Public Property RotationCenter As rotationCenterType = rotationCenterType.ViewportCenter
        Public Property Enabled As Boolean = True
        Public Sub New(ParamArray settings As Object())
        End Sub
    End Class
End Namespace
