' Stand-in for GeometryGym.Ifc.IfcBuilding: a building on a site.
Namespace GeometryGym.Ifc
    Public Class IfcBuilding
        Inherits IfcSpatialStructureElement

        Public Sub New(site As IfcSite, name As String)
            MyBase.New(site, name)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return SpatialArgs(Nothing, Nothing, Nothing)
        End Function
    End Class
End Namespace
