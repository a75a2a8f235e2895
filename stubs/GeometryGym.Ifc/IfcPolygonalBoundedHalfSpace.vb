' Stand-in for GeometryGym.Ifc.IfcPolygonalBoundedHalfSpace: a half space cut down to a polygon, placed like its plane.
Namespace GeometryGym.Ifc
    Public Class IfcPolygonalBoundedHalfSpace
        Inherits IfcHalfSpaceSolid
        Public Property PolygonalBoundary As IfcCurve

        Public Sub New(baseSurface As IfcPlane, agreementFlag As Boolean, boundary As IfcCurve)
            MyBase.New(baseSurface, agreementFlag)
            PolygonalBoundary = boundary
        End Sub

        Friend Overrides Function StepArgs() As String
            Return MyBase.StepArgs() & "," & [STEP].StepFormat.Args(BaseSurface.Position, PolygonalBoundary)
        End Function
    End Class
End Namespace
