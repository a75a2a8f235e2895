' Stand-in for GeometryGym.Ifc.IfcElementQuantity: named quantities attached to an object (IfcRelDefinesByProperties).
Namespace GeometryGym.Ifc
    Public Class IfcElementQuantity
        Inherits IfcRoot
        Private ReadOnly mOwner As IfcObjectDefinition
        Private ReadOnly mQuantities As List(Of IfcPhysicalQuantity)

        Public Sub New(owner As IfcObjectDefinition, name As String, quantities As IEnumerable(Of IfcPhysicalQuantity))
            MyBase.New(owner.Database)
            Me.Name = name
            mOwner = owner
            mQuantities = quantities.ToList()
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, Nothing, mQuantities)
        End Function

        Friend Overrides Function StepRelations() As IEnumerable(Of String)
            Return {[STEP].StepFormat.Relation("IFCRELDEFINESBYPROPERTIES", {mOwner}, Me)}
        End Function
    End Class
End Namespace
