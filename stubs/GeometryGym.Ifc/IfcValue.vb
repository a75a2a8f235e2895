' Stand-in for GeometryGym.Ifc.IfcValue: a typed value, written as IFCREAL(2.5), IFCTEXT('A3') and the like.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcValue
        Private ReadOnly mValue As Object

        Protected Sub New(value As Object)
            mValue = value
        End Sub

        Friend Function ToStep() As String
            Return [GetType]().Name.ToUpperInvariant() & "(" & [STEP].StepFormat.Value(mValue) & ")"
        End Function
    End Class
End Namespace
