' Stand-in for GeometryGym.Ifc.IfcRepresentationMap: a shape to be placed by mapped items.
Namespace GeometryGym.Ifc
    Public Class IfcRepresentationMap
        Inherits BaseClassIfc
        Private ReadOnly mOrigin As IfcAxis2Placement3D
        Private ReadOnly mRepresentation As IfcShapeRepresentation

        Public Sub New(origin As IfcAxis2Placement3D, representation As IfcShapeRepresentation)
            MyBase.New(origin.Database)
            mOrigin = origin
            mRepresentation = representation
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mOrigin, mRepresentation)
        End Function
    End Class
End Namespace
