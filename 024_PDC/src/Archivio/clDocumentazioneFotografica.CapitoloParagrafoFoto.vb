' Models a photo documentation tree of chapters, paragraphs and photos and saves it as nested XML
' through hand-written IXmlSerializable methods. A chapter holds its own photos and a list of
' paragraphs, and each paragraph holds photos, so WriteXml on a chapter calls down into every
' paragraph and photo, while ReadXml builds new child objects in the same nesting. Each ReadXml
' takes its text fields by position, not by tag name, so the field order in WriteXml and ReadXml
' has to stay the same.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Archivio

    Public Class clDocumentazioneFotograficaCapitolo
        Implements IXmlSerializable
        ''' <summary>
        ''' Permission levels, stored in XML as their integer value; paragraphs use this enum too.
        ''' ReadXml assigns whatever integer it finds, with no check that it lies between 0 and 6.
        ''' </summary>
        Enum E_PERMESSI
            foto = 0
            testo = 1
            foto_e_testo = 2
            bloccato = 3
            tabellaVincoli = 4
            tabellaA = 5
            tabellaB = 6
        End Enum
        Public Property Nome As String = ""
        Public Property Descrizione As String = ""
        Public Property Codice As String = ""

        Public Property Fotografie As List(Of clDocumentazioneFotograficaFoto) = New List(Of clDocumentazioneFotograficaFoto)
        Public Property Paragrafi As List(Of clDocumentazioneFotograficaParagrafo) = New List(Of clDocumentazioneFotograficaParagrafo)
        ''' <summary>
        ''' Each new instance gets a fresh identifier, and ReadXml replaces it with the stored one,
        ''' so the value survives a save and reload.
        ''' </summary>
        Public Property GUID As String = System.Guid.NewGuid.ToString
        ''' <summary>
        ''' Also the value ReadXml falls back to when the file has no permessi element.
        ''' </summary>
        Public Property Permessi As E_PERMESSI = E_PERMESSI.foto_e_testo

        Public Property PermettiCopia As Boolean
        Public Sub New()

        End Sub
        Public Sub New(_Nome As String)
            Nome = _Nome
        End Sub
        Public Sub New(_Nome As String, _descrizione As String)
            Nome = _Nome
            Descrizione = _descrizione
        End Sub
        Public Sub New(_Nome As String, _descrizione As String, _codice As String)
            Nome = _Nome
            Descrizione = _descrizione
            Codice = _codice
        End Sub
        Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Does nothing unless the reader is on the capitolo element. On success the reader is left
        ''' on the node after the chapter, and any exception reaches the caller.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error GoTo 0
            If reader.Name = "capitolo" Then
                reader.ReadStartElement()
                ' The four fields are taken in order, whatever their tag names, matching the order
                ' WriteXml uses: codice, descrizione, nome, guid.
                Codice = reader.ReadElementContentAsString
                Descrizione = reader.ReadElementContentAsString
                Nome = reader.ReadElementContentAsString
                GUID = reader.ReadElementContentAsString
                ' Permessi is optional on read, so a file without it loads with foto_e_testo.
                If reader.Name = "permessi" Then
                    Permessi = reader.ReadElementContentAsInt
                Else
                    Permessi = E_PERMESSI.foto_e_testo
                End If
                ' The lists are replaced, not appended to, so reading into a reused object drops
                ' its earlier photos and paragraphs.
                Fotografie = New List(Of clDocumentazioneFotograficaFoto)
                ' Each foto element goes to the photo's own ReadXml, which consumes the whole
                ' element and leaves the reader on the next sibling. The loop stops at the first
                ' node not named foto. For an empty fotos element, ReadStartElement already moves
                ' past it, so no end tag is read.
                If reader.Name = "fotos" Then
                    reader.ReadStartElement("fotos")
                    While reader.Name = "foto"
                        Dim f As New clDocumentazioneFotograficaFoto
                        f.ReadXml(reader)
                        Fotografie.Add(f)
                    End While
                    If reader.Name = "fotos" Then reader.ReadEndElement()
                End If
                Paragrafi = New List(Of clDocumentazioneFotograficaParagrafo)
                If reader.Name = "paragrafi" Then
                    reader.ReadStartElement("paragrafi")
                    While reader.Name = "paragrafo"
                        Dim f As New clDocumentazioneFotograficaParagrafo
                        f.ReadXml(reader)
                        Paragrafi.Add(f)
                    End While
                    If reader.Name = "paragrafi" Then reader.ReadEndElement()
                End If
                If reader.Name = "capitolo" Then reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Writes the chapter fields, then its photos, then each paragraph with its photos, in the
        ''' order ReadXml expects. The fotos and paragrafi wrappers are written even when the lists
        ''' are empty.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            ' Any exception stops writing and reaches the caller.
            On Error GoTo 0
            writer.WriteStartElement("capitolo")
            writer.WriteElementString("codice", codice)
            writer.WriteElementString("descrizione", descrizione)
            writer.WriteElementString("nome", nome)
            writer.WriteElementString("guid", GUID)
            ' VB's implicit conversion of the enum to String gives its number, so foto_e_testo is
            ' written as "2", which ReadElementContentAsInt reads back.
            writer.WriteElementString("permessi", permessi)
            writer.WriteStartElement("fotos")
            For Each p In Fotografie
                p.WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteStartElement("paragrafi")
            For Each p In Paragrafi
                p.WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()

        End Sub

    End Class
    ''' <summary>
    ''' Uses the same fields and XML layout as a chapter, but holds only photos, with no nested
    ''' paragraphs.
    ''' </summary>
    Public Class clDocumentazioneFotograficaParagrafo
        Implements IXmlSerializable
        Public Property Nome As String = ""
        Public Property Descrizione As String = ""
        Public Property Codice As String = ""

        Public Property Fotografie As List(Of clDocumentazioneFotograficaFoto) = New List(Of clDocumentazioneFotograficaFoto)
        Public Property GUID As String = System.Guid.NewGuid.ToString
        Public Property Permessi As clDocumentazioneFotograficaCapitolo.E_PERMESSI = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo

        ''' <summary>
        ''' As with the chapter's flag, this is not part of the XML.
        ''' </summary>
        Public Property PermettiCopia As Boolean
        Public Sub New()

        End Sub
        Public Sub New(_Nome As String)
            Nome = _Nome
        End Sub
        Public Sub New(_Nome As String, _descrizione As String)
            Nome = _Nome
            Descrizione = _descrizione
        End Sub
        Public Sub New(_Nome As String, _descrizione As String, _codice As String)
            Nome = _Nome
            Descrizione = _descrizione
            Codice = _codice
        End Sub
        Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Mirrors the chapter reader: positional fields, an optional permessi that defaults to
        ''' foto_e_testo, then a freshly built photo list.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error GoTo 0
            If reader.Name = "paragrafo" Then
                reader.ReadStartElement()
                Codice = reader.ReadElementContentAsString
                Descrizione = reader.ReadElementContentAsString
                Nome = reader.ReadElementContentAsString
                GUID = reader.ReadElementContentAsString
                If reader.Name = "permessi" Then
                    Permessi = reader.ReadElementContentAsInt
                Else
                    Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
                End If
                Fotografie = New List(Of clDocumentazioneFotograficaFoto)
                If reader.Name = "fotos" Then
                    reader.ReadStartElement("fotos")
                    While reader.Name = "foto"
                        Dim f As New clDocumentazioneFotograficaFoto
                        f.ReadXml(reader)
                        Fotografie.Add(f)
                    End While
                    If reader.Name = "fotos" Then reader.ReadEndElement()
                End If
                If reader.Name = "paragrafo" Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error GoTo 0
            writer.WriteStartElement("paragrafo")
            writer.WriteElementString("codice", codice)
            writer.WriteElementString("descrizione", descrizione)
            writer.WriteElementString("nome", nome)
            writer.WriteElementString("guid", GUID)
            writer.WriteElementString("permessi", Permessi)
            writer.WriteStartElement("fotos")
            For Each p In Fotografie
                p.WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()

        End Sub

    End Class

    ''' <summary>
    ''' Leaf of the tree: a photo reference with text fields and a URL. Unlike the other two
    ''' classes, its strings start as Nothing, and it has no GUID or permissions.
    ''' </summary>
    Public Class clDocumentazioneFotograficaFoto
        Implements ICloneable
        Implements IXmlSerializable
        Public Property Nome As String
        Public Property Descrizione As String
        Public Property Codice As String

        Public Property URL As String
        Public Sub New()

        End Sub
        Public Sub New(_Nome As String)
            Nome = _Nome
        End Sub
        ''' <summary>
        ''' Takes the URL first, unlike the name-first constructors of chapters and paragraphs.
        ''' </summary>
        Public Sub New(_url As String, _nome As String)
            URL = _url
            Nome = _nome
        End Sub
        ''' <summary>
        ''' Sets URL, description and code, but leaves Nome unset.
        ''' </summary>
        Public Sub New(_url As String, _descrizione As String, _codice As String)
            URL = _url
            Descrizione = _descrizione
            Codice = _codice
        End Sub
        ''' <summary>
        ''' Copies the four string properties into a new photo. Strings are immutable, so the copy
        ''' and the original can then change independently.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim f As New clDocumentazioneFotograficaFoto
            f.Codice = Codice
            f.Descrizione = Descrizione
            f.Nome = Nome
            f.URL = URL
            Return f
        End Function

        Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Runs only when the reader is on a foto start tag, so a foto end tag is ignored. It reads
        ''' the four fields by position, in the order WriteXml writes them, and consumes the closing
        ''' tag.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error GoTo 0
            If reader.Name = "foto" And reader.NodeType = XmlNodeType.Element Then
                reader.ReadStartElement()
                Codice = reader.ReadElementContentAsString
                Descrizione = reader.ReadElementContentAsString
                Nome = reader.ReadElementContentAsString
                URL = reader.ReadElementContentAsString
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error GoTo 0
            writer.WriteStartElement("foto")
            writer.WriteElementString("codice", codice)
            writer.WriteElementString("descrizione", descrizione)
            writer.WriteElementString("nome", nome)
            writer.WriteElementString("url", URL)
            writer.WriteEndElement()
        End Sub

    End Class

End Namespace
