' Two serializable data holders: DatiGeneraliCanne carries a project's identity and descriptive
' content (name, GUID, notes, image file and bytes, extended description, client record), and
' DatiAmbiente carries numeric parameters, three enum choices and a list of Accidentalita entries.
' Each saves and loads itself through IXmlSerializable, where ReadXml must consume elements in
' exactly the order WriteXml emits them. Both classes wrap their content in an element named
' DatiGenerali, so the caller's reader position decides which class reads it. Every ReadXml and
' WriteXml body runs under On Error Resume Next, so a failing step is skipped and the remaining
' elements are still attempted. Clone in each class makes a deep copy by a BinaryFormatter round
' trip through memory.
Imports TERMOLOG.Archivi.TabellaTemps
Imports TERMOLOG.Archivi.Elementi
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Schema
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace CanneFumarie
    <Serializable()>
    Public Class DatiGeneraliCanne
        Implements IXmlSerializable, ICloneable
        Private pNome As String
        Private pNote As String
        Private pDescrizione As String
        Private pImmagine As Byte()
        Private pFileImmagine As String
        Private pGUID As String
        Property FileImmagine As String
            Get
                Return pFileImmagine
            End Get
            Set(value As String)
                pFileImmagine = value
            End Set
        End Property
        Private pDescrizioneEstesa As Byte()
        ''' <summary>
        ''' The constructor leaves this Nothing; it is set only by a caller or by ReadXml when an
        ''' Anagrafica element is present.
        ''' </summary>
        Private pCommittente As clAnagrafica
        Property committente As clAnagrafica
            Get
                Return pCommittente
            End Get
            Set(value As clAnagrafica)
                pCommittente = value
            End Set
        End Property
        Property DescrizioneEstesa As Byte()
            Get
                Return pDescrizioneEstesa
            End Get
            Set(value As Byte())
                pDescrizioneEstesa = value
            End Set
        End Property

        Property GUID As String
            Get
                Return pGUID
            End Get
            Set(value As String)
                pGUID = value
            End Set
        End Property
        Property Immagine As Byte()
            Get
                Return pImmagine
            End Get
            Set(value As Byte())
                pImmagine = value
            End Set
        End Property
        Property Descrizione As String
            Get
                Return pDescrizione
            End Get
            Set(value As String)
                pDescrizione = value
            End Set
        End Property
        Property Nome As String
            Get
                Return pNome
            End Get
            Set(value As String)
                pNome = value
            End Set
        End Property
        Property Note As String
            Get
                Return pNote
            End Get
            Set(value As String)
                pNote = value
            End Set
        End Property

        ''' <summary>
        ''' Serializes the whole object graph, including committente and both byte arrays, then
        ''' deserializes it, so the copy shares no references with the original but keeps the same
        ''' GUID. Any object in the graph whose type is not marked serializable makes Serialize
        ''' throw, and no error handler catches that here.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim ms As New MemoryStream
            Dim bFormatter As New BinaryFormatter
            bFormatter.Serialize(ms, Me)
            ms.Seek(0, SeekOrigin.Begin)
            Dim objClonato As DatiGeneraliCanne = bFormatter.Deserialize(ms)
            ms.Close()
            Return objClonato
        End Function
        ''' <summary>
        ''' Each new instance gets its own GUID; Clone and ReadXml are the ways to carry an existing
        ''' GUID over to another object.
        ''' </summary>
        Public Sub New()
            pGUID = System.Guid.NewGuid.ToString
            pNome = "Nuovo progetto"
            pDescrizione = ""
            ' New Byte(0) {} is a one-element array, not Nothing; ReadXml and WriteXml call
            ' GetType on Immagine and DescrizioneEstesa to build their serializers, and that call
            ' would fail on Nothing.
            Immagine = New Byte(0) {}
            FileImmagine = ""
            pNote = ""
            DescrizioneEstesa = New Byte(0) {}
        End Sub
        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            ' A missing or out-of-order element makes its statement fail and be skipped, leaving
            ' that property at its previous value while reading continues with the next statement.
            On Error Resume Next
            ' Does nothing unless the reader is on a DatiGenerali element, so a caller positioned
            ' elsewhere leaves the object unchanged.
            If reader.Name = "DatiGenerali" Then
                reader.ReadStartElement("DatiGenerali")
                pNome = reader.ReadElementString("Nome")
                pDescrizione = reader.ReadElementString("Descrizione")
                pGUID = reader.ReadElementString("GUID")
                Note = reader.ReadElementString("Note")
                FileImmagine = reader.ReadElementString("FileImmagine")
                Dim s As XmlSerializer
                ' An XmlSerializer for Byte() reads the array as a single base64Binary element.
                ' The extended description comes before the image, which is the same order
                ' WriteXml uses.
                s = New XmlSerializer(DescrizioneEstesa.GetType)
                DescrizioneEstesa = CType(s.Deserialize(reader), Byte())
                s = New XmlSerializer(Immagine.GetType)
                Immagine = CType(s.Deserialize(reader), Byte())
                ' The client record is optional because WriteXml emits nothing for it when
                ' pCommittente is Nothing. It is read only when the next element is Anagrafica;
                ' otherwise pCommittente keeps its current value.
                If reader.Name = "Anagrafica" Then
                    pCommittente = New clAnagrafica
                    pCommittente.ReadXml(reader)
                End If
                reader.ReadEndElement()
            End If


        End Sub

        ''' <summary>
        ''' Writes elements in the fixed order ReadXml expects, so a change to one order needs the
        ''' same change in the other.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("DatiGenerali")
            writer.WriteElementString("Nome", pNome)
            writer.WriteElementString("Descrizione", pDescrizione)
            writer.WriteElementString("GUID", pGUID)
            writer.WriteElementString("Note", pNote)
            writer.WriteElementString("FileImmagine", pFileImmagine)
            Dim s As XmlSerializer
            s = New XmlSerializer(DescrizioneEstesa.GetType)
            s.Serialize(writer, DescrizioneEstesa)
            s = New XmlSerializer(Immagine.GetType)
            s.Serialize(writer, Immagine)


            ' When pCommittente is Nothing, this call raises an error that On Error Resume Next
            ' skips, so the Anagrafica element is simply absent from the output.
            pCommittente.WriteXml(writer)

            writer.WriteEndElement()

        End Sub

        ''' <summary>
        ''' Returning Nothing is the usual IXmlSerializable answer when no schema is supplied.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function
    End Class
    <Serializable()>
    Public Class DatiAmbiente
        Implements IXmlSerializable, ICloneable

        Private pNote As String
        Property Note As String
            Get
                Return pNote
            End Get
            Set(value As String)
                pNote = value
            End Set
        End Property

        Private pH As Double
        Property H As Double
            Get
                Return pH
            End Get
            Set(value As Double)
                pH = value
            End Set
        End Property

        Private pTl1 As Double
        Property T1 As Double
            Get
                Return pTl1
            End Get
            Set(value As Double)
                pTl1 = value
            End Set
        End Property

        Private pTl2 As Double
        Property T2 As Double
            Get
                Return pTl2
            End Get
            Set(value As Double)
                pTl2 = value
            End Set
        End Property

        Private pPv As Double

        Property Pv As Double
            Get
                Return pPv

            End Get
            Set(ByVal value As Double)
                pPv = value
            End Set
        End Property

        Private pD As Double
        Property D As Double
            Get
                Return pD
            End Get
            Set(value As Double)
                pD = value
            End Set
        End Property

        Private pL As Double
        Property L As Double
            Get
                Return pL
            End Get
            Set(value As Double)
                pL = value
            End Set
        End Property

        Private pr As Double
        Property r As Double
            Get
                Return pr
            End Get
            Set(value As Double)
                pr = value
            End Set
        End Property

        Private pZ As Double
        Property Z As Double
            Get
                Return pZ
            End Get
            Set(value As Double)
                pZ = value
            End Set
        End Property

        Private pP As Double
        Property P As Double
            Get
                Return pP
            End Get
            Set(value As Double)
                pP = value
            End Set
        End Property

        ''' <summary>
        ''' Enum values are saved as their underlying integers, because VB's implicit enum-to-string
        ''' conversion yields the number. Members can therefore be appended, as the last one is
        ''' here, but reordering or inserting members would change what existing files mean.
        ''' </summary>
        Public Enum E_APERTURA_ADDUZIONE
            <Description("Assente")> ASSENTE
            <Description("Aria aperta")> ARIA_APERTA
            <Description("Apertura di ventilazione")> APERTURA_VENTILAZIONE
            <Description("Condotto ventilato")> CONDOTTO_VENTILATO
            <Description("valore noto")> VALORE_NOTO
            ' members the CanneFumarie program (010) names
            Canale_da_fumo_con_paratia_REI_120
        End Enum
        Public Enum E_TIPO_CONDOTTI
            <Description("Condotto semplice/Canali separati")> CONDOTTO_SEMPLICE_CANALI_SEPARATI
            <Description("Condotti adiacenti/Canali separati")> CONDOTTI_ADIACENTI_CANALI_SEPARATI
            <Description("Condotti adiacenti/Canali coassiali")> CONDOTTI_ADIACENTI_CANALI_COASSIALI
            <Description("Condotti coassiali/Canali coassiali")> CONDOTTI_COASSIALI_CANALI_COASSIALI
        End Enum
        Public Enum E_TIPO_FUNZ_CAMINO
            <Description("Secco")> SECCO
            <Description("Umido")> UMIDO
        End Enum
        Private pTipoCondotti As E_TIPO_CONDOTTI
        Private pFunzionamentoCamino As E_TIPO_FUNZ_CAMINO
        Private pAdduzione As E_APERTURA_ADDUZIONE

        Property TipoCondotti As E_TIPO_CONDOTTI
            Get
                Return pTipoCondotti
            End Get
            Set(ByVal Value As E_TIPO_CONDOTTI)
                pTipoCondotti = Value
            End Set
        End Property
        Property FunzionamentoCamino As E_TIPO_FUNZ_CAMINO
            Get
                Return pFunzionamentoCamino
            End Get
            Set(ByVal Value As E_TIPO_FUNZ_CAMINO)
                pFunzionamentoCamino = Value
            End Set
        End Property
        Property Adduzione As E_APERTURA_ADDUZIONE
            Get
                Return pAdduzione
            End Get
            Set(ByVal Value As E_APERTURA_ADDUZIONE)
                pAdduzione = Value
            End Set
        End Property

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim ms As New MemoryStream
            Dim bFormatter As New BinaryFormatter
            bFormatter.Serialize(ms, Me)
            ms.Seek(0, SeekOrigin.Begin)
            Dim objClonato As DatiAmbiente = bFormatter.Deserialize(ms)
            ms.Close()
            Return objClonato
        End Function
        ''' <summary>
        ''' The list starts empty because ReadXml appends to the existing list rather than creating
        ''' one. The numeric parameters start at 0.
        ''' </summary>
        Public Sub New()
            FunzionamentoCamino = E_TIPO_FUNZ_CAMINO.SECCO
            TipoCondotti = E_TIPO_CONDOTTI.CONDOTTO_SEMPLICE_CANALI_SEPARATI
            Adduzione = E_APERTURA_ADDUZIONE.ASSENTE
            Accidentalità = New List(Of Accidentalita)
            Note = ""

        End Sub


        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "DatiGenerali" Then
                reader.ReadStartElement("DatiGenerali")
                ' Val always treats a period as the decimal separator, skips the leading space
                ' that Str writes, and gives 0 for empty or non-numeric text. For example,
                ' Str(2.5) writes " 2.5" and Val reads it back as 2.5, whatever the machine's
                ' culture.
                H = Val(reader.ReadElementString("H"))
                T1 = Val(reader.ReadElementString("T1"))
                T2 = Val(reader.ReadElementString("T2"))
                Pv = Val(reader.ReadElementString("Pv"))
                ' Files saved without D fail this read without moving the reader, so D stays 0
                ' and L is read next as before.
                D = Val(reader.ReadElementString("D"))
                L = Val(reader.ReadElementString("L"))
                r = Val(reader.ReadElementString("r"))
                Z = Val(reader.ReadElementString("Z"))
                P = Val(reader.ReadElementString("P"))
                ' These elements hold integer text, which the implicit conversion turns back into
                ' the member with that value; unparsable text makes the statement fail, so the
                ' property keeps its current value.
                TipoCondotti = reader.ReadElementString("TipoCondotti")
                Adduzione = reader.ReadElementString("Adduzione")
                FunzionamentoCamino = reader.ReadElementString("FunzionamentoCamino")
                Note = reader.ReadElementString("Note")
                ' Perdite is optional on reading. Each consecutive PerditaDiCarico child becomes a
                ' new Accidentalita appended to the list, and the first element with any other
                ' name ends the loop.
                If reader.Name = "Perdite" Then
                    reader.ReadStartElement("Perdite")
                    Do
                        If reader.Name <> "PerditaDiCarico" Then Exit Do
                        Dim act As Accidentalita = New Accidentalita
                        act.ReadXml(reader)
                        Accidentalità.Add(act)
                    Loop

                    ' An empty list is written as a self-closing Perdite element, which has no end
                    ' tag, and ReadStartElement has already moved past it. The end tag is
                    ' therefore consumed only when the reader really stands on one, leaving the
                    ' reader at the DatiGenerali end tag in both cases.
                    If reader.Name = "Perdite" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                reader.ReadEndElement()
            End If
        End Sub

        ''' <summary>
        ''' Unlike ReadXml, this always writes Perdite, whether the list is empty or not; the
        ''' element order here defines the layout ReadXml follows.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("DatiGenerali")
            writer.WriteElementString("H", Str(H))
            writer.WriteElementString("T1", Str(T1))
            writer.WriteElementString("T2", Str(T2))
            writer.WriteElementString("Pv", Str(Pv))
            writer.WriteElementString("D", Str(D))
            writer.WriteElementString("L", Str(L))
            writer.WriteElementString("r", Str(r))
            writer.WriteElementString("Z", Str(Z))
            writer.WriteElementString("P", Str(P))
            ' Passing an enum where a string is expected writes its number; for example,
            ' CONDOTTI_ADIACENTI_CANALI_COASSIALI is written as 2.
            writer.WriteElementString("TipoCondotti", TipoCondotti)
            writer.WriteElementString("Adduzione", Adduzione)
            writer.WriteElementString("FunzionamentoCamino", FunzionamentoCamino)
            writer.WriteElementString("Note", Note)
            writer.WriteStartElement("Perdite")
            For i = 0 To Accidentalità.Count - 1
                Accidentalità(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteEndElement()
        End Sub


        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' This is auto-implemented, so it is Nothing until the constructor sets it; both ReadXml
        ''' and WriteXml use it as an existing list.
        ''' </summary>
        Property Accidentalità As List(Of Accidentalita)
    End Class

End Namespace
