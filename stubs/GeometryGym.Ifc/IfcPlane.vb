' Stand-in for GeometryGym.Ifc.IfcPlane: a plane at a placement.
Namespace GeometryGym.Ifc
    Public Class IfcPlane
        Inherits IfcRepresentationItem
        Friend ReadOnly Position As IfcAxis2Placement3D

        Public Sub New(position As IfcAxis2Placement3D)
            MyBase.New(position.Database)
            Me.Position = position
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(Position)
        End Function
    End Class
End Namespace
