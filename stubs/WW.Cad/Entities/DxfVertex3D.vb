' Stand-in for WW.Cad.Model.Entities.DxfVertex3D: a vertex of a 3D polyline.
Namespace WW.Cad.Model.Entities
    Public Class DxfVertex3D
        Public Property Position As WW.Math.Point3D

        Public Sub New()
        End Sub

        Public Sub New(position As WW.Math.Point3D)
            Me.Position = position
        End Sub
    End Class
End Namespace
