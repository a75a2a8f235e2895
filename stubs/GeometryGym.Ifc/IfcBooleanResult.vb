' Stand-in for GeometryGym.Ifc.IfcBooleanResult: one solid combined with another.
Namespace GeometryGym.Ifc
    Public Class IfcBooleanResult
        Inherits IfcRepresentationItem
        Private ReadOnly mOperator As IfcBooleanOperator
        Public Property FirstOperand As BaseClassIfc
        Public Property SecondOperand As BaseClassIfc

        Public Sub New(op As IfcBooleanOperator, first As BaseClassIfc, second As BaseClassIfc)
            MyBase.New(first.Database)
            mOperator = op
            FirstOperand = first
            SecondOperand = second
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mOperator, FirstOperand, SecondOperand)
        End Function
    End Class
End Namespace
