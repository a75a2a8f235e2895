' Stand-in for devDept.Eyeshot.ClippingPlane: a section plane of the viewport (its plane and whether it is on); nothing is clipped here.
Namespace devDept.Eyeshot
    Public Class ClippingPlane
        Public Property Plane As devDept.Geometry.Plane
        Public Property Active As Boolean

        Public Sub Cancel()
            Active = False
        End Sub
    End Class
End Namespace
