' Stand-in for GeometryGym.Ifc.IfcPolygonalBoundedHalfSpace: a half space cut down to a polygon, placed at its position (like its plane when none is given).
Namespace GeometryGym.Ifc
    Public Class IfcPolygonalBoundedHalfSpace
        Inherits IfcHalfSpaceSolid
        Public Property PolygonalBoundary As IfcCurve
        Private ReadOnly mPosition As IfcAxis2Placement3D

        Public Sub New(baseSurface As IfcPlane, agreementFlag As Boolean, boundary As IfcCurve)
            MyBase.New(baseSurface, agreementFlag)
            PolygonalBoundary = boundary
        End Sub

        Public Sub New(baseSurface As IfcPlane, agreementFlag As Boolean, position As IfcAxis2Placement3D, boundary As IfcCurve)
            Me.New(baseSurface, agreementFlag, boundary)
            mPosition = position
        End Sub

        Friend Overrides Function StepArgs() As String
            Return MyBase.StepArgs() & "," & [STEP].StepFormat.Args(If(mPosition, BaseSurface.Position), PolygonalBoundary)
        End Function
    End Class
End Namespace
