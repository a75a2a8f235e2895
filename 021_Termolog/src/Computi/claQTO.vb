' Keeps a list of quantity entries, each a Double plus an E_QTO kind, and stores it as XML. The
' root element is "qto", with an "n" attribute giving the entry count, and it holds one "q"
' element per entry, with "v" for the value and "t" for the kind. Salva writes the list to a file
' through WriteXml. Carica reads it back through ReadXml, and only if the file exists. Clone
' copies each entry, so the copy shares no clQTO objects with the original.
Imports System.Xml.Serialization
Imports System.Xml

Namespace Computi
Public Class clQTOs
    Inherits List(Of clQTO)
    Implements IXmlSerializable
    Implements ICloneable

    ''' <summary>
    ''' Each entry is copied through its own Clone, and Nothing entries stay Nothing, so the copy
    ''' has the same count and order as the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        Dim copy As New clQTOs
        For Each q As clQTO In Me
            copy.Add(If(q Is Nothing, Nothing, CType(q.Clone(), clQTO)))
        Next

        Return copy

    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

        On Error Resume Next

        ' The reader must already sit on the "qto" element. Otherwise nothing is read, and the
        ' list keeps whatever it held before.
        If reader.Name = "qto" Then


            ' N. elementi.
            Dim n As Integer = CInt(reader.GetAttribute("n"))

            reader.ReadStartElement()

            ' Exactly n children are read, and each clQTO.ReadXml consumes its own "q" element.
            ' Loaded items are appended, so existing entries remain. For example, n="2" adds two
            ' entries before the closing tag.
            For i As Integer = 1 To n

                Dim obj As New clQTO
                obj.ReadXml(reader)


                Add(obj)


            Next

            ' An empty element such as <qto n="0"/> has no separate end tag, so the end tag is
            ' consumed only when the reader is on one.
            If reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End If

    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

        On Error Resume Next

        ' The count is written before the children because ReadXml uses it as the loop bound.
        writer.WriteStartElement("qto")

        ' N. Elementi
        writer.WriteAttributeString("n", Count.ToString)

        ' Scrive tutti gli oggetti.
        For Each c As clQTO In Me
            c.WriteXml(writer)
        Next

        writer.WriteEndElement()

    End Sub

    Public Sub Salva(ByVal nomeFile As String)

        On Error Resume Next

        ' An existing file is overwritten. The XML writer is closed before the stream it wraps.
        Dim sw As New IO.StreamWriter(nomeFile)
        Dim xw As New XmlTextWriter(sw)

        WriteXml(xw)

        xw.Close()
        sw.Close()

    End Sub

    Public Sub Carica(ByVal nomeFile As String)

        On Error Resume Next

        Dim fi As New IO.FileInfo(nomeFile)
        If Not fi.Exists Then Return

        Dim sr As New IO.StreamReader(nomeFile)
        Dim xr As New XmlTextReader(sr)
        ' With the resolver set to Nothing, the reader does not fetch external resources such as
        ' DTDs. MoveToContent skips the declaration, so ReadXml sees the root element's name.
        xr.XmlResolver = Nothing

        xr.MoveToContent()
        ReadXml(xr)

        xr.Close()
        sr.Close()
    End Sub
End Class
Public Class clQTO
    Implements IXmlSerializable
    Implements ICloneable

    Public Property Quantita As Double
    Public Property Tipo As E_QTO

    Public Function Clone() As Object Implements System.ICloneable.Clone

        Dim copy As New clQTO(Quantita, Tipo)

        Return copy

    End Function

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub ReadXml(ByVal reader As XmlReader) Implements IXmlSerializable.ReadXml

        On Error Resume Next

        If reader.Name = "q" Then

            ' Str and Val both use a dot as the decimal separator whatever the culture, so values
            ' round-trip. Str adds a leading space for non-negative numbers, hence the Trim on
            ' writing, for example 12.5 becomes " 12.5", then "12.5". CStr writes the kind as its
            ' number, and Val reads it back.
            Quantita = Val(reader.GetAttribute("v"))
            Tipo = Val(reader.GetAttribute("t"))

            reader.ReadStartElement()

            If reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End If

    End Sub

    Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml

        On Error Resume Next

        writer.WriteStartElement("q")

        writer.WriteAttributeString("v", Str(Quantita).Trim)
        writer.WriteAttributeString("t", CStr(Tipo))

        writer.WriteEndElement()

    End Sub

    Public Enum E_QTO
        NonAssegnato = 0
        Area = 1
        Numero = 2
        Base = 3
        Altezza = 4
        Utente = 5
        Volume = 6
        Perimetro = 7
    End Enum

    Public Sub New() 'necessario per serializzazione

    End Sub

    ''' <summary>
    ''' Builds an entry directly from a value and a kind. Clone uses it.
    ''' </summary>
    Public Sub New(ByVal valore As Double, ByVal _tipo As E_QTO)
        Quantita = valore
        Tipo = _tipo
    End Sub
End Class
End Namespace
