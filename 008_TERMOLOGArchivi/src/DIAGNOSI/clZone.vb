' Keeps a list of clZona zones and maps it to an XML Zone element whose Zona children each clZona
' reads and writes itself. ReadXml adds to the existing contents rather than replacing them. Clone
' deep-copies the list through a binary serialization round trip, and Item looks up a zone by
' GUID.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary


Namespace DIAGNOSI
    <Serializable()>
    Public Class clZone
        Inherits List(Of clZona)
        Implements IXmlSerializable, ICloneable
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error GoTo 0
            ' Nothing is read unless the reader sits on a Zone element, so the list stays
            ' unchanged otherwise.
            If reader.Name = "Zone" Then
                reader.ReadStartElement("Zone")
                ' The loop ends only if clZona.ReadXml moves the reader past each Zona element.
                Do While reader.Name = "Zona"
                    Dim z As New clZona
                    z.ReadXml(reader)
                    Me.Add(z)
                Loop
                If reader.Name = "Zone" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error GoTo 0
            writer.WriteStartElement("Zone")
            For i As Integer = 0 To Me.Count - 1
                Me(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' Errors are suppressed, so a failed round trip returns Nothing instead of throwing.
            On Error Resume Next
            Dim ms As New IO.MemoryStream
            Dim bf As New BinaryFormatter()
            bf.Serialize(ms, Me)
            ms.Seek(0, SeekOrigin.Begin)
            Dim newCavo As clZone = CType(bf.Deserialize(ms), clZone)
            ms.Close()
            Return newCavo
        End Function

        Public Function Item(GUID As String) As clZona
            On Error Resume Next
            ' A linear scan returns the first zone whose GUID matches, or Nothing if none match.
            For i As Integer = 0 To Me.Count - 1
                If Me(i).GUID = GUID Then
                    Return Me(i)
                End If
            Next
            Return Nothing
        End Function

        Public Sub New()

        End Sub

    End Class
End Namespace
