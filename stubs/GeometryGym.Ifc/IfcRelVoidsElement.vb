' Stand-in for GeometryGym.Ifc.IfcRelVoidsElement: an opening cutting its host element.
Namespace GeometryGym.Ifc
    Public Class IfcRelVoidsElement
        Inherits IfcRoot
        Private ReadOnly mRelating As Object
        Private ReadOnly mRelated As Object

        Public Sub New(host As IfcElement, opening As IfcOpeningElement)
            MyBase.New(host.Database)
            mRelating = host : mRelated = opening
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(GlobalId, Nothing, Name, Description, mRelating, mRelated)
        End Function
    End Class
End Namespace
