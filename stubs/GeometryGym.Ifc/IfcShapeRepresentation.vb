' Stand-in for GeometryGym.Ifc.IfcShapeRepresentation: items of geometry with an identifier (Body, Axis) and a type (SweptSolid ...).
Namespace GeometryGym.Ifc
    Public Class IfcShapeRepresentation
        Inherits IfcShapeModel
        Private ReadOnly mContext As BaseClassIfc
        Public Property RepresentationIdentifier As String
        Public Property RepresentationType As String
        Public ReadOnly Property Items As New List(Of IfcRepresentationItem)

        Public Sub New(item As IfcRepresentationItem)
            MyBase.New(item.Database)
            mContext = item.Database.Context
            Items.Add(item)
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mContext, RepresentationIdentifier, RepresentationType, Items.Distinct())
        End Function
    End Class
End Namespace
