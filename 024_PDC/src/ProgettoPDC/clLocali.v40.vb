' Keeps an ordered list of clLocale objects, with helpers that total their S and V values and look
' one up by guid. It is stored as a "lo" element with an "n" count attribute, read and written the
' same way as the "ds" list. Clone makes a deep copy through binary serialization.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Serialization

Namespace ProgettoPDC
<Serializable()> _
Partial Public Class clLocali
    Inherits List(Of clLocale)
    Implements System.ICloneable
    Implements IXmlSerializable

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Sums S over all items, and an empty list gives 0. Vtot works the same way over V.
    ''' </summary>
    Public Overloads Function Stot() As Single
        Dim r As Single

        For Each item As clLocale In Me
            r += item.S
        Next

        Return r
    End Function
    Public Overloads Function Vtot() As Single
        Dim r As Single

        For Each item As clLocale In Me
            r += item.V
        Next

        Return r
    End Function
    ''' <summary>
    ''' Shadows hides List.Find, which takes a predicate. This version returns the first item whose
    ''' guid equals _guid, or Nothing when none does.
    ''' </summary>
    Public Shadows Function Find(ByVal _guid As String) As clLocale
        For Each item As clLocale In Me
            If item.guid = _guid Then
                Return item
            End If
        Next

        Return Nothing

    End Function


    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements IXmlSerializable.ReadXml

        If reader.Name = "" Then reader.MoveToContent()

        If reader.Name = "lo" Then
            Dim cl As Integer = reader.GetAttribute("n")
            reader.ReadStartElement("lo")
            ' Exactly n clLocale children are read, each by its own ReadXml, so the count must
            ' match the children written.
            For i = 1 To cl
                Dim obj As New clLocale

                obj.ReadXml(reader)

                Me.Add(obj)
            Next
            If reader.Name = "lo" Then
                If reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
        End If
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements IXmlSerializable.WriteXml

        writer.WriteStartElement("lo")
        writer.WriteAttributeString("n", Me.Count.ToString)

        For Each item As clLocale In Me
            item.WriteXml(writer)
        Next
        writer.WriteEndElement()

    End Sub
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next

        Dim ms As MemoryStream
        Dim bf As BinaryFormatter
        Dim obj As clLocali
        On Error Resume Next

        ms = New MemoryStream()
        bf = New BinaryFormatter()
        ' BinaryFormatter requires every object reachable from the list to be serializable. If a
        ' step fails, the error is skipped and obj may be returned as Nothing.
        bf.Serialize(ms, Me)
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        obj = CType(bf.Deserialize(ms), clLocali)
        ms.Close()

        Return obj

    End Function


End Class
End Namespace
