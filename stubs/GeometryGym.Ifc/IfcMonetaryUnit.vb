' Stand-in for GeometryGym.Ifc.IfcMonetaryUnit: a currency.
Namespace GeometryGym.Ifc
    Public Class IfcMonetaryUnit
        Inherits BaseClassIfc
        Implements IfcUnit
        Private ReadOnly mCurrency As String

        Public Sub New(db As DatabaseIfc, currency As String)
            MyBase.New(db)
            mCurrency = currency
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mCurrency)
        End Function
    End Class
End Namespace
