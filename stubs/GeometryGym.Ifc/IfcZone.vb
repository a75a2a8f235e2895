' Stand-in for GeometryGym.Ifc.IfcZone: a group of a spatial zone and spaces (IfcRelAssignsToGroup).
Namespace GeometryGym.Ifc
    Public Class IfcZone
        Inherits IfcObjectDefinition

        Public Sub New(zone As IfcSpatialZone, name As String, spaces As List(Of IfcSpace))
            MyBase.New(zone.Database)
            Me.Name = name
            Dim assignment As New IfcRelAssignsToGroup(New IfcObjectDefinition() {zone}.Concat(spaces), Me)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, Nothing, Nothing)
        End Function
    End Class
End Namespace
