' Represents one attachment record with a description, notes, date, author, image path, category
' and a GUID that is generated on creation. It reads and writes itself as a single "Allegato" XML
' element with one child element per property. ReadXml expects the children in exactly the order
' WriteXml writes them, so the two methods must change together. Clone gives an independent copy
' of the record.
Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Namespace Global.TERMOLOG.Archivi.Allegati
Public Class clAllegato
    Implements System.ICloneable
    Implements IXmlSerializable

    Public Property ID As Int32
    Public Property Descrizione As String
    Public Property Note As String
    Public Property Data As Date
    Public Property Autore As String
    Public Property Immagine As String
    Public Property [GUID] As String
    Public Property Categoria As String

#Region "Serializzazione"

    ''' <summary>
    ''' Returning Nothing here is what IXmlSerializable expects, since the element layout is fixed
    ''' by WriteXml and ReadXml.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' Because of On Error Resume Next, a write that fails is skipped and the remaining
        ' elements are still written.
        On Error Resume Next
        writer.WriteStartElement("Allegato")
        writer.WriteElementString("ID", ID)
        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("Note", Note)
        writer.WriteElementString("Data", Data)
        writer.WriteElementString("Autore", Autore)
        writer.WriteElementString("Immagine", Immagine)

        writer.WriteElementString("GUID", [GUID])
        writer.WriteElementString("Categoria", Categoria)

        writer.WriteEndElement()
    End Sub

    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' When the reader has not yet moved to any node, Name is empty, so MoveToContent moves it
        ' to the first content node.
        If reader.Name = "" Then reader.MoveToContent()
        If reader.Name = "Allegato" Then
            reader.ReadStartElement("Allegato")
            ' Each ReadElementString must find the element it names at the current position. When
            ' it does not, the error is skipped and that property keeps its previous value.
            ID = reader.ReadElementString("ID")
            Descrizione = reader.ReadElementString("Descrizione")
            Note = reader.ReadElementString("Note")
            Data = reader.ReadElementString("Data")
            Autore = reader.ReadElementString("Autore")
            Immagine = reader.ReadElementString("Immagine")

            [GUID] = reader.ReadElementString("GUID")
            Categoria = reader.ReadElementString("Categoria")
            reader.ReadEndElement()
        End If
    End Sub

#End Region

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' Every property is a value type or a String, so a MemberwiseClone copy changes
        ' independently of the original; the clone keeps the same GUID.
        Clone = Me.MemberwiseClone()
    End Function

    Public Sub New()
        ' Each new instance gets a fresh GUID; ReadXml replaces it with the stored one.
        [GUID] = System.Guid.NewGuid().ToString
    End Sub
End Class
End Namespace
