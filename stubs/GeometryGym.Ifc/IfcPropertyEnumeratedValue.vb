' Stand-in for GeometryGym.Ifc.IfcPropertyEnumeratedValue: a property listing values, here those of a time series.
Namespace GeometryGym.Ifc
    Public Class IfcPropertyEnumeratedValue
        Inherits IfcProperty
        Private ReadOnly mSeries As IfcRegularTimeSeries

        Public Sub New(db As DatabaseIfc, name As String, series As IfcRegularTimeSeries)
            MyBase.New(db, name)
            mSeries = series
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Name, Nothing, mSeries.Values.SelectMany(Function(v) v.ListValues).ToList(), Nothing)
        End Function
    End Class
End Namespace
