' Holds a photo-documentation report (title, description, layout choice, identifier and a list of
' chapters) and converts it to and from XML through IXmlSerializable. WriteXml emits a docfoto
' element whose children come in a fixed order. ReadXml reads them back by position in that same
' order and hands each capitolo element to the chapter's own ReadXml. A count of all photos is
' worked out on demand by walking the chapters and their paragraphs.
Namespace Archivio

    Public Class clDocumentazioneFotografica
        Implements Xml.Serialization.IXmlSerializable

        Enum TIPOLAYOUT
            UNO
            DUE
            TRE
        End Enum

        Public Property Layout As TIPOLAYOUT
        Public Property Titolo As String
        Public Property Descrizione As String
        Public Property Capitoli As List(Of clDocumentazioneFotograficaCapitolo)
        ''' <summary>
        ''' A fresh value is made for each new instance; ReadXml replaces it with the stored one, so
        ''' the identity survives a save and reload.
        ''' </summary>
        Public Property GUID As String = System.Guid.NewGuid().ToString()

        ''' <summary>
        ''' Adds the photo count of each chapter and of each of its paragraphs, skipping any
        ''' Fotografie list that is Nothing; for example, chapters with 3 and 0 photos plus one
        ''' paragraph with 4 give 7.
        ''' </summary>
        Public ReadOnly Property numeroFoto As Integer
            Get
                Dim n As Integer
                For Each c In Capitoli
                    If Not c.Fotografie Is Nothing Then n += c.Fotografie.Count
                    For Each p In c.Paragrafi
                        If Not p.Fotografie Is Nothing Then n += p.Fotografie.Count
                    Next
                Next
                Return n
            End Get
        End Property

        Public Sub New()
            Titolo = "Relazione di Bonus Smart"
            Capitoli = New List(Of clDocumentazioneFotograficaCapitolo)
        End Sub

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As Xml.XmlReader) Implements Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "docfoto" Then
                reader.ReadStartElement()
                ' Children are read by position, not by name, so they must stay in the order
                ' WriteXml writes them: titolo, descrizione, layout, guid; with On Error Resume
                ' Next, a failing step is skipped and reading goes on.
                Me.Titolo = reader.ReadElementContentAsString()
                Me.Descrizione = reader.ReadElementContentAsString()
                Me.Layout = reader.ReadElementString()
                Me.GUID = reader.ReadElementContentAsString()
                ' The chapter list is replaced before reading, so chapters present before the call
                ' are dropped; the loop relies on each chapter's ReadXml to move past its own
                ' element.
                Me.Capitoli = New List(Of clDocumentazioneFotograficaCapitolo)
                If reader.Name = "capitoli" Then
                    reader.ReadStartElement("capitoli")
                    Do While reader.Name = "capitolo"
                        Dim c As New clDocumentazioneFotograficaCapitolo
                        c.ReadXml(reader)
                        Me.Capitoli.Add(c)
                    Loop
                    If reader.Name = "capitoli" Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "docfoto" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(writer As Xml.XmlWriter) Implements Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("docfoto")

            writer.WriteElementString("titolo", Me.Titolo)
            writer.WriteElementString("descrizione", Me.Descrizione)
            writer.WriteElementString("layout", Me.Layout)
            writer.WriteElementString("guid", Me.GUID)
            writer.WriteStartElement("capitoli")
            For Each c In Me.Capitoli
                c.WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()

        End Sub

    End Class


End Namespace
