' Stand-in for devDept.Eyeshot.ViewCubeIcon: the view cube of a viewport: keeps its colours and rotation, not drawn.
Imports System.Drawing
Imports devDept.Geometry

Namespace devDept.Eyeshot
    Public Class ViewCubeIcon
        Public Property Visible As Boolean = True
        Public Property TextColor As Color
        Public Property BackColor As Color
        Public Property FrontColor As Color
        Public Property BottomColor As Color
        Public Property LeftColor As Color
        Public Property RightColor As Color
        Public Property TopColor As Color
        Public Property InitialRotation As Quaternion
    End Class
End Namespace
