' Stand-in for GeometryGym.Ifc.IfcMappedItem: a representation map placed by an operator.
Namespace GeometryGym.Ifc
    Public Class IfcMappedItem
        Inherits IfcRepresentationItem
        Private ReadOnly mSource As IfcRepresentationMap
        Private ReadOnly mTarget As IfcCartesianTransformationOperator3D

        Public Sub New(source As IfcRepresentationMap, target As IfcCartesianTransformationOperator3D)
            MyBase.New(source.Database)
            mSource = source
            mTarget = target
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mSource, mTarget)
        End Function
    End Class
End Namespace
