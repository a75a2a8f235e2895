' Stand-in for GeometryGym.Ifc.IfcRelDefinesByType: an object of a type.
Namespace GeometryGym.Ifc
    Public Class IfcRelDefinesByType
        Inherits IfcRoot
        Private ReadOnly mRelating As Object
        Private ReadOnly mRelated As Object

        Public Sub New(obj As IfcObjectDefinition, type As IfcElementType)
            MyBase.New(obj.Database)
            mRelated = {obj} : mRelating = type
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, mRelated, mRelating)
        End Function
    End Class
End Namespace
