' Stand-in for GeometryGym.Ifc.IfcBuildingStorey: a storey of a building at an elevation.
Namespace GeometryGym.Ifc
    Public Class IfcBuildingStorey
        Inherits IfcSpatialStructureElement
        Private ReadOnly mElevation As Double

        Public Sub New(building As IfcBuilding, name As String, elevation As Double)
            MyBase.New(building, name)
            mElevation = elevation
        End Sub

        Friend Overrides Function StepArgs() As String
            Return SpatialArgs(mElevation)
        End Function
    End Class
End Namespace
