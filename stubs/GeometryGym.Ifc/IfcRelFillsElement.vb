' Stand-in for GeometryGym.Ifc.IfcRelFillsElement: a window or door filling an opening.
Namespace GeometryGym.Ifc
    Public Class IfcRelFillsElement
        Inherits IfcRoot
        Private ReadOnly mRelating As Object
        Private ReadOnly mRelated As Object

        Public Sub New(opening As IfcOpeningElement, element As IfcElement)
            MyBase.New(opening.Database)
            mRelating = opening : mRelated = element
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, mRelating, mRelated)
        End Function
    End Class
End Namespace
