''' <summary>
''' Holds a list of clGeneratoreBase_XML items and writes and reads it as XML by its own code.
''' WriteXml emits a "g_b" wrapper with one "g_bb" element per item and lets each item write its own
''' content. ReadXml accepts either those names or "Generatori_Base"/"Generatore_Base", building one
''' new item per child element. UsoCategoria and FindByGUID_XML scan the list in order.
''' </summary>
<Serializable()>
Public Class clCollezioneGeneratoreBase_XML
    Inherits List(Of clGeneratoreBase_XML)
    Implements Xml.Serialization.IXmlSerializable
    ''' <summary>
    ''' Stops at the first item with the given category; an empty list gives False.
    ''' </summary>
    Public Function UsoCategoria(categoriaGeneratore As clGeneratoreBase_XML.E_CATEGORIA_GENERATORE) As Boolean
        On Error Resume Next
        UsoCategoria = False
        For Each b As clGeneratoreBase_XML In Me
            If b.categoria = categoriaGeneratore Then Return True
        Next
        Return False
    End Function
    Public Overloads Sub Add(item As clGeneratoreBase_XML)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(index As Integer) As clGeneratoreBase_XML
        Get
            Return MyBase.Item(index)
        End Get
        Set(value As clGeneratoreBase_XML)
            MyBase.Item(index) = value
        End Set
    End Property
    Public Overloads Function Remove(item As clGeneratoreBase_XML) As Boolean
        Return MyBase.Remove(item)
    End Function
    ''' <summary>
    ''' Gives the first item whose GUID_XML matches, or Nothing.
    ''' </summary>
    Public Function FindByGUID_XML(GUID_XML As String) As clGeneratoreBase_XML
        For t As Integer = 0 To Count - 1
            If Me.Item(t).GUID_XML = GUID_XML Then Return Me.Item(t)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Removes the first item equal to the one at this index; any error, such as a bad index, is
    ''' ignored.
    ''' </summary>
    Public Overloads Sub Remove(indice As Integer)
        On Error Resume Next
        Me.Remove(Item(indice))
    End Sub
    Public Sub New()

    End Sub
    Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
        On Error GoTo 0
        ' Reads nothing unless the reader is on the wrapper element.
        If reader.Name = "g_b" OrElse reader.Name = "Generatori_Base" Then
            reader.ReadStartElement()
            ' The item's ReadXml sees only the inner content, since the start and end tags of each
            ' child are consumed here.
            While reader.Name = "g_bb" OrElse reader.Name = "Generatore_Base"
                reader.ReadStartElement()
                Dim m As New clGeneratoreBase_XML
                m.ReadXml(reader)
                Add(m)
                m = Nothing
                reader.ReadEndElement()
            End While
            If reader.Name = "g_b" OrElse reader.Name = "Generatori_Base" Then reader.ReadEndElement()
        End If
    End Sub
    Public Overloads Sub WriteXml(ByVal writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("g_b")
        For Each m As clGeneratoreBase_XML In Me
            writer.WriteStartElement("g_bb")
            m.WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
    End Sub
End Class
