' Models a gas network project: creation and modification dates, author, a program version string,
' a city, a client record, the embedded DatiGenerali, the perditeColebrook flag and a set of
' public integer counters. WriteXml writes everything inside a ReteGas element, and ReadXml reads
' it back in the same sequence, delegating the city, general data and client record to their own
' ReadXml methods. Those objects must therefore already exist, which the constructor ensures.
' Reading accepts files lacking the perditeColebrook flag, the counter block or the client record.
' Clone makes a deep copy through binary serialization.
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace RetiGas
<Serializable()>
    Public Class ProgettoReteGas
        Implements IXmlSerializable
        Implements ICloneable


        Dim pCitta As Edificio.Città
        Dim pCommittente As Edificio.Anagrafica

        Dim pVersioneTERMOLOG As String
        Dim pDataModifica As Date
        Dim pDataCreazione As Date
        Dim pAutore As String
        ''' <summary>
        ''' Created with each instance and carried along in Clone's binary copy; it is not written
        ''' to XML.
        ''' </summary>
        Dim pErrori As New clGestioneProblematicheCalcolo
        Dim pDatiGenerali As DatiGenerali
        ''' <summary>
        ''' Not part of the counter block: ReadXml reads it separately and falls back to False when
        ''' the element is absent.
        ''' </summary>
        Public perditeColebrook As Boolean = False
        ''' <summary>
        ''' Counters saved and loaded as one block; they start at 0 and keep their current value
        ''' when a file lacks the block.
        ''' </summary>
        Public numCaldaia As Integer = 0
        Public numContatore As Integer = 0
        Public numCroce As Integer = 0
        Public numCucina As Integer = 0
        Public numCurva As Integer = 0
        Public numGiunto As Integer = 0
        Public numPresa As Integer = 0
        Public numRiduttore As Integer = 0
        Public numScaldabagno As Integer = 0
        Public numStufa As Integer = 0
        Public numT As Integer = 0
        Public numTubo As Integer = 0
        Public numValvola As Integer = 0
        Public numUtilizzatore As Integer = 0
        Public Property DatiGenerali() As DatiGenerali
            Get
                Return pDatiGenerali
            End Get
            Set(ByVal value As DatiGenerali)
                pDatiGenerali = value
            End Set
        End Property

        Public Property Autore() As String
            Get
                Return pAutore
            End Get
            Set
                pAutore = Value
            End Set
        End Property

        Public Property DataCreazione() As Date
            Get
                Return pDataCreazione
            End Get
            Set
                pDataCreazione = Value
            End Set
        End Property


        Public Property DataModifica() As Date
            Get
                Return pDataModifica
            End Get
            Set
                pDataModifica = Value
            End Set
        End Property

        Public Property VersioneTERMOLOG() As String
            Get
                Return pVersioneTERMOLOG
            End Get
            Set(ByVal value As String)
                pVersioneTERMOLOG = value

            End Set
        End Property

        Public Property Città() As Edificio.Città
            Get
                Return pCitta
            End Get
            Set
                pCitta = Value
            End Set
        End Property


        Public Property committente As Edificio.Anagrafica
            Get
                Return pCommittente
            End Get
            Set(ByVal value As Edificio.Anagrafica)
                pCommittente = value
            End Set
        End Property


        Public Sub Debug()

        End Sub

        ''' <summary>
        ''' Deep copy through a BinaryFormatter round trip; every object reachable from the fields,
        ''' including the city, client record, DatiGenerali and pErrori, must be serializable or
        ''' Serialize throws.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim ms As New System.IO.MemoryStream

            Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            bf.Serialize(ms, Me)
            ms.Seek(0, System.IO.SeekOrigin.Begin)

            Dim p As ProgettoReteGas = bf.Deserialize(ms)
            ms.Close()
            Return p
        End Function

        ''' <summary>
        ''' Returns the project itself when the given string equals its DatiGenerali GUID, and
        ''' Nothing otherwise.
        ''' </summary>
        Public Function GetElementoByGUID(ByVal guid As String) As Object
            If Me.DatiGenerali.GUID = guid Then
                Return Me
            End If

            Return Nothing
        End Function

        Sub New()
            ' Both dates start at the current local time; ReadXml overwrites them when loading a
            ' file.
            pDataCreazione = Now
            pDataModifica = Now
            pAutore = My.Computer.Name
            Me.pVersioneTERMOLOG = "TERMOLOG EpiX 7 2015." & Autoupdate.numeroVersione()

            ' DatiGenerali's constructor names it Nuovo progetto and the name is replaced here.
            ' The city and client objects are created because ReadXml and WriteXml call methods on
            ' them directly.
            Me.DatiGenerali = New DatiGenerali
            Me.DatiGenerali.Nome = "Progetto rete gas"
            pCitta = New Edificio.Città
            pCommittente = New Edificio.Anagrafica

        End Sub

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            ' Does nothing unless positioned on ReteGas. Unlike DatiGenerali.ReadXml there is no
            ' On Error Resume Next here, so a missing required element throws to the caller.
            If reader.Name = "ReteGas" Then
                reader.ReadStartElement("ReteGas")
                ' Dates are stored in UTC. CDate returns an Unspecified kind, which ToLocalTime
                ' treats as UTC, so the saved instant is restored: at UTC+1, 10:00 local is
                ' written as 09:00 and read back as 10:00.
                pDataCreazione = CDate(reader.ReadElementString("DataCreazione")).ToLocalTime
                pDataModifica = CDate(reader.ReadElementString("DataModifica")).ToLocalTime
                pAutore = reader.ReadElementString("Autore")
                pVersioneTERMOLOG = reader.ReadElementString("VersioneTERMOLOG")
                ' The city and general data are filled in place on the objects made by the
                ' constructor, in the same order WriteXml writes them.
                pCitta.ReadXml(reader)
                DatiGenerali.ReadXml(reader)
                ' perditeColebrook is optional, and a file without it loads with False.
                If reader.Name = "perditeColebrook" Then
                    perditeColebrook = CBool(reader.ReadElementString("perditeColebrook"))
                Else
                    perditeColebrook = False
                End If
                ' If numCaldaia is present, all 14 counters must follow in the order WriteXml
                ' uses, which puts numUtilizzatore before numValvola, unlike the field
                ' declarations. Without numCaldaia all counters keep their current values.
                If reader.Name = "numCaldaia" Then
                    numCaldaia = CInt(reader.ReadElementString("numCaldaia"))
                    numContatore = CInt(reader.ReadElementString("numContatore"))
                    numCroce = CInt(reader.ReadElementString("numCroce"))
                    numCucina = CInt(reader.ReadElementString("numCucina"))
                    numCurva = CInt(reader.ReadElementString("numCurva"))
                    numGiunto = CInt(reader.ReadElementString("numGiunto"))
                    numPresa = CInt(reader.ReadElementString("numPresa"))
                    numRiduttore = CInt(reader.ReadElementString("numRiduttore"))
                    numScaldabagno = CInt(reader.ReadElementString("numScaldabagno"))
                    numStufa = CInt(reader.ReadElementString("numStufa"))
                    numT = CInt(reader.ReadElementString("numT"))
                    numTubo = CInt(reader.ReadElementString("numTubo"))
                    numUtilizzatore = CInt(reader.ReadElementString("numUtilizzatore"))
                    numValvola = CInt(reader.ReadElementString("numValvola"))

                End If
                ' The client record is read only if the next element is named Anagrafica;
                ' otherwise committente keeps the blank object from the constructor.
                If reader.Name = "Anagrafica" Then
                    committente.ReadXml(reader)
                End If
                ' Consumes the closing ReteGas tag, so after the optional parts the reader must be
                ' positioned exactly on it.
                reader.ReadEndElement()

            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("ReteGas")
            ' Dates are written converted to UTC; ReadXml converts them back to local time.
            writer.WriteElementString("DataCreazione", pDataCreazione.ToUniversalTime)
            writer.WriteElementString("DataModifica", pDataModifica.ToUniversalTime)
            writer.WriteElementString("Autore", pAutore)
            writer.WriteElementString("VersioneTERMOLOG", pVersioneTERMOLOG)
            pCitta.WriteXml(writer)
            DatiGenerali.WriteXml(writer)
            ' The boolean and the counters are converted implicitly to strings; their sequence
            ' here defines the order ReadXml expects.
            writer.WriteElementString("perditeColebrook", perditeColebrook)
            writer.WriteElementString("numCaldaia", numCaldaia)
            writer.WriteElementString("numContatore", numContatore)
            writer.WriteElementString("numCroce", numCroce)
            writer.WriteElementString("numCucina", numCucina)
            writer.WriteElementString("numCurva", numCurva)
            writer.WriteElementString("numGiunto", numGiunto)
            writer.WriteElementString("numPresa", numPresa)
            writer.WriteElementString("numRiduttore", numRiduttore)
            writer.WriteElementString("numScaldabagno", numScaldabagno)
            writer.WriteElementString("numStufa", numStufa)
            writer.WriteElementString("numT", numT)
            writer.WriteElementString("numTubo", numTubo)
            writer.WriteElementString("numUtilizzatore", numUtilizzatore)
            writer.WriteElementString("numValvola", numValvola)



            ' The client record comes last, just before the closing tag, which is where ReadXml
            ' looks for it.
            committente.WriteXml(writer)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Builds two lines joined by a CRLF: the project name from DatiGenerali, then the city's
        ''' own ToString.
        ''' </summary>
        Public Overrides Function ToString() As String

            Dim s As String

            s = String.Format("{0}{1}{2}", DatiGenerali.Nome, vbCrLf, Città().ToString)

            Return s
        End Function
    End Class
End Namespace
