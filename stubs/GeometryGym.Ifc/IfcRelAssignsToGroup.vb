' Stand-in for GeometryGym.Ifc.IfcRelAssignsToGroup: objects assigned to a group (a zone).
Namespace GeometryGym.Ifc
    Public Class IfcRelAssignsToGroup
        Inherits IfcRoot
        Private ReadOnly mRelating As Object
        Private ReadOnly mRelated As Object

        Public Sub New(related As IEnumerable(Of IfcObjectDefinition), group As IfcZone)
            MyBase.New(group.Database)
            mRelated = related.ToList() : mRelating = group
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, mRelated, Nothing, mRelating)
        End Function
    End Class
End Namespace
