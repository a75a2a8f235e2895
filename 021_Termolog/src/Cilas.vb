' Saves a record to an XML file and loads it back. The record holds a year, flags and
' descriptions, several single person or firm entries, property units, and lists of further people
' and firms. Cilas and its nested UI, clIndirizzo and clAnagrafica each implement IXmlSerializable
' by hand. WriteXml writes short element names such as a1, a2. ReadXml reads the values back
' strictly in the order they were written and never checks those names, so the two methods of each
' class must stay in step. A nested object is handled by calling its own ReadXml or WriteXml
' partway through the parent's element. Each list is stored as a count followed by that many
' items.
Imports System.Web.Services
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Anagrafica
Imports System.Xml
Imports TERMOLOG.Moduli

''' <summary>
''' Root of the saved record. carica fills it from a file and salva writes it to one, through the
''' ReadXml and WriteXml below.
''' </summary>
Public Class Cilas
    Implements IXmlSerializable


    ''' <summary>
    ''' Stored in the file as its integer value: AMMINISTRATORE is 0, RAPPRESENTANTE_LEGALE is 1 and
    ''' PROPRIETARI is 2, so reordering or inserting members changes how saved files are read.
    ''' </summary>
    Public Enum E_TITOLARE
        AMMINISTRATORE
        RAPPRESENTANTE_LEGALE
        PROPRIETARI
    End Enum

    ''' <summary>
    ''' One property unit: three identifying strings plus three lists of names, surnames and tax
    ''' codes.
    ''' </summary>
    Public Class UI
        Implements IXmlSerializable
        Public Property foglio As String
        Public Property particella As String
        Public Property subalt As String
        ''' <summary>
        ''' The three lists are saved with separate counts, so nothing forces them to stay the same
        ''' length.
        ''' </summary>
        Public Property beneficiari_nome As New List(Of String)
        Public Property beneficiari_cognome As New List(Of String)
        Public Property beneficiari_codicefiscale As New List(Of String)

        ''' <summary>
        ''' Does nothing unless the reader sits on a "ui" start tag. Then it reads three strings,
        ''' then three count-plus-items groups in the order WriteXml writes them. Items are appended
        ''' without clearing the lists, so reading into a UI that already has entries keeps the old
        ''' ones ahead of the new ones.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "ui" Then
                reader.ReadStartElement("ui")

                foglio = reader.ReadElementContentAsString
                particella = reader.ReadElementContentAsString
                subalt = reader.ReadElementContentAsString

                ' Val takes the leading number of the text, so "3" reads three names, while empty
                ' or non-numeric text gives 0 and reads none.
                Dim nElementi As Integer = Val(reader.ReadElementContentAsString)
                For i = 1 To nElementi
                    beneficiari_nome.Add(reader.ReadElementContentAsString)
                Next

                nElementi = Val(reader.ReadElementContentAsString)
                For i = 1 To nElementi
                    beneficiari_cognome.Add(reader.ReadElementContentAsString)
                Next

                nElementi = Val(reader.ReadElementContentAsString)
                For i = 1 To nElementi
                    beneficiari_codicefiscale.Add(reader.ReadElementContentAsString)
                Next

                ' The end tag is consumed only when the reader lands on it; the writer adds no
                ' indentation, so after the last item it normally does.
                If reader.Name = "ui" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Each list is written as its count under a fixed name, followed by one element per item
        ''' named with the index, for example a4, a4_0, a4_1 for two names.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("ui")
            writer.WriteElementString("a1", foglio)
            writer.WriteElementString("a2", particella)
            writer.WriteElementString("a3", subalt)

            ' The Integer count is turned into text by VB's implicit conversion, for example 2
            ' becomes "2", which Val in ReadXml reads back.
            writer.WriteElementString("a4", beneficiari_nome.Count)
            For i = 0 To beneficiari_nome.Count - 1
                writer.WriteElementString("a4_" & i.ToString, beneficiari_nome(i))
            Next

            writer.WriteElementString("a5", beneficiari_cognome.Count)
            For i = 0 To beneficiari_cognome.Count - 1
                writer.WriteElementString("a5_" & i.ToString, beneficiari_cognome(i))
            Next

            writer.WriteElementString("a6", beneficiari_codicefiscale.Count)
            For i = 0 To beneficiari_codicefiscale.Count - 1
                writer.WriteElementString("a6_" & i.ToString, beneficiari_codicefiscale(i))
            Next

            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Returns Nothing, as IXmlSerializable implementations are expected to; the XML layout is
        ''' defined only by ReadXml and WriteXml.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Postal address written as an "indirizzo" element with seven strings in a fixed order.
    ''' </summary>
    Public Class clIndirizzo
        Implements IXmlSerializable
        ''' <summary>
        ''' Every field starts as an empty string, so an address never filled in is written as seven
        ''' empty elements and reads back as empty strings.
        ''' </summary>
        Public Property Citta As String = ""
        Public Property Indirizzo As String = ""
        Public Property NumeroCivico As String = ""
        Public Property CAP As String = ""
        Public Property Provincia As String = ""
        Public Property Regione As String = ""
        Public Property Nazione As String = ""

        ''' <summary>
        ''' Reads the seven values by position, matching WriteXml's a1 to a7. If the reader is not
        ''' on an "indirizzo" start tag, nothing is consumed and the fields keep their values.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "indirizzo" Then
                reader.ReadStartElement("indirizzo")

                Citta = reader.ReadElementContentAsString
                Indirizzo = reader.ReadElementContentAsString
                NumeroCivico = reader.ReadElementContentAsString
                CAP = reader.ReadElementContentAsString
                Provincia = reader.ReadElementContentAsString
                Regione = reader.ReadElementContentAsString
                Nazione = reader.ReadElementContentAsString

                If reader.Name = "indirizzo" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("indirizzo")
            writer.WriteElementString("a1", Citta)
            writer.WriteElementString("a2", Indirizzo)
            writer.WriteElementString("a3", NumeroCivico)
            writer.WriteElementString("a4", CAP)
            writer.WriteElementString("a5", Provincia)
            writer.WriteElementString("a6", Regione)
            writer.WriteElementString("a7", Nazione)
            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class 'end Inner class

    ''' <summary>
    ''' A person or firm, written as an "anag" element: 39 text values, four booleans and four
    ''' colour bytes, then three nested addresses.
    ''' </summary>
    Public Class clAnagrafica
        Implements IXmlSerializable
        Public Property id As Integer
        Public Property GUID As String = ""
        Public Property Nome As String = ""
        Public Property Cognome As String = ""
        Public Property Titolo As String = ""
        Public Property RagioneSociale As String = ""
        Public Property Studio As New clIndirizzo
        Public Property Residenza As New clIndirizzo
        Public Property CittaNatale As New clIndirizzo
        Public Property Email As String = ""
        Public Property Telefono As String = ""
        Public Property EmailStudio As String = ""
        Public Property TelefonoStudio As String = ""
        Public Property CellulareStudio As String = ""
        Public Property FaxStudio As String = ""
        Public Property Gruppo As String = ""
        Public Property CodiceFiscale As String = ""
        Public Property PartitaIVA As String = ""
        Public Property DataNascita As Date
        Public Property Scala As String = ""
        Public Property Piano As String = ""
        Public Property Interno As String = ""
        ''' <summary>
        ''' These two flags are neither written nor read, so after a load they keep whatever value
        ''' the object already had.
        ''' </summary>
        Public Property CensitoCatastoFabbricati As Boolean
        Public Property CensitoCatastoTerreni As Boolean
        Public Property Foglio As String = ""
        Public Property Mappale As String = ""
        Public Property Subalterno As String = ""
        Public Property Sezione As String = ""
        Public Property SezioneUrbana As String = ""
        Public Property DestinazioneUso As String = ""
        Public Property Ordine As String = ""
        Public Property Ordine_Citta As String = ""
        Public Property Ordine_Numero As String = ""
        Public Property Note As String = ""
        Public Property Preferito As Boolean
        Public Property SoggettoGiuridico As String = ""
        Public Property Ruolo As String = ""
        Public Property Incarico As String = ""
        ''' <summary>
        ''' Colour channels of 0 to 255, written as decimal text.
        ''' </summary>
        Public Property ColoreA As Byte
        Public Property ColoreR As Byte
        Public Property ColoreG As Byte
        Public Property ColoreB As Byte
        Public Property EstremiAbilitazione As String = ""
        Public Property LegaleRappresentante As String = ""
        Public Property LegaleRappresentante_CodiceFiscale As String = ""
        Public Property CCIAA As String = ""
        Public Property CCIAA_Provincia As String = ""
        Public Property CCIAA_Numero As String = ""
        Public Property CodiceFiscaleAzienda As String = ""
        Public Property Incaricato As Boolean
        Public Property Unifamiliare As Boolean
        Public Property Plurifamiliare As Boolean

        ''' <summary>
        ''' Reads the values in exactly the order WriteXml writes them: strings a0 to a38, booleans
        ''' a39 to a42, colours a43 to a46, then the Studio, Residenza and CittaNatale addresses.
        ''' Adding a field means adding it at the same position in both methods.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            If reader.Name = "anag" Then
                reader.ReadStartElement("anag")

                ' Throws if the text is not an integer, which leaves later fields unread.
                id = reader.ReadElementContentAsInt
                GUID = reader.ReadElementContentAsString
                Nome = reader.ReadElementContentAsString
                Cognome = reader.ReadElementContentAsString
                Titolo = reader.ReadElementContentAsString
                RagioneSociale = reader.ReadElementContentAsString
                Email = reader.ReadElementContentAsString
                Telefono = reader.ReadElementContentAsString
                EmailStudio = reader.ReadElementContentAsString
                TelefonoStudio = reader.ReadElementContentAsString
                CellulareStudio = reader.ReadElementContentAsString
                FaxStudio = reader.ReadElementContentAsString
                Gruppo = reader.ReadElementContentAsString
                CodiceFiscale = reader.ReadElementContentAsString
                PartitaIVA = reader.ReadElementContentAsString
                ' The text becomes a Date through VB's implicit conversion, which follows the
                ' current culture's date format. This matches the implicit conversion used when
                ' writing only if the culture is the same.
                DataNascita = reader.ReadElementContentAsString
                Scala = reader.ReadElementContentAsString
                Piano = reader.ReadElementContentAsString
                Interno = reader.ReadElementContentAsString
                Foglio = reader.ReadElementContentAsString
                Mappale = reader.ReadElementContentAsString
                Subalterno = reader.ReadElementContentAsString
                Sezione = reader.ReadElementContentAsString
                SezioneUrbana = reader.ReadElementContentAsString
                DestinazioneUso = reader.ReadElementContentAsString
                Ordine = reader.ReadElementContentAsString
                Ordine_Citta = reader.ReadElementContentAsString
                Ordine_Numero = reader.ReadElementContentAsString
                Note = reader.ReadElementContentAsString
                SoggettoGiuridico = reader.ReadElementContentAsString
                Ruolo = reader.ReadElementContentAsString
                Incarico = reader.ReadElementContentAsString
                EstremiAbilitazione = reader.ReadElementContentAsString
                LegaleRappresentante = reader.ReadElementContentAsString
                LegaleRappresentante_CodiceFiscale = reader.ReadElementContentAsString
                CCIAA = reader.ReadElementContentAsString
                CCIAA_Provincia = reader.ReadElementContentAsString
                CCIAA_Numero = reader.ReadElementContentAsString
                CodiceFiscaleAzienda = reader.ReadElementContentAsString()
                ' ReadElementContentAsBoolean accepts only xsd:boolean text such as "true" or
                ' "false", which is what WriteXml produces.
                Incaricato = reader.ReadElementContentAsBoolean
                Unifamiliare = reader.ReadElementContentAsBoolean
                Plurifamiliare = reader.ReadElementContentAsBoolean
                Preferito = reader.ReadElementContentAsBoolean
                ' Each Integer is narrowed to Byte, so text outside 0 to 255 raises an overflow
                ' error. WriteXml only ever writes byte values.
                ColoreA = reader.ReadElementContentAsInt
                ColoreR = reader.ReadElementContentAsInt
                ColoreG = reader.ReadElementContentAsInt
                ColoreB = reader.ReadElementContentAsInt

                ' Each address reads its own "indirizzo" element from the shared reader and leaves
                ' the reader on whatever follows it.
                Studio.ReadXml(reader)
                Residenza.ReadXml(reader)
                CittaNatale.ReadXml(reader)

                If reader.Name = "anag" Then
                    reader.ReadEndElement()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Writes the fields under a0 to a46 and then the three nested addresses. A string field
        ''' set to Nothing is written as an empty element and reads back as an empty string.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("anag")

            writer.WriteElementString("a0", id.ToString)
            writer.WriteElementString("a1", GUID)
            writer.WriteElementString("a2", Nome)
            writer.WriteElementString("a3", Cognome)
            writer.WriteElementString("a4", Titolo)
            writer.WriteElementString("a5", RagioneSociale)
            writer.WriteElementString("a6", Email)
            writer.WriteElementString("a7", Telefono)
            writer.WriteElementString("a8", EmailStudio)
            writer.WriteElementString("a9", TelefonoStudio)
            writer.WriteElementString("a10", CellulareStudio)
            writer.WriteElementString("a11", FaxStudio)
            writer.WriteElementString("a12", Gruppo)
            writer.WriteElementString("a13", CodiceFiscale)
            writer.WriteElementString("a14", PartitaIVA)
            ' Date to text through VB's implicit conversion in the current culture; ReadXml parses
            ' it the same way.
            writer.WriteElementString("a15", DataNascita)
            writer.WriteElementString("a16", Scala)
            writer.WriteElementString("a17", Piano)
            writer.WriteElementString("a18", Interno)
            writer.WriteElementString("a19", Foglio)
            writer.WriteElementString("a20", Mappale)
            writer.WriteElementString("a21", Subalterno)
            writer.WriteElementString("a22", Sezione)
            writer.WriteElementString("a23", SezioneUrbana)
            writer.WriteElementString("a24", DestinazioneUso)
            writer.WriteElementString("a25", Ordine)
            writer.WriteElementString("a26", Ordine_Citta)
            writer.WriteElementString("a27", Ordine_Numero)
            writer.WriteElementString("a28", Note)
            writer.WriteElementString("a29", SoggettoGiuridico)
            writer.WriteElementString("a30", Ruolo)
            writer.WriteElementString("a31", Incarico)
            writer.WriteElementString("a32", EstremiAbilitazione)
            writer.WriteElementString("a33", LegaleRappresentante)
            writer.WriteElementString("a34", LegaleRappresentante_CodiceFiscale)
            writer.WriteElementString("a35", CCIAA)
            writer.WriteElementString("a36", CCIAA_Provincia)
            writer.WriteElementString("a37", CCIAA_Numero)
            writer.WriteElementString("a38", CodiceFiscaleAzienda)
            ' XmlConvert gives "true"/"false" so ReadXml can parse them.
            writer.WriteElementString("a39", XmlConvert.ToString(Incaricato))
            writer.WriteElementString("a40", XmlConvert.ToString(Unifamiliare))
            writer.WriteElementString("a41", XmlConvert.ToString(Plurifamiliare))
            writer.WriteElementString("a42", XmlConvert.ToString(Preferito))
            writer.WriteElementString("a43", ColoreA.ToString)
            writer.WriteElementString("a44", ColoreR.ToString)
            writer.WriteElementString("a45", ColoreG.ToString)
            writer.WriteElementString("a46", ColoreB.ToString)

            ' The order Studio, Residenza, CittaNatale must match ReadXml, because the addresses
            ' are told apart only by position.
            Studio.WriteXml(writer)
            Residenza.WriteXml(writer)
            CittaNatale.WriteXml(writer)


            writer.WriteEndElement()
        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class 'end Inner class






    Public Property AnnoCostruzione As Integer

    Public Property Condominio As Boolean

    Public Property Condominio_nome As String = ""
    Public Property Condominio_codiceFiscale As String = ""
    ''' <summary>
    ''' Unlike the two fields above, these start as Nothing; after a save and load they become empty
    ''' strings.
    ''' </summary>
    Public Property Comune As String
    Public Property DescrizioneLavori As String
    Public Property Termolog As Boolean
    Public Property haTrainati As Boolean


    ''' <summary>
    ''' Default used for new records; a loaded file overwrites it with the stored integer.
    ''' </summary>
    Public Property Titolare As E_TITOLARE = E_TITOLARE.PROPRIETARI
    ''' <summary>
    ''' These lists and the single entries below are created once with the object. ReadXml fills the
    ''' same instances, appending to the lists rather than replacing them.
    ''' </summary>
    Public Property unitaimmobiliari As New List(Of UI)
    Public Property titolari As New List(Of clAnagrafica)
    Public Property progettista As New clAnagrafica
    Public Property amministratore As New clAnagrafica
    Public Property procuratore As New clAnagrafica
    Public Property progetto As New clAnagrafica
    Public Property progettistaStrutture As New clAnagrafica
    Public Property progettistaArchitettura As New clAnagrafica
    Public Property DirettoreLavoriStrutture As New clAnagrafica
    Public Property DirettoreLavoriArchitettura As New clAnagrafica
    Public Property altriTecnici As New List(Of clAnagrafica)
    Public Property imprese As New List(Of clAnagrafica)

    ''' <summary>
    ''' Does nothing unless the reader sits on a "cilas" start tag. Then it reads nine general
    ''' values, eight single person or firm entries, and four lists, each list being a count
    ''' followed by that many nested elements.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        If reader.Name = "cilas" Then
            reader.ReadStartElement("cilas")

            AnnoCostruzione = reader.ReadElementContentAsInt
            Condominio = reader.ReadElementContentAsBoolean
            Condominio_nome = reader.ReadElementContentAsString
            Condominio_codiceFiscale = reader.ReadElementContentAsString
            ' The stored integer is cast without a range check, so a value outside 0 to 2 gives a
            ' Titolare that no member names.
            Titolare = CType(reader.ReadElementContentAsInt, E_TITOLARE)
            Comune = reader.ReadElementContentAsString
            DescrizioneLavori = reader.ReadElementContentAsString
            Termolog = reader.ReadElementContentAsBoolean
            haTrainati = reader.ReadElementContentAsBoolean


            'ANAGRAFICHE
            progetto.ReadXml(reader)
            ' Together with the progetto call above, the eight entries are told apart only by this
            ' order, which must match WriteXml.
            amministratore.ReadXml(reader)
            progettista.ReadXml(reader)
            procuratore.ReadXml(reader)
            progettistaStrutture.ReadXml(reader)
            progettistaArchitettura.ReadXml(reader)
            DirettoreLavoriStrutture.ReadXml(reader)
            DirettoreLavoriArchitettura.ReadXml(reader)

            ' The count comes first so the loop knows how many nested "ui" elements follow; a
            ' count of 0 reads none and goes on to the next count.
            Dim n As Integer = reader.ReadElementContentAsInt
            For i = 1 To n
                Dim x As New UI()
                x.ReadXml(reader)
                unitaimmobiliari.Add(x)
            Next
            n = reader.ReadElementContentAsInt
            For i = 1 To n
                Dim x As New clAnagrafica()
                x.ReadXml(reader)
                titolari.Add(x)
            Next
            n = reader.ReadElementContentAsInt
            For i = 1 To n
                Dim x As New clAnagrafica()
                x.ReadXml(reader)
                altriTecnici.Add(x)
            Next
            n = reader.ReadElementContentAsInt
            For i = 1 To n
                Dim x As New clAnagrafica()
                x.ReadXml(reader)
                imprese.Add(x)
            Next

            ' Consumes the closing tag only when the reader is on it, as in the nested classes.
            If reader.Name = "cilas" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the fields in the order ReadXml expects. Element names are never checked on reading,
    ''' so the reuse of a8 and a9 for both a text field and a list count does not affect loading.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        writer.WriteStartElement("cilas")
        writer.WriteElementString("a0", AnnoCostruzione.ToString)
        writer.WriteElementString("a1", XmlConvert.ToString(Condominio))
        writer.WriteElementString("a2", Condominio_nome)
        writer.WriteElementString("a3", Condominio_codiceFiscale)
        writer.WriteElementString("a4", CInt(Titolare).ToString)
        writer.WriteElementString("a5", Comune)
        writer.WriteElementString("a8", DescrizioneLavori)
        writer.WriteElementString("a9", XmlConvert.ToString(Termolog))
        writer.WriteElementString("a10", XmlConvert.ToString(haTrainati))


        'ANAGRAFICHE
        progetto.WriteXml(writer)
        ' Together with the progetto call above, these write one "anag" element each in the order
        ' ReadXml reads them.
        amministratore.WriteXml(writer)
        progettista.WriteXml(writer)
        procuratore.WriteXml(writer)
        progettistaStrutture.WriteXml(writer)
        progettistaArchitettura.WriteXml(writer)
        DirettoreLavoriStrutture.WriteXml(writer)
        DirettoreLavoriArchitettura.WriteXml(writer)

        ' Each list's count goes before its items so ReadXml can size its loop; for example two
        ' units give "2" followed by two "ui" elements.
        writer.WriteElementString("a6", unitaimmobiliari.Count.ToString)
        For i = 0 To unitaimmobiliari.Count - 1
            unitaimmobiliari(i).WriteXml(writer)
        Next
        writer.WriteElementString("a7", titolari.Count.ToString)
        For i = 0 To titolari.Count - 1
            titolari(i).WriteXml(writer)
        Next
        writer.WriteElementString("a8", altriTecnici.Count.ToString)
        For i = 0 To altriTecnici.Count - 1
            altriTecnici(i).WriteXml(writer)
        Next
        writer.WriteElementString("a9", imprese.Count.ToString)
        For i = 0 To imprese.Count - 1
            imprese(i).WriteXml(writer)
        Next

        writer.WriteEndElement()

    End Sub

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads the file at path nf into this object through ReadXml. Values are added to the existing
    ''' lists, so loading into a fresh Cilas gives exactly the file's contents.
    ''' </summary>
    Public Sub carica(nf As String)

        ' Any error is passed to the caller. Fields read before the failure keep their new values,
        ' and later ones keep what they had.
        Dim m_xmld As XmlTextReader
        m_xmld = New XmlTextReader(New IO.StreamReader(nf))
        Try
            ' With no resolver, the reader fetches no external resources referenced by the
            ' document.
            m_xmld.XmlResolver = Nothing
            ' Moves to the first node. For a file written by salva, this is the "cilas" element,
            ' since no XML declaration is written. If the first node is anything else, ReadXml
            ' reads nothing.
            m_xmld.Read()
            ReadXml(m_xmld)
        Finally
            m_xmld.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Writes this object to path nf as XML through WriteXml. An existing file at that path is
    ''' overwritten.
    ''' </summary>
    Public Sub salva(nf As String)

        ' Any error, including a failed write, is passed to the caller; the file may be left
        ' partial.

        Using sr As New IO.StreamWriter(nf)
            Dim m_xmld As XmlTextWriter
            ' The writer adds no XML declaration and no indentation, which the single Read in
            ' carica and the end-tag checks in each ReadXml rely on.
            m_xmld = New XmlTextWriter(sr)
            WriteXml(m_xmld)
            ' Closing the XML writer flushes its buffer to the file.
            m_xmld.Close()
        End Using
    End Sub

End Class
