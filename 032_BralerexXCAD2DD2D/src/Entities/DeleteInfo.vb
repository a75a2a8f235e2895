' Describes one deleted shape by layer name and XML; the constructor leaves ShapeGuid as Nothing
' until it is set.
Namespace Entities

    Public Class DeleteInfo
        Public Property LayerName As String
        Public Property ShapeGuid As String
        Public Property ShapeXml As String

        Public Sub New(piLayerName As String, piShapeXml As String)
            LayerName = piLayerName
            ShapeXml = piShapeXml
        End Sub
    End Class

End Namespace
