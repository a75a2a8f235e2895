' Reads and writes an XML building-energy document rooted at "casaclimaopen", with each data
' section handling its own child element through hand-written IXmlSerializable code. Salva builds
' a writer and passes the object to XmlSerializer, which emits the root element named by XmlRoot
' and then calls WriteXml. WriteXml hands the writer to each section in a fixed order. Carica
' positions a reader on the root and calls ReadXml, which visits the sections in that same order
' because the reader only moves forward. Both file methods use On Error Resume Next, so a failing
' step is skipped and no exception reaches the caller.
Imports System
Imports System.Text
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.IO
Namespace CASACLIMA
    <Serializable(), XmlRoot("casaclimaopen")>
    Partial Public Class clCASACLIMA
        Implements IXmlSerializable, ICloneable


        <Browsable(True),
        Description("Dati oggetto"),
        DisplayName("datiOggetto"),
        Category("Calcolo")>
        Public Property datiOggetto As clCASACLIMADatiOggetto

        <Browsable(True),
        Description("Elementi di tipo stratigrafia"),
        DisplayName("stratigrafie"),
        Category("Calcolo")>
        Public Property stratigrafie As clCASACLIMAStratigrafie

        <Browsable(True),
        Description("Elementi di tipo finestra"),
        DisplayName("finestre"),
        Category("Calcolo")>
        Public Property finestre As clCASACLIMAFinestre

        <Browsable(True),
        Description("Fabbisogno di riscaldamento"),
        DisplayName("fabbisognoRiscaldamento"),
        Category("Calcolo")>
        Public Property fabbisognoRiscaldamento As clCASACLIMAFabbisognoRiscaldamento

        <Browsable(True),
        Description("Fabbisogno di raffrescamento"),
        DisplayName("fabbisognoRaffrescamento"),
        Category("Calcolo")>
        Public Property fabbisognoRaffrescamento As clCASACLIMAFabbisognoRaffrescamento

        <Browsable(True),
        Description("Impianti"),
        DisplayName("impianti"),
        Category("Calcolo")>
        Public Property impianti As clCASACLIMAImpianti

        <Browsable(True),
        Description("co2"),
        DisplayName("co2"),
        Category("Calcolo")>
        Public Property co2 As clCASACLIMACo2

#Region "Costructors"
        ''' <summary>
        ''' Every section is created up front, so ReadXml and WriteXml can call into each one
        ''' without null checks, and a new instance saves default section contents.
        ''' </summary>
        Public Sub New()
            Me.datiOggetto = New clCASACLIMADatiOggetto
            Me.stratigrafie = New clCASACLIMAStratigrafie
            Me.finestre = New clCASACLIMAFinestre
            Me.fabbisognoRiscaldamento = New clCASACLIMAFabbisognoRiscaldamento
            Me.fabbisognoRaffrescamento = New clCASACLIMAFabbisognoRaffrescamento
            Me.impianti = New clCASACLIMAImpianti
            Me.co2 = New clCASACLIMACo2
        End Sub

