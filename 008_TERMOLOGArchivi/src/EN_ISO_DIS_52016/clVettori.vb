' Holds single monthly values and lists of them, and writes and reads them as compact XML by hand.
' A month value is an empty "v" element with short attributes. A vector value is a "vv" element
' whose "n" attribute gives the count, followed by one "v" per item. A comparison set is "vcc"
' laid out the same way plus a GUID. Reading trusts "n" for how many children to consume. Under On
' Error Resume Next, a failing statement is skipped and processing continues.
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace EN_ISO_DIS_52016
<Serializable()>
Public Class clEN_ISO_DIS_52016_MonthValue
    Implements IXmlSerializable, ICloneable
    Public Property Value As Double
    Public Property month As Integer
    Public Property year As Integer
    Public Property Description As String
    Public Property Symbol As String

    Public Function Clone() As Object Implements ICloneable.Clone
        Return MemberwiseClone()
    End Function

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Acts only when positioned on a "v" element. ReadStartElement below moves back from the
        ' attribute node to the element before consuming it.
        If reader.Name = "v" Then
            If reader.MoveToAttribute("m") Then month = reader.GetAttribute("m")
            If reader.MoveToAttribute("y") Then year = reader.GetAttribute("y")
            ' Val reads a period decimal separator and ignores leading blanks, matching what Str
            ' writes.
            If reader.MoveToAttribute("v") Then Value = Val(reader.GetAttribute("v"))
            If reader.MoveToAttribute("d") Then Description = reader.GetAttribute("d")
            If reader.MoveToAttribute("s") Then Symbol = reader.GetAttribute("s")

            ' For the empty element WriteXml produces, this consumes the whole element; the check
            ' below only matters for a "v" with a separate end tag.
            reader.ReadStartElement("v")
            If reader.Name = "v" And reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()

            End If
        End If
    End Sub
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("v")
        ' Str prefixes non-negative numbers with a space and always uses a period, e.g. 1.5
        ' becomes " 1.5".
        writer.WriteAttributeString("m", Str(month))
        writer.WriteAttributeString("y", Str(year))
        writer.WriteAttributeString("v", Str(Value))
        writer.WriteAttributeString("d", Description)
        writer.WriteAttributeString("s", Symbol)
        writer.WriteEndElement()
    End Sub
End Class

