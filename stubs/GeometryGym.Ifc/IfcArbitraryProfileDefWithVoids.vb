' Stand-in for GeometryGym.Ifc.IfcArbitraryProfileDefWithVoids: a closed profile with holes.
Namespace GeometryGym.Ifc
    Public Class IfcArbitraryProfileDefWithVoids
        Inherits IfcArbitraryClosedProfileDef
        Private ReadOnly mInnerCurves As List(Of IfcCurve)

        Public Sub New(name As String, outerCurve As IfcCurve, innerCurves As IEnumerable(Of IfcCurve))
            MyBase.New(name, outerCurve)
            mInnerCurves = innerCurves.ToList()
        End Sub

        Friend Overrides Function StepArgs() As String
            Return MyBase.StepArgs() & "," & [STEP].StepFormat.Value(mInnerCurves)
        End Function
    End Class
End Namespace
