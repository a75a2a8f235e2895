' Stand-in for devDept.Eyeshot's ViewCubeIcon: the view cube of a view. Kept as set; nothing is drawn.
Namespace devDept.Eyeshot
    Public Class ViewCubeIcon
        Public Property Visible As Boolean = True
        Public Property ShowRing As Boolean = True
        Public Property InitialRotation As devDept.Geometry.Quaternion
        Public Sub New(ParamArray settings As Object())
        End Sub
        Public Property TextColor As Color = Color.Black
        Public Property Lighting As Boolean = True
        Public Property BackColor As Color
        Public Property FrontColor As Color
        Public Property TopColor As Color
        Public Property BottomColor As Color
        Public Property LeftColor As Color
        Public Property RightColor As Color
    End Class
End Namespace
