' Stand-in for GeometryGym.Ifc.IfcHalfSpaceSolid: the space on one side of a plane.
Namespace GeometryGym.Ifc
    Public Class IfcHalfSpaceSolid
        Inherits IfcRepresentationItem
        Protected ReadOnly BaseSurface As IfcPlane
        Protected ReadOnly AgreementFlag As Boolean

        Public Sub New(baseSurface As IfcPlane, agreementFlag As Boolean)
            MyBase.New(baseSurface.Database)
            Me.BaseSurface = baseSurface
            Me.AgreementFlag = agreementFlag
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(BaseSurface, AgreementFlag)
        End Function
    End Class
End Namespace
