' Stand-in for GeometryGym.Ifc.IfcLocalPlacement: a placement, optionally relative to another.
Namespace GeometryGym.Ifc
    Public Class IfcLocalPlacement
        Inherits BaseClassIfc
        Private ReadOnly mRelativePlacement As IfcAxis2Placement3D
        Public Property PlacementRelTo As IfcLocalPlacement

        Public Sub New(relativePlacement As IfcAxis2Placement3D)
            MyBase.New(relativePlacement.Database)
            mRelativePlacement = relativePlacement
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(PlacementRelTo, mRelativePlacement)
        End Function
    End Class
End Namespace
