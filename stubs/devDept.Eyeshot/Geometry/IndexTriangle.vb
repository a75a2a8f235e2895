' Stand-in for devDept.Geometry.IndexTriangle: a triangle given by three indices into a vertex list.
Namespace devDept.Geometry
    Public Class IndexTriangle
        Implements ICloneable

        Public Property V1 As Integer
        Public Property V2 As Integer
        Public Property V3 As Integer

        Public Sub New()
        End Sub

        Public Sub New(v1 As Integer, v2 As Integer, v3 As Integer)
            Me.V1 = v1
            Me.V2 = v2
            Me.V3 = v3
        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone
            Return New IndexTriangle(V1, V2, V3)
        End Function
    End Class
End Namespace
