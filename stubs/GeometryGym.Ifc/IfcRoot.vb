' Stand-in for GeometryGym.Ifc.IfcRoot: an entity with a GlobalId, a name and a description.
Namespace GeometryGym.Ifc
    Public MustInherit Class IfcRoot
        Inherits BaseClassIfc
        Friend ReadOnly GlobalId As String = [STEP].StepFormat.NewGlobalId()
        Public Property Name As String
        Public Property Description As String

        Protected Sub New(db As DatabaseIfc)
            MyBase.New(db)
        End Sub
    End Class
End Namespace
