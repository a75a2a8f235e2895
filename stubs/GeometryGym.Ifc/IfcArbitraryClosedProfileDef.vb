' Stand-in for GeometryGym.Ifc.IfcArbitraryClosedProfileDef: a profile bounded by a closed curve.
Namespace GeometryGym.Ifc
    Public Class IfcArbitraryClosedProfileDef
        Inherits IfcProfileDef
        Public Property OuterCurve As IfcCurve

        Public Sub New(name As String, outerCurve As IfcCurve)
            MyBase.New(outerCurve.Database, name)
            Me.OuterCurve = outerCurve
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(ProfileType, ProfileName, OuterCurve)
        End Function
    End Class
End Namespace
