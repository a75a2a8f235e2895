' Stand-in for GeometryGym.Ifc.IfcPropertySet: named properties attached to an object (IfcRelDefinesByProperties).
Namespace GeometryGym.Ifc
    Public Class IfcPropertySet
        Inherits IfcRoot
        Private ReadOnly mOwner As IfcObjectDefinition
        Friend ReadOnly Properties As New List(Of IfcProperty)

        Public Sub New(owner As IfcObjectDefinition, name As String)
            MyBase.New(owner.Database)
            Me.Name = name
            mOwner = owner
            owner.PropertySets.Add(Me)
        End Sub

        Public Sub AddProperty(prop As IfcProperty)
            Properties.Add(prop)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, Properties)
        End Function

        Friend Overrides Function StepRelations() As IEnumerable(Of String)
            Return {[STEP].StepFormat.Relation("IFCRELDEFINESBYPROPERTIES", {mOwner}, Me)}
        End Function
    End Class
End Namespace
