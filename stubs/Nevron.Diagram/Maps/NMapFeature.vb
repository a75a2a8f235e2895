' Stand-in for Nevron.Diagram.Maps.NMapFeature: a feature of a map with its named attribute values.
Namespace Nevron.Diagram.Maps
    Public Class NMapFeature
        Private ReadOnly mAttributes As IDictionary(Of String, Object)

        Public Sub New(attributes As IDictionary(Of String, Object))
            mAttributes = attributes
        End Sub

        Public Function GetAttributeValue(name As String) As Object
            Return mAttributes(name)
        End Function
    End Class
End Namespace
