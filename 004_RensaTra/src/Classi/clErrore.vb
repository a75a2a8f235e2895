' Holds an error message with a numeric type, a link and a tag, and serializes itself to XML as
' one err element with txt, t, l and tag attributes. A plain string converts implicitly into an
' instance with type 0 and empty link and tag. Errors while reading or writing are swallowed,
' leaving whatever was already done in place.
Namespace Classi
<Serializable()> _
Public Class clErrore
    Implements System.Xml.Serialization.IXmlSerializable

#Region " Costruttori"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal errore As String)
        Me.New(errore, 0, String.Empty, String.Empty)
    End Sub
    Public Sub New(ByVal errore As String, ByVal tipo As Integer, ByVal link As String, ByVal tag As String)
        MyBase.New()

        Me.Text = errore
        Me.Tipo = tipo
        Me.Link = link
        Me.Tag = tag
    End Sub
#End Region

#Region " Proprietà "
    Public Property Text As String
    Public Property Tipo As Integer
    Public Property Link As String
    Public Property Tag As String

    Public Overloads Function ToString() As String
        Return Me.Text
    End Function

    ''' <summary>
    ''' Only Text is compared, so two errors with the same message but different Tipo, Link or Tag
    ''' count as equal. String.Equals also treats two Nothing texts as equal.
    ''' </summary>
    Public Shared Operator =(ByVal err1 As clErrore, ByVal err2 As clErrore) As Boolean
        Return String.Equals(err1.Text, err2.Text)
    End Operator

    Public Shared Operator <>(ByVal err1 As clErrore, ByVal err2 As clErrore) As Boolean
        Return Not String.Equals(err1.Text, err2.Text)
    End Operator

    Public Shared Widening Operator CType(ByVal errore As String) As clErrore
        Return New clErrore(errore)
    End Operator
#End Region

    Public Sub ReadXml(reader As Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error GoTo errore
        ' Only an err element is read; a wrapper element around it is entered first and closed
        ' afterwards. The
        ' attributes must be taken before ReadStartElement moves the reader past the start tag.
        Dim wrapped As Boolean = False
        reader.MoveToContent()
        If reader.Name <> "err" AndAlso reader.NodeType = Xml.XmlNodeType.Element Then
            ' An empty wrapper element is consumed and leaves all properties untouched.
            If reader.IsEmptyElement Then
                reader.Read()
                Exit Sub
            End If
            reader.ReadStartElement()
            reader.MoveToContent()
            wrapped = True
        End If
        If reader.Name = "err" Then
            Me.Text = reader.GetAttribute("txt")
            ' The attribute string is converted to Integer implicitly. A non-numeric value raises
            ' an error that ends the read with Text already set.
            Me.Tipo = reader.GetAttribute("t")
            Me.Link = reader.GetAttribute("l")
            Me.Tag = reader.GetAttribute("tag")
            reader.ReadStartElement("err")
            ' err is written as an empty element, so ReadStartElement has already consumed it. A
            ' separate end tag is read only when the element came with distinct start and end
            ' tags.
            If reader.Name = "err" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If
        If wrapped Then
            reader.MoveToContent()
            If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
        End If

        Exit Sub
errore:
        Exit Sub
    End Sub

    Public Sub WriteXml(writer As Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error GoTo errore
        writer.WriteStartElement("err")
        writer.WriteAttributeString("txt", Me.Text)
        writer.WriteAttributeString("t", Me.Tipo)
        writer.WriteAttributeString("l", Me.Link)
        writer.WriteAttributeString("tag", Me.Tag)
        writer.WriteEndElement()

        Exit Sub
errore:
        Exit Sub
    End Sub

    Public Function GetSchema() As Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
End Class
End Namespace
