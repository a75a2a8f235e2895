' Holds a list of inlet air temperatures persisted as a tt element whose t attribute gives the
' count of child t elements, each carrying one TInl value. Save and Load wrap the list's WriteXml
' and ReadXml around a file. Load appends to the current list and, with On Error Resume Next,
' ignores read failures, so a damaged file can leave the list partly filled without any error.
' Clone deep-copies by a binary formatter round trip and returns Nothing if that fails.
Option Explicit On
Imports System.Collections.Generic
Imports System.IO
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


Namespace DIAGNOSI
  <Serializable()>
  Public Class clInletAirTemps
    Inherits List(Of clInletAirTemp)
    Implements ICloneable, IXmlSerializable

    Public Sub New()
      MyBase.New()
    End Sub
    Public Sub Save(ByVal nf As String)
      ' Any error is raised to the caller, and a failed save can leave a partial or missing file.
      On Error GoTo 0
      Dim file As StreamWriter
      Dim w As XmlTextWriter

      file = New StreamWriter(nf)

      w = New XmlTextWriter(file)
      WriteXml(w)
      w.Close()

      file.Close()
    End Sub
    Public Sub Load(ByVal nf As String)
      On Error Resume Next
      Dim fileReader As StreamReader
      Dim w As XmlTextReader

      If File.Exists(nf) = False Then Exit Sub

      fileReader = New StreamReader(nf)

      w = New XmlTextReader(fileReader)
      ' No resolver, so external entities referenced by the file are not fetched.
      w.XmlResolver = Nothing
      ' Moves a fresh reader onto the root element, where ReadXml expects to start.
      If w.Name = "" Then w.Read()
      ReadXml(w)
      w.Close()

      fileReader.Close()
    End Sub

    ''' <summary>
    ''' Reads the count from t, then that many child elements; on a node other than tt nothing is
    ''' read.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
      On Error Resume Next
      Dim nome As String
      nome = reader.Name
      If nome = "tt" Then
        Dim num As Integer
        num = reader.GetAttribute("t")
        reader.ReadStartElement("tt")
        If num > 0 Then
          For i = 0 To num - 1
            Dim d As New clInletAirTemp
            d.ReadXml(reader)
            Add(d)
          Next
        End If

        If reader.Name = "tt" AndAlso reader.NodeType = XmlNodeType.EndElement Then
          reader.ReadEndElement()
        End If
      End If
    End Sub
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
      On Error Resume Next
      writer.WriteStartElement("tt")

      writer.WriteAttributeString("t", Count.ToString())

      For i = 0 To Count - 1
        Me.Item(i).WriteXml(writer)
      Next

      writer.WriteEndElement()

    End Sub
    Public Function Clone() As Object Implements System.ICloneable.Clone
      On Error Resume Next
      Dim mstream As New System.IO.MemoryStream()
      Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      binFormatter.Serialize(mstream, Me)

      mstream.Seek(0, System.IO.SeekOrigin.Begin)

      Clone = DirectCast(binFormatter.Deserialize(mstream), clInletAirTemps)

      mstream.Close()
    End Function

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
      Return Nothing
    End Function
  End Class


  <Serializable()>
  Public Class clInletAirTemp
    Implements ICloneable, IXmlSerializable

    Public Property TInl As Double

    Public Sub New()
    End Sub

    Public Sub ReadXml(reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
      On Error Resume Next
      Dim name As String
      name = reader.Name
      If name = "t" OrElse name = "ta" Then
        ' 999 marks a missing TInl.
        TInl = 999
        If reader.MoveToAttribute("TInl") = True Then
          ' Val parses a period-separated number, matching the Str output of WriteXml.
          TInl = Val(reader.GetAttribute("TInl"))
          reader.MoveToElement()
        End If

        ' Consumes the start tag; after a self-closing t, as WriteXml writes it, the reader is
        ' already on the next node, so the end check below does not fire.
        If (reader.Name = "t" OrElse reader.Name = "ta") AndAlso reader.NodeType = XmlNodeType.Element Then
          reader.ReadStartElement()
        End If

        If (reader.Name = "t" OrElse reader.Name = "ta") AndAlso reader.NodeType = XmlNodeType.EndElement Then
          reader.ReadEndElement()
        End If

      End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

      On Error Resume Next
      writer.WriteStartElement("t")

      ' Always written, so a saved value never falls back to the 999 default on reading.
      writer.WriteAttributeString("TInl", Str(TInl).Trim())

      writer.WriteEndElement()

    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
      On Error Resume Next
      Dim mstream As New System.IO.MemoryStream()
      Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

      binFormatter.Serialize(mstream, Me)

      mstream.Seek(0, System.IO.SeekOrigin.Begin)

      Clone = DirectCast(binFormatter.Deserialize(mstream), clInletAirTemp)

      mstream.Close()
    End Function

    Public Function GetSchema() As XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
      Return Nothing
    End Function

  End Class


End Namespace