#End Region

        ''' <summary>
        ''' Expects the reader to be on the root element; under any other name nothing is consumed
        ''' and every section keeps its current values. The section order must match WriteXml.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            If reader.Name = "casaclimaopen" Then
                reader.ReadStartElement("casaclimaopen")

                Me.datiOggetto.ReadXml(reader)
                Me.stratigrafie.ReadXml(reader)
                Me.finestre.ReadXml(reader)
                Me.fabbisognoRiscaldamento.ReadXml(reader)
                Me.fabbisognoRaffrescamento.ReadXml(reader)
                Me.impianti.ReadXml(reader)
                Me.co2.ReadXml(reader)

                ' Needs the reader on the closing root tag, so any child left unread by the
                ' sections makes this call throw.
                reader.ReadEndElement()
            End If

        End Sub

        ''' <summary>
        ''' Writes only the child sections; the root element comes from XmlSerializer through the
        ''' XmlRoot attribute, so a direct call on a bare writer yields no root.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            Me.datiOggetto.WriteXml(writer)
            Me.stratigrafie.WriteXml(writer)
            Me.finestre.WriteXml(writer)
            Me.fabbisognoRiscaldamento.WriteXml(writer)
            Me.fabbisognoRaffrescamento.WriteXml(writer)
            Me.impianti.WriteXml(writer)
            Me.co2.WriteXml(writer)

        End Sub

        Public Sub Salva(nomefile As String)
            ' A failing step, such as an unwritable path, is skipped and the next line runs, so
            ' the caller gets no error and the file may be missing or partial.
            On Error Resume Next
            ' False suppresses the byte order mark.
            Dim en As UTF8Encoding = New UTF8Encoding(False)
            Dim settings As XmlWriterSettings = New XmlWriterSettings()
            settings.Encoding = en
            settings.Indent = True
            ' Lines end with LF alone, whatever the platform.
            settings.NewLineChars = ControlChars.Lf
            settings.NewLineOnAttributes = False
            Using w As XmlWriter = XmlWriter.Create(nomefile, settings)
                Dim xml_Conf As XmlSerializer
                xml_Conf = New XmlSerializer(GetType(clCASACLIMA))
                xml_Conf.Serialize(w, Me)
                w.Close()

            End Using
            settings = Nothing

            en = Nothing

        End Sub

        Public Sub Carica(nomeFile As String)
            Dim nostreamReader As StreamReader
            Dim reader As XmlTextReader
            ' If the file cannot be opened, the later calls fail too and are skipped, so the
            ' object keeps whatever it held before.
            On Error Resume Next
            nostreamReader = New StreamReader(nomeFile)
            reader = New XmlTextReader(nostreamReader)
            ' With no resolver, external DTDs and entities are not fetched.
            reader.XmlResolver = Nothing
            ' Whitespace nodes from the indented output of Salva would otherwise sit between
            ' elements and break the strict ReadStartElement/ReadElementString sequence.
            reader.WhitespaceHandling = WhitespaceHandling.None
            ' Skips the XML declaration and any comments, so reader.Name is the root name when
            ' ReadXml tests it.
            reader.MoveToContent()
            Me.ReadXml(reader)
            reader.Close()
            nostreamReader.Close()
        End Sub

    End Class

    ''' <summary>
    ''' Holds five energy values and serializes them as a &lt;co2&gt; element with one child element
    ''' per value.
    ''' </summary>
    <Serializable()>
    Public Class clCASACLIMACo2
        Implements ICloneable, IXmlSerializable

        <Browsable(True),
        Description("Indice di prestazione energetica per la climatizzazione invernale non rinnovabile EpH,nren [kWh/m2a]"),
        DisplayName("ephnren"),
        Category("Calcolo")>
        Public Property ephnren As Double

        <Browsable(True),
        Description("Indice di prestazione energetica per la produzione di acqua calda sanitaria non rinnovabile Epw,nren [kWh/m2a]"),
        DisplayName("epwnren"),
        Category("Calcolo")>
        Public Property epwnren As Double

        <Browsable(True),
        Description("Indice di prestazione energetica per la produzione di acqua calda sanitaria rinnovabile Epw,ren [kWh/m2a]"),
        DisplayName("epwren"),
        Category("Calcolo")>
        Public Property epwren As Double

        <Browsable(True),
        Description("Indice di prestazione energetica globale rinnovabile Epgl,ren [kWh/m2a]"),
        DisplayName("epglren"),
        Category("Calcolo")>
        Public Property epglren As Double

        <Browsable(True),
        Description("Energia termica per acqua calda sanitaria Qw [kWh/a]"),
        DisplayName("qw"),
        Category("Calcolo")>
        Public Property qw As Double

#Region "Clone"
        Public Function Clone() As Object Implements System.ICloneable.Clone
            ' A shallow copy is a full copy here because every property is a Double.
            Dim copia As clCASACLIMACo2 = DirectCast(Me.MemberwiseClone(), clCASACLIMACo2)
            Return copia
        End Function
#End Region

#Region "IXmlSerializable"

        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' If the current element is not "co2", nothing is consumed and the values stay
            ' unchanged.
            If reader.Name = "co2" Then
                reader.ReadStartElement("co2")
                ' ReadElementString throws unless the elements appear in exactly this order. Val
                ' reads the leading number with a period as the decimal separator regardless of
                ' culture and returns 0 for non-numeric text, so "12.5" gives 12.5 and "abc" gives
                ' 0.
                Me.ephnren = Val(reader.ReadElementString("ephnren"))
                Me.epwnren = Val(reader.ReadElementString("epwnren"))
                Me.epwren = Val(reader.ReadElementString("epwren"))
                Me.epglren = Val(reader.ReadElementString("epglren"))
                Me.qw = Val(reader.ReadElementString("qw"))
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            writer.WriteStartElement("co2")

            writer.WriteStartElement("ephnren")
            ' The descr attribute only documents the value; ReadXml reads the element text and
            ' ignores it.
            writer.WriteAttributeString("descr", "Indice di prestazione energetica per la climatizzazione invernale non rinnovabile EpH,nren [kWh/m2a")
            ' Str always uses a period and puts a leading space before non-negative numbers, which
            ' Trim removes: 12.5 becomes " 12.5" and then "12.5". Paired with Val on read, the
            ' round trip does not depend on culture.
            writer.WriteString(Str(Me.ephnren).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("epwnren")
            writer.WriteAttributeString("descr", "Indice di prestazione energetica per la produzione di acqua calda sanitaria non rinnovabile Epw,nren [kWh/m2a]")
            writer.WriteString(Str(Me.epwnren).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("epwren")
            writer.WriteAttributeString("descr", "Indice di prestazione energetica per la produzione di acqua calda sanitaria rinnovabile Epw,ren [kWh/m2a]")
            writer.WriteString(Str(Me.epwren).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("epglren")
            writer.WriteAttributeString("descr", "Indice di prestazione energetica globale rinnovabile Epgl,ren [kWh/m2a]")
            writer.WriteString(Str(Me.epglren).Trim)
            writer.WriteEndElement()

            writer.WriteStartElement("qw")
            writer.WriteAttributeString("descr", "Energia termica per acqua calda sanitaria Qw [kWh/a]")
            writer.WriteString(Str(Me.qw).Trim)
            writer.WriteEndElement()

            writer.WriteEndElement()
        End Sub
#End Region
    End Class

End Namespace
