' Holds the general data that ProgettoReteGas embeds in each project: name, description, notes,
' GUID, an image file path, and two byte arrays for the image and an extended description. The
' constructor gives all seven fields a non-null starting value, which ReadXml and WriteXml depend
' on because they take the XmlSerializer type from the current arrays. WriteXml emits a
' DatiGenerali element whose children ReadXml consumes in exactly the same order. Clone produces
' an independent copy by a binary round trip.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.WordProcessor.modPageSetup
Imports System.Drawing.Printing
Imports TXTextControl

Namespace RetiGas
<Serializable()>
    Public Class DatiGenerali
        Implements IXmlSerializable
        Implements ICloneable

        Private pNome As String
        Private pNote As String
        Private pDescrizione As String
        Private pImmagine As Byte()
        Private pFileImmagine As String
        ''' <summary>
        ''' Identifier string set to a fresh GUID by the constructor;
        ''' ProgettoReteGas.GetElementoByGUID compares against it.
        ''' </summary>
        Private pGUID As String
        Private pDescrizioneEstesa As Byte()


        Public Property FileImmagine() As String
            Get
                Return pFileImmagine
            End Get
            Set(ByVal value As String)
                pFileImmagine = value
            End Set
        End Property

        Public Property DescrizioneEstesa() As Byte()
            Get
                Return pDescrizioneEstesa
            End Get
            Set
                pDescrizioneEstesa = Value
            End Set
        End Property



        Public Property GUID() As String
            Get
                Return pGUID
            End Get
            Set(ByVal value As String)
                pGUID = value
            End Set
        End Property

        Public Property Immagine() As Byte()
            Get
                Return pImmagine
            End Get
            Set(ByVal value As Byte())
                pImmagine = value
            End Set
        End Property

        Public Property Descrizione() As String
            Get
                Return pDescrizione
            End Get
            Set(ByVal value As String)
                pDescrizione = value
            End Set
        End Property

        Public Property Nome() As String
            Get
                Return pNome
            End Get
            Set(ByVal value As String)
                pNome = value
            End Set
        End Property

        Public Property Note As String
            Get
                Return pNote
            End Get
            Set
                pNote = Value
            End Set
        End Property

        ''' <summary>
        ''' Deep copy made by serializing to memory with BinaryFormatter and reading back; it relies
        ''' on the Serializable attribute on the class.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim ms As New System.IO.MemoryStream

            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Serialize(ms, Me)
            ' The stream must be rewound to the start before Deserialize, otherwise reading would
            ' begin at the end of the written data.
            ms.Seek(0, System.IO.SeekOrigin.Begin)

            Dim p As DatiGenerali = bf.Deserialize(ms)
            ms.Close()
            Return p
        End Function


        Sub New()
            pGUID = System.Guid.NewGuid.ToString
            pNome = "Nuovo progetto"
            pDescrizione = ""
            ' New Byte(0) {} gives an array of length 1 (upper bound 0), not an empty one; it
            ' keeps the property non-null so GetType in ReadXml and WriteXml works.
            Immagine = New Byte(0) {}
            FileImmagine = ""
            pNote = ""
            DescrizioneEstesa = New Byte(0) {}
        End Sub


        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' With On Error Resume Next a statement that throws is skipped and reading goes on
            ' with the next one, so a failed read leaves that field at its previous value.
            On Error Resume Next
            Dim xml As System.Xml.Serialization.XmlSerializer
            ' Reads only when positioned on a DatiGenerali element; otherwise nothing is consumed
            ' and all fields stay as they are.
            If reader.Name = "DatiGenerali" Then
                reader.ReadStartElement("DatiGenerali")
                ' Elements must come in the order WriteXml writes them, since ReadElementString
                ' expects the named element at the current position.
                pNome = reader.ReadElementString("Nome")
                pDescrizione = reader.ReadElementString("Descrizione")
                pGUID = reader.ReadElementString("GUID")
                Note = reader.ReadElementString("Note")
                FileImmagine = reader.ReadElementString("FileImmagine")

                ' The serializer type is taken from the current array value; the arrays are read
                ' in the order they were written, DescrizioneEstesa first and then Immagine.
                xml = New XmlSerializer(DescrizioneEstesa.GetType)
                DescrizioneEstesa = xml.Deserialize(reader)

                xml = New XmlSerializer(Immagine.GetType)
                Immagine = xml.Deserialize(reader)

                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            Dim xml As System.Xml.Serialization.XmlSerializer
            writer.WriteStartElement("DatiGenerali")
            writer.WriteElementString("Nome", pNome)
            writer.WriteElementString("Descrizione", pDescrizione)
            writer.WriteElementString("GUID", pGUID)
            writer.WriteElementString("Note", pNote)
            writer.WriteElementString("FileImmagine", pFileImmagine)

            ' Each byte array is written by XmlSerializer as its own child element after the
            ' string fields; this order must match ReadXml.
            xml = New XmlSerializer(DescrizioneEstesa.GetType)
            xml.Serialize(writer, DescrizioneEstesa)

            xml = New XmlSerializer(Immagine.GetType)
            xml.Serialize(writer, Immagine)

            writer.WriteEndElement()
        End Sub

    End Class
End Namespace