<Serializable()>
Public Class clEN_ISO_DIS_52016_VectorValue
    Inherits List(Of clEN_ISO_DIS_52016_MonthValue)
    Implements IXmlSerializable, ICloneable


    Public Property Description As String
    Public Property Symbol As String
    Public Property UM As String

    ''' <summary>
    ''' Deep copy: each item is cloned on its own, and Nothing entries stay Nothing, so the count
    ''' and positions match the original.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim value As New clEN_ISO_DIS_52016_VectorValue()
        value.Description = Description
        value.Symbol = Symbol
        value.UM = UM
        For Each item As clEN_ISO_DIS_52016_MonthValue In Me
            If item Is Nothing Then
                value.Add(Nothing)
            Else
                value.Add(CType(item.Clone(), clEN_ISO_DIS_52016_MonthValue))
            End If
        Next
        Return value
    End Function

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "vv" Then

            ' If "n" cannot be converted, lc stays 0 and no items are read.
            Dim lc As Integer = reader.GetAttribute("n")
            Symbol = reader.GetAttribute("s")
            Description = reader.GetAttribute("d")
            UM = reader.GetAttribute("u")

            reader.ReadStartElement("vv")
            If lc > 0 Then

                ' Reads exactly lc children in order; each ReadXml consumes one "v" and leaves the
                ' reader on the next node.
                For a As Integer = 0 To lc - 1
                    Dim calc As New clEN_ISO_DIS_52016_MonthValue
                    calc.ReadXml(reader)
                    Me.Add(calc)
                Next
            End If
            ' An empty "vv" (n="0") was already fully consumed by ReadStartElement, so only a
            ' non-empty one reaches this end tag.
            If reader.Name = "vv" AndAlso reader.NodeType = XmlNodeType.EndElement Then

                reader.ReadEndElement()

            End If

        End If
    End Sub
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("vv")
        writer.WriteAttributeString("n", Me.Count.ToString)
        writer.WriteAttributeString("s", Symbol)
        writer.WriteAttributeString("d", Description)
        writer.WriteAttributeString("u", UM)

        For i As Integer = 0 To Count - 1
            Me(i).WriteXml(writer)
        Next

        writer.WriteEndElement()
    End Sub

End Class
<Serializable()>
Public Class clEN_ISO_DIS_52016_VectorCompares
    Inherits List(Of clEN_ISO_DIS_52016_VectorCompare)

    Implements IXmlSerializable, ICloneable

    Public Property Description As String
    Public Property Symbol As String
    Public Property UM As String

    Public Property GUID As String
    ''' <summary>
    ''' Deep copy by a binary serialization round trip, so every item type must be
    ''' binary-serializable. New is not run, so the copy keeps the original GUID.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim memoryStream As New MemoryStream()
        Dim binaryFormatter As New BinaryFormatter()
        binaryFormatter.Serialize(memoryStream, Me)
        memoryStream.Seek(0, SeekOrigin.Begin)
        Dim value = CType(binaryFormatter.Deserialize(memoryStream), clEN_ISO_DIS_52016_VectorCompares)
        memoryStream.Close()
        Return value
    End Function
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' New instances get a fresh GUID, which ReadXml overwrites with the stored "g".
    ''' </summary>
    Public Sub New()
        MyBase.New()
        GUID = System.Guid.NewGuid.ToString
    End Sub

    ''' <summary>
    ''' Reads only the root element's attributes, not the items. Outputs are cleared first, so a
    ''' missing or unreadable file yields empty strings.
    ''' </summary>
    Public Shared Sub GetFileInfo(filename$, ByRef symbol$, ByRef description$, ByRef um$)
        ' per leggere solo le intestazioni file di dati
        On Error Resume Next
        symbol = ""
        description = ""
        um = ""
        ' verifica se il file esiste
        ' --------------------------
        If Not File.Exists(filename) Then Exit Sub
        On Error Resume Next
        Dim sr As New StreamReader(filename)
        Dim xr As New XmlTextReader(sr)
        ' With no resolver, external resources referenced by the file are not fetched.
        xr.XmlResolver = Nothing
        ' legge la prima riga
        xr.MoveToContent()
        If xr.Name = "vcc" Then

            xr.GetAttribute("n")
            symbol = xr.GetAttribute("s")
            description = xr.GetAttribute("d")
            um = xr.GetAttribute("u")

        End If
        xr.Close()
        sr.Close()
    End Sub

    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' At document start the reader has no node name; MoveToContent skips to the root, so this
        ' works on a whole file or a nested element.
        If reader.Name = "" Then reader.MoveToContent()

        If reader.Name = "vcc" Then

            Dim lc As Integer = reader.GetAttribute("n")
            Symbol = reader.GetAttribute("s")
            Description = reader.GetAttribute("d")
            UM = reader.GetAttribute("u")
            ' If "g" is absent, GetAttribute returns Nothing and GUID becomes Nothing.
            GUID = reader.GetAttribute("g")

            reader.ReadStartElement("vcc")
            If lc > 0 Then

                For a As Integer = 0 To lc - 1
                    Dim calc As New clEN_ISO_DIS_52016_VectorCompare
                    ' Each item's ReadXml must consume exactly one element for the next iteration
                    ' to start correctly.
                    calc.ReadXml(reader)
                    Me.Add(calc)
                Next
            End If
            If reader.Name = "vcc" AndAlso reader.NodeType = XmlNodeType.EndElement Then

                reader.ReadEndElement()

            End If

        End If
    End Sub
    ''' <summary>
    ''' "n" comes from Count, so ReadXml knows how many children follow.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("vcc")
        writer.WriteAttributeString("n", Me.Count.ToString)
        writer.WriteAttributeString("s", Symbol)
        writer.WriteAttributeString("d", Description)
        writer.WriteAttributeString("u", UM)
        writer.WriteAttributeString("g", GUID)


        For i As Integer = 0 To Count - 1
            Me(i).WriteXml(writer)
        Next

        writer.WriteEndElement()
    End Sub

End Class
End Namespace
