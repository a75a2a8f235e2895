' Keeps an ordered list of clDispersione objects and stores it as a "ds" element whose "n"
' attribute gives the number of "d" children. ReadXml uses that count to read the children back,
' and Clone copies each element.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.Xml.Serialization

Namespace ProgettoPDC
<Serializable> _
Partial Public Class clDispersioni
    Inherits List(Of clDispersione)
    Implements System.ICloneable
    Implements IXmlSerializable

    Public Sub New()

    End Sub

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml

        If reader.Name = "" Then reader.MoveToContent()


        If reader.Name = "ds" Then
            ' The loop reads exactly n children, so n must match the elements that follow. An n of
            ' 0 reads none.
            Dim cl As Integer = reader.GetAttribute("n")
            reader.ReadStartElement("ds")
            For i = 1 To cl
                Dim obj As New clDispersione

                obj.ReadXml(reader)

                Me.Add(obj)
            Next
            ' Consumes the closing "ds" tag when the reader stops on it.
            If reader.Name = "ds" Then
                If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml

        writer.WriteStartElement("ds")
        writer.WriteAttributeString("n", Me.Count.ToString)
        For Each item As clDispersione In Me
            item.WriteXml(writer)
        Next
        writer.WriteEndElement()


    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function


    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next

        Dim obj As clDispersioni
        On Error Resume Next

        obj = New clDispersioni()
        For Each item As clDispersione In Me
            ' Each item is copied through its own Clone, and Nothing entries stay Nothing, so the
            ' new list shares no items with this one.
            obj.Add(If(item Is Nothing, Nothing, CType(item.Clone(), clDispersione)))
        Next

        Return obj


    End Function

End Class
End Namespace
