' Holds a list of clAccumuloFotovoltaico entries and converts it to and from an "accs" XML element
' whose "n" attribute gives the entry count. Each entry reads and writes itself. Clone reuses this
' path: it writes to a memory stream, rewinds, and reads a new instance back, so the copy's
' entries are fresh objects.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace Solare
    Public Class clImpiantoAccumuloFotovoltaico
        Implements IXmlSerializable, ICloneable
        Public Accumulo As List(Of clAccumuloFotovoltaico)
        Public Sub New()
            Accumulo = New List(Of clAccumuloFotovoltaico)
        End Sub
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' The list is reset first, so a reader not positioned on an "accs" start element
            ' yields an empty list rather than keeping old entries.
            Accumulo = New List(Of clAccumuloFotovoltaico)
            If (reader.Name = "accs" AndAlso reader.NodeType = XmlNodeType.Element) Then
                ' The loop trusts n instead of scanning child elements, so n must match the
                ' entries that follow, as WriteXml ensures.
                Dim n As Integer = CInt(reader.GetAttribute("n"))
                reader.ReadStartElement()
                For i As Integer = 1 To n
                    Dim acc = New clAccumuloFotovoltaico
                    acc.ReadXml(reader)
                    Accumulo.Add(acc)
                Next
                ' The end tag is consumed only when present, because an empty element such as
                ' <accs n="0"/> has none.
                If reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            writer.WriteStartElement("accs")
            writer.WriteAttributeString("n", Accumulo.Count.ToString)
            For Each acc In Accumulo
                acc.WriteXml(writer)
            Next
            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim mem As New MemoryStream
            Dim xw As XmlWriter = XmlWriter.Create(mem)
            WriteXml(xw)
            xw.Flush()
            ' Rewinding lets the reader start at the written data, and MoveToContent then skips
            ' the XML declaration so ReadXml lands on "accs".
            mem.Seek(0, SeekOrigin.Begin)
            Dim xr As XmlReader = XmlReader.Create(mem)
            xr.MoveToContent()
            Dim obba As New clImpiantoAccumuloFotovoltaico
            obba.ReadXml(xr)
            mem.Close()
            Return obba
        End Function

    End Class
End Namespace
