' Stand-in for GeometryGym.Ifc.IfcMaterialLayerSetUsage: how a layer set lies in an element (axis, sense, offset).
Namespace GeometryGym.Ifc
    Public Class IfcMaterialLayerSetUsage
        Inherits BaseClassIfc
        Private ReadOnly mLayerSet As IfcMaterialLayerSet
        Private ReadOnly mDirection As IfcLayerSetDirectionEnum
        Private ReadOnly mSense As IfcDirectionSenseEnum
        Public Property OffsetFromReferenceLine As Double

        Public Sub New(layerSet As IfcMaterialLayerSet, direction As IfcLayerSetDirectionEnum, sense As IfcDirectionSenseEnum, offset As Double)
            MyBase.New(layerSet.Database)
            mLayerSet = layerSet
            mDirection = direction
            mSense = sense
            OffsetFromReferenceLine = offset
        End Sub

        Friend Overrides Function StepArgs() As String
            Return [STEP].StepFormat.Args(mLayerSet, mDirection, mSense, OffsetFromReferenceLine, Nothing)
        End Function
    End Class
End Namespace
