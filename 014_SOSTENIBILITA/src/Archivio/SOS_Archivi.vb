Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.XPath
Imports Newtonsoft.Json
Imports BRALEREX.GEO
Imports BRALEREX.MATERIALI
Imports BRALEREX.EDIFICI
Imports BRALEREX.EDIFICI.ENERGIA
Imports BRALEREX.EDIFICI.ENERGIA.SEZIONE_3.ARCH
Imports BRALEREX.EDIFICI.ENERGIA.SEZIONE_4
Imports BRALEREX.EDIFICI.ENERGIA.COMPONENTI
Imports BRALEREX.ENERGIA.TERMO
Imports SOSTENIBILITA.CALCOLO.QUADRI_SINTESI
Imports System.Security.Cryptography


Namespace Archivio
    ''' <summary>
    ''' Classe che gestisce la DOCUMENTAZIONE FOTOGRAFICA
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clDocumentazioneFotografica
        Implements IXmlSerializable

        Public Property Layout As TIPOLAYOUT

        Public Property Titolo As String

        Public Property Descrizione As String

        ''' <summary>
        ''' Elenco dei capitoli che compongono la documentazione fotografica
        ''' </summary>
        ''' <remarks></remarks> 
        Public Property Capitoli() As List(Of clDocumentazioneFotograficaCapitolo)


        ''' <summary>
        ''' Ritorna un identificativo univoco della classe
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GUID As String = System.Guid.NewGuid.ToString


        ''' <summary>
        ''' costruttore della classe
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()

            ' A new report starts with this title and an empty chapter list.
            Me.Titolo = "Relazione di sostenibilità"
            Me.Capitoli = New List(Of clDocumentazioneFotograficaCapitolo)
        End Sub


        ''' <summary>
        ''' The values are saved to XML as numbers, so renumbering them changes how existing files
        ''' load.
        ''' </summary>
        Public Enum TIPOLAYOUT
            UNO = 0
            DUE = 1
            TRE = 2
        End Enum


        ''' <summary>
        ''' funzione per la serializzazione XML
        ''' </summary>
        ''' <returns>cheam lo schema</returns>
        ''' <remarks></remarks>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' funzione per la lettura XML
        ''' </summary>
        ''' <param name="reader">processo di lettura xml</param>
        ''' <remarks></remarks>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Any failing statement is skipped and reading goes on, so a damaged file gives a
            ' partly filled object and no exception.
            On Error Resume Next
            If reader.Name = "docfoto" Then
                reader.ReadStartElement()

                ' Fields are read by position and not by element name. The order must stay titolo,
                ' descrizione, layout, guid, as in WriteXml.
                Me.Titolo = reader.ReadElementContentAsString
                Me.Descrizione = reader.ReadElementContentAsString

                ' Layout is stored as its numeric value and converted back from that text.
                Me.Layout = reader.ReadElementString

                ' This replaces the GUID made at construction, so the identifier is kept across
                ' save and load.
                Me.GUID = reader.ReadElementContentAsString

                Me.Capitoli = New List(Of clDocumentazioneFotograficaCapitolo)
                If reader.Name = "capitoli" Then
                    reader.ReadStartElement("capitoli")
                    ' Each chapter's ReadXml must leave the reader past its own closing tag, or
                    ' this loop does not advance.
                    Do While reader.Name = "capitolo"
                        Dim mmm As New clDocumentazioneFotograficaCapitolo
                        'riempio l'oggetto
                        mmm.ReadXml(reader)
                        'lo aggiungo alla lista
                        Me.Capitoli.Add(mmm)
                    Loop
                    ' With no chapters the writer produces an empty <capitoli />. ReadStartElement
                    ' already consumes all of it, so there is no end tag to read.
                    If reader.Name = "capitoli" Then
                        reader.ReadEndElement()
                    End If
                End If


                If reader.Name = "docfoto" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        ''' <summary>
        ''' funzione per la scrittura in un file XML
        ''' </summary>
        ''' <param name="writer">processo di scrittura</param>
        ''' <remarks></remarks>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error GoTo 0
            writer.WriteStartElement("docfoto")
            writer.WriteElementString("titolo", Me.Titolo)
            writer.WriteElementString("descrizione", Me.Descrizione)
            ' The enum is written as its number, for example DUE is written as "1".
            writer.WriteElementString("layout", Me.Layout)
            writer.WriteElementString("guid", Me.GUID)
            ' The chapter list is always written, even when empty, so ReadXml finds it in the
            ' expected position.
            writer.WriteStartElement("capitoli")
            For Each mmm In Me.Capitoli
                mmm.WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Sub
    End Class

    ''' <summary>
    ''' Gestisce i capitoli della documentazione fotografica
    ''' </summary>
    ''' <remarks></remarks>
    Public Class clDocumentazioneFotograficaCapitolo
        Implements IXmlSerializable

        ''' <summary>
        ''' Titolo del capitolo utilizzato come titolo del capitolo stesso
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Nome As String = ""


        ''' <summary>
        ''' Testo completo del capitolo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Descrizione As String = ""


        ''' <summary>
        ''' Nome interno al capitolo. Identifica univocamente il capitolo tra i capitoli presenti
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Codice As String = ""


        ''' <summary>
        ''' elenco delle fotografie che fanno parte del capitolo. Le fotografie non contengono un loro id ma sono individuate dal loro contenuto
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Fotografie As New List(Of clDocumentazioneFotograficaFoto)

        ''' <summary>
        ''' elenco dei paragrafi presenti nel capitolo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Paragrafi As New List(Of clDocumentazioneFotograficaParagrafo)

        ''' <summary>
        ''' Ritorna un identificativo univoco della classe
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GUID As String = System.Guid.NewGuid.ToString

        ''' <summary>
        ''' elenco dei permessi del capitolo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Permessi As E_PERMESSI = E_PERMESSI.foto_e_testo

        ''' <summary>
        ''' This is not written by WriteXml, so after loading it is False.
        ''' </summary>
        Public Property PermettiCopia As Boolean

        ''' <summary>
        ''' costruttore classico
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()


        End Sub

        ''' <summary>
        ''' costruttore con valorizzazione del nome
        ''' </summary>
        ''' <param name="_Nome"></param>
        ''' <remarks></remarks>
        Public Sub New(_Nome As String)
            Me.Nome = _Nome
        End Sub

        ''' <summary>
        ''' costruttore con valorizzazione del nome e della descrizione
        ''' </summary>
        ''' <param name="_Nome"></param>
        ''' <param name="_descrizione"></param>
        ''' <remarks></remarks>
        Public Sub New(_Nome As String, _descrizione As String)
            Me.Nome = _Nome
            Me.Descrizione = _descrizione
        End Sub

        ''' <summary>
        ''' costruttore con valorizzazione del nome, della descrizione e del codice
        ''' </summary>
        ''' <param name="_Nome"></param>
        ''' <param name="_descrizione"></param>
        ''' <param name="_codice"></param>
        ''' <remarks></remarks>
        Public Sub New(_Nome As String, _descrizione As String, _codice As String)
            Me.Nome = _Nome
            Me.Descrizione = _descrizione
            Me.Codice = _codice
        End Sub


        ''' <summary>
        ''' definisce i permessi del paragrafo
        ''' </summary>
        ''' <remarks></remarks>
        Public Enum E_PERMESSI
            ''' <summary>
            ''' Permissions are saved as these numbers, for both chapters and paragraphs. Changing a
            ''' value changes how existing files load.
            ''' </summary>
            foto = 0
            testo = 1
            foto_e_testo = 2
            bloccato = 3
            tabellaVincoli = 4
            tabellaA = 5
            tabellaB = 6

        End Enum


        ''' <summary>
        ''' funzione per la serializzazione XML
        ''' </summary>
        ''' <returns>cheam lo schema</returns>
        ''' <remarks></remarks>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' funzione per la lettura XML
        ''' </summary>
        ''' <param name="reader">processo di lettura xml</param>
        ''' <remarks></remarks>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Any exception stops reading and reaches the caller, so a damaged chapter is not
            ' loaded as if whole.
            On Error GoTo 0
            If reader.Name = "capitolo" Then
                reader.ReadStartElement()

                ' Fields are read by position, and the order must stay codice, descrizione, nome,
                ' guid as in WriteXml.
                Me.Codice = reader.ReadElementContentAsString
                Me.Descrizione = reader.ReadElementContentAsString

                Me.Nome = reader.ReadElementContentAsString

                Me.GUID = reader.ReadElementContentAsString

                'devo capire se è presente il tag key... così funziona senza peso la conversione... Da cambiare in tutti i tag successivi... (forse)

                If reader.Name = "permessi" Then
                    Me.Permessi = reader.ReadElementContentAsInt
                Else
                    Me.Permessi = E_PERMESSI.foto_e_testo
                End If

                ' Photos and paragraphs are replaced and not merged, so reading twice does not
                ' duplicate entries.
                Me.Fotografie = New List(Of clDocumentazioneFotograficaFoto)
                If reader.Name = "fotos" Then
                    reader.ReadStartElement("fotos")
                    Do While reader.Name = "foto"

                        Dim mmm As New clDocumentazioneFotograficaFoto
                        'riempio l'oggetto
                        mmm.ReadXml(reader)
                        'lo aggiungo alla lista
                        Me.Fotografie.Add(mmm)
                    Loop
                    ' An empty <fotos /> is fully consumed by ReadStartElement, so the end tag is
                    ' read only if present.
                    If reader.Name = "fotos" Then
                        reader.ReadEndElement()
                    End If
                End If

                'devo capire se è presente 

                Me.Paragrafi = New List(Of clDocumentazioneFotograficaParagrafo)
                If reader.Name = "paragrafi" Then
                    reader.ReadStartElement("paragrafi")
                    Do While reader.Name = "paragrafo"
                        Dim paragrafo = New clDocumentazioneFotograficaParagrafo
                        paragrafo.ReadXml(reader)
                        Me.Paragrafi.Add(paragrafo)
                    Loop
                    ' An empty <paragrafi /> has no separate end tag, so the end tag is read only
                    ' if present.
                    If reader.Name = "paragrafi" Then
                        reader.ReadEndElement()
                    End If

                End If

                If reader.Name = "capitolo" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub


        ''' <summary>
        ''' funzione per la scrittura in un file XML
        ''' </summary>
        ''' <param name="writer">processo di scrittura</param>
        ''' <remarks></remarks>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error GoTo 0
            writer.WriteStartElement("capitolo")
            writer.WriteElementString("codice", Me.Codice)
            writer.WriteElementString("descrizione", Me.Descrizione)
            writer.WriteElementString("nome", Me.Nome)
            writer.WriteElementString("guid", Me.GUID)

            ' The permission is written as its number, for example bloccato is written as "3", and
            ' ReadXml reads it back as an integer.
            writer.WriteElementString("permessi", Me.Permessi)




            writer.WriteStartElement("fotos")
            For Each mmm In Me.Fotografie
                mmm.WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("paragrafi")
            For Each paragrafo In Me.Paragrafi
                paragrafo.WriteXml(writer)
            Next
            writer.WriteEndElement()


            writer.WriteEndElement()
        End Sub

    End Class


    ''' <summary>
    ''' Gestisce i paragrafi che compongono il capitolo
    ''' </summary>
    ''' <remarks></remarks>

    Public Class clDocumentazioneFotograficaParagrafo
        Implements IXmlSerializable

        ''' <summary>
        ''' Titolo del paragrafo utilizzato come titolo del paragrafo stesso
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Nome As String = ""


        ''' <summary>
        ''' Testo completo del paragrafo
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Descrizione As String = ""


        ''' <summary>
        ''' Nome interno al paragrafo. Identifica univocamente il paragrafo tra i paragrafi presenti
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Codice As String = ""


        ''' <summary>
        ''' elenco delle fotografie che fanno parte del paragrafo. Le fotografie non contengono un loro id ma sono individuate dal loro contenuto
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Fotografie As New List(Of clDocumentazioneFotograficaFoto)

        ''' <summary>
        ''' Ritorna un identificativo univoco della classe
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GUID As String = System.Guid.NewGuid.ToString


        ''' <summary>
        ''' elenco dei permessi del paragrafo
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Permessi As clDocumentazioneFotograficaCapitolo.E_PERMESSI = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo

        ''' <summary>
        ''' This is not written by WriteXml, so after loading it is False.
        ''' </summary>
        Public Property PermettiCopia As Boolean

        ''' <summary>
        ''' costruttore classico
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()


        End Sub

        ''' <summary>
        ''' costruttore con valorizzazione del Nome
        ''' </summary>
        ''' <param name="_Nome"></param>
        ''' <remarks></remarks>
        Public Sub New(_Nome As String)
            Me.Nome = _Nome
        End Sub

        ''' <summary>
        ''' costruttore con valorizzazione del Nome e della Descrizione
        ''' </summary>
        ''' <param name="_Nome"></param>
        ''' <param name="_descrizione"></param>
        ''' <remarks></remarks>
        Public Sub New(_Nome As String, _descrizione As String)
            Me.Nome = _Nome
            Me.Descrizione = _descrizione
        End Sub

        ''' <summary>
        ''' costruttore con valorizzazione del Nome, della Descrizione e del codice
        ''' </summary>
        ''' <param name="_Nome"></param>
        ''' <param name="_descrizione"></param>
        ''' <param name="_codice"></param>
        ''' <remarks></remarks>
        Public Sub New(_Nome As String, _descrizione As String, _codice As String)
            Me.Nome = _Nome
            Me.Descrizione = _descrizione
            Me.Codice = _codice
        End Sub

        ''' <summary>
        ''' funzione per la serializzazione XML
        ''' </summary>
        ''' <returns>cheam lo schema</returns>
        ''' <remarks></remarks>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' funzione per la lettura XML
        ''' </summary>
        ''' <param name="reader">processo di lettura xml</param>
        ''' <remarks></remarks>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Any exception stops reading and reaches the caller, so a damaged paragraph is not
            ' loaded as if whole.
            On Error GoTo 0
            If reader.Name = "paragrafo" Then
                reader.ReadStartElement()

                ' Fields are read by position, in the order codice, descrizione, nome, guid, as
                ' WriteXml writes them.
                Me.Codice = reader.ReadElementContentAsString
                Me.Descrizione = reader.ReadElementContentAsString

                Me.Nome = reader.ReadElementContentAsString

                Me.GUID = reader.ReadElementContentAsString

                'devo capire se è presente il tag key... così funziona senza peso la conversione... Da cambiare in tutti i tag successivi... (forse)
                If reader.Name = "permessi" Then
                    Me.Permessi = reader.ReadElementContentAsInt
                Else
                    Me.Permessi = clDocumentazioneFotograficaCapitolo.E_PERMESSI.foto_e_testo
                End If
                Me.Fotografie = New List(Of clDocumentazioneFotograficaFoto)
                If reader.Name = "fotos" Then
                    reader.ReadStartElement("fotos")
                    Do While reader.Name = "foto"

                        Dim mmm As New clDocumentazioneFotograficaFoto
                        'riempio l'oggetto
                        mmm.ReadXml(reader)
                        'lo aggiungo alla lista
                        Me.Fotografie.Add(mmm)
                    Loop
                    ' An empty <fotos /> is fully consumed by ReadStartElement, so the end tag is
                    ' read only if present.
                    If reader.Name = "fotos" Then
                        reader.ReadEndElement()
                    End If
                End If
                If reader.Name = "paragrafo" Then
                    reader.ReadEndElement()
                End If

            End If
        End Sub

        ''' <summary>
        ''' funzione per la scrittura in un file XML
        ''' </summary>
        ''' <param name="writer">processo di scrittura</param>
        ''' <remarks></remarks>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error GoTo 0
            ' Paragraphs hold only photos. No nested paragrafi element is written.
            writer.WriteStartElement("paragrafo")
            writer.WriteElementString("codice", Me.Codice)
            writer.WriteElementString("descrizione", Me.Descrizione)
            writer.WriteElementString("nome", Me.Nome)
            writer.WriteElementString("guid", Me.GUID)
            writer.WriteElementString("permessi", Me.Permessi)
            writer.WriteStartElement("fotos")
            For Each mmm In Me.Fotografie
                mmm.WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteEndElement()
        End Sub
    End Class


    Public Class clDocumentazioneFotograficaFoto
        Implements ICloneable, IXmlSerializable

        ''' <summary>
        ''' Titolo della foto utilizzato come didascalia
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Nome As String

        ''' <summary>
        ''' testo descrittivo della foto
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Descrizione As String

        ''' <summary>
        ''' Nome interno alla foto nel capitolo. Identifica univocamente la foto tra le fotografie presenti
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Codice As String

        ''' <summary>
        ''' nome univoco della foto da utilizzare nel DB
        ''' </summary>
        ''' <remarks></remarks>
        Public Property URL As String

        Public Sub New()


        End Sub

        Public Sub New(_Nome As String)
            Me.Nome = _Nome
        End Sub

        Public Sub New(_url As String, _nome As String)
            Me.URL = _url
            Me.Nome = _nome
        End Sub

        Public Sub New(_url As String, _descrizione As String, _codice As String)
            Me.URL = _url
            Me.Descrizione = _descrizione
            Me.Codice = _codice
        End Sub

        ''' <summary>
        ''' Photos have no GUID, so a copy carries the same four text fields. Strings do not change
        ''' in place, so editing the copy does not affect this photo.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim foto As New clDocumentazioneFotograficaFoto

            foto.Codice = Me.Codice
            foto.Descrizione = Me.Descrizione
            foto.Nome = Me.Nome
            foto.URL = Me.URL

            Return foto
        End Function


        ''' <summary>
        ''' funzione per la serializzazione XML
        ''' </summary>
        ''' <returns>cheam lo schema</returns>
        ''' <remarks></remarks>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' funzione per la lettura XML
        ''' </summary>
        ''' <param name="reader">processo di lettura xml</param>
        ''' <remarks></remarks>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error GoTo 0
            ' Reading starts only on a foto start tag.
            If reader.Name = "foto" And reader.NodeType = XmlNodeType.Element Then
                reader.ReadStartElement()

                ' Fields are read by position in the order codice, descrizione, nome, url. A field
                ' saved as Nothing is written as an empty element and reads back as "".
                Me.Codice = reader.ReadElementContentAsString
                Me.Descrizione = reader.ReadElementContentAsString

                Me.Nome = reader.ReadElementContentAsString
                Me.URL = reader.ReadElementContentAsString

                ' A photo always writes four child elements, so its closing tag is read without a
                ' check.
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' funzione per la scrittura in un file XML
        ''' </summary>
        ''' <param name="writer">processo di scrittura</param>
        ''' <remarks></remarks>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error GoTo 0
            ' The four fields are written even when they are Nothing, which keeps the positional
            ' read in ReadXml aligned.
            writer.WriteStartElement("foto")
            writer.WriteElementString("codice", Me.Codice)
            writer.WriteElementString("descrizione", Me.Descrizione)
            writer.WriteElementString("nome", Me.Nome)
            writer.WriteElementString("url", Me.URL)
            writer.WriteEndElement()
        End Sub
    End Class

    Public Class clTabellaCheck
        Implements ICloneable, IXmlSerializable

        Public Property Check As List(Of Boolean)
        Public Property Testo As List(Of String)

        Public Property tipo As ctrFoto_Tabella.E_GREEN_FOTO_TABELLA


        ''' <summary>
        ''' This constructor leaves both lists empty, so ReadXml on an instance built this way fills
        ''' no rows.
        ''' </summary>
        Public Sub New()
            Me.Check = New List(Of Boolean)
            Me.Testo = New List(Of String)
        End Sub

        Public Sub New(tipo As ctrFoto_Tabella.E_GREEN_FOTO_TABELLA)
            Me.tipo = tipo
            Me.Check = New List(Of Boolean)
            Me.Testo = New List(Of String)
            Select Case tipo
                Case ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.VINCOLI
                    ' VINCOLI has 13 rows (0 to 12), and A and B have 6 each. ReadXml depends on
                    ' these counts, so changing them changes how saved tables load.
                    For i = 0 To 12
                        Me.Check.Add(False)
                        Me.Testo.Add("")
                    Next
                Case ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.A
                    For i = 0 To 5
                        Me.Check.Add(False)
                        Me.Testo.Add("")
                    Next
                Case ctrFoto_Tabella.E_GREEN_FOTO_TABELLA.B
                    For i = 0 To 5
                        ' Table B starts with every box ticked, while the other tables start
                        ' unticked.
                        Me.Check.Add(True)
                        Me.Testo.Add("")
                    Next
            End Select


        End Sub

        ''' <summary>
        ''' serve in pratica a clonare questo oggetto
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim cl As New clTabellaCheck
            cl.tipo = Me.tipo
            ' The lists hold Booleans and strings, so the copy's lists are independent of this
            ' table's lists.
            cl.Check.AddRange(Me.Check)
            cl.Testo.AddRange(Me.Testo)
            Return cl
        End Function

        ''' <summary>
        ''' funzione per la serializzazione XML
        ''' </summary>
        ''' <returns>cheam lo schema</returns>
        ''' <remarks></remarks>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' funzione per la lettura XML
        ''' </summary>
        ''' <param name="reader">processo di lettura xml</param>
        ''' <remarks></remarks>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            ' The element name comes from tipo, so tipo and the list sizes must be set, through
            ' New(tipo) with the same value used when saving, before this runs. For example,
            ' VINCOLI reads "tabVINCOLI" with 13 check and 13 testo children.
            If reader.Name = "tab" & tipo.ToString And reader.NodeType = XmlNodeType.Element Then
                reader.ReadStartElement()
                ' The values are read by position into the lists that already exist. The file's
                ' child count is not consulted, so the constructor's row count decides how many
                ' values are taken.
                For i = 0 To Me.Check.Count - 1
                    ' Check values are stored as the text "True" or "False" by WriteXml. CBool
                    ' turns that text back into a Boolean.
                    Me.Check(i) = CBool(reader.ReadElementContentAsString)
                Next
                ' All check values come before all testo values, matching the order WriteXml uses.
                For i = 0 To Me.Testo.Count - 1
                    Me.Testo(i) = reader.ReadElementContentAsString
                Next
                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' funzione per la scrittura in un file XML
        ''' </summary>
        ''' <param name="writer">processo di scrittura</param>
        ''' <remarks></remarks>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            ' Renaming a member of E_GREEN_FOTO_TABELLA changes this element name, and then saved
            ' files no longer match on load.
            writer.WriteStartElement("tab" & tipo.ToString)
            For i = 0 To Me.Check.Count - 1
                ' The Boolean is turned into text here, written as "True" or "False".
                writer.WriteElementString("check", Me.Check(i))
            Next
            For i = 0 To Me.Testo.Count - 1
                writer.WriteElementString("testo", Me.Testo(i))
            Next
            writer.WriteEndElement()
        End Sub
    End Class

End Namespace
