' Stores one value, Gint, and persists it as an m element with a gi attribute. When Gint is 0 no
' element is written at all, and ReadXml resets Gint to 0 before checking the node, so a missing
' element reads back as 0. Clone deep-copies by binary formatter round trip and returns Nothing on
' failure.
Option Explicit On
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


Namespace DIAGNOSI
  <Serializable()>
  Public Class clMoisture
    Implements ICloneable, IXmlSerializable

    Public Property Gint As Double

    Public Sub New()
    End Sub

    Public Sub Calcola()
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone

      On Error Resume Next
      Dim mstream As New System.IO.MemoryStream()
      Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      binFormatter.Serialize(mstream, Me)

      mstream.Seek(0, System.IO.SeekOrigin.Begin)

      Clone = DirectCast(binFormatter.Deserialize(mstream), clMoisture)

      mstream.Close()
    End Function

    Public Function GetSchema() As XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
      Return Nothing
    End Function

    Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      On Error Resume Next
      ' The reset happens even when the reader is on some other node, in which case nothing is
      ' consumed.
      Gint = 0
      Dim nome As String
      nome = reader.Name
      If nome = "m" OrElse nome = "ms" Then
        If reader.MoveToAttribute("gi") = True Then
          Gint = Val(reader.GetAttribute("gi"))
          reader.MoveToElement()
        End If
        ' Consumes the start tag; a self-closing m leaves the reader on the next node.
        If (reader.Name = "m" OrElse reader.Name = "ms") AndAlso reader.NodeType = XmlNodeType.Element Then
          reader.ReadStartElement()
        End If

        If (reader.Name = "m" OrElse reader.Name = "ms") AndAlso reader.NodeType = XmlNodeType.EndElement Then
          reader.ReadEndElement()
        End If

      End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
      On Error Resume Next
      ' Zero is omitted entirely, so a reader of the surrounding document must not expect an m
      ' element to be present.
      If Gint <> 0 Then
        writer.WriteStartElement("m")

        writer.WriteAttributeString("gi", Str(Gint).Trim())

        writer.WriteEndElement()
      End If
    End Sub
  End Class

End Namespace
