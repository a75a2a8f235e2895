' Stand-in for GeometryGym.Ifc.IfcSite: the site of the project.
Namespace GeometryGym.Ifc
    Public Class IfcSite
        Inherits IfcSpatialStructureElement

        Public Sub New(db As DatabaseIfc, name As String)
            MyBase.New(db, name)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return SpatialArgs(Nothing, Nothing, Nothing, Nothing, Nothing)
        End Function
    End Class
End Namespace
