' Stand-in for GeometryGym.Ifc.IfcPresentationLayerAssignment: a named layer holding representations.
Namespace GeometryGym.Ifc
    Public Class IfcPresentationLayerAssignment
        Inherits BaseClassIfc
        Private ReadOnly mName As String
        Public ReadOnly Property AssignedItems As New List(Of BaseClassIfc)

        Public Sub New(db As DatabaseIfc, name As String)
            MyBase.New(db)
            mName = name
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mName, Nothing, AssignedItems, Nothing)
        End Function
    End Class
End Namespace
