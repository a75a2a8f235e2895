' Holds a segment between two points plus a spacing length that ToString reports in metres, and
' converts it to and from XML and to in-memory copies. The XML form is a Segmento element carrying
' GUID, Nome and Lseg, followed by points A and B in that order, which ReadXml must match. Clone
' makes a deep copy through a binary serialization round trip.
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace PontiTermici
<Serializable()> Public Class PonteTermicoFEM_SegmentoInfittimento
    Implements IXmlSerializable, ICloneable

    <Browsable(False), Description("GUID"), DisplayName("GUID"), Category("Varie")> Public Property GUID() As String
    <Browsable(True), Description("Descrizione facoltativa dell'infittimento"), DisplayName("Descrizione"), Category("Varie")> Public Property Nome As String

    <Browsable(False), Description("Estensione della griglia in metri"), DisplayName("Larghezza [m]"), Category("Calcolo")> Public Property PuntoA As New PonteTermicoFEM_Punto
    <Browsable(False), Description("Estensione della griglia in metri"), DisplayName("Larghezza [m]"), Category("Calcolo")> Public Property PuntoB As New PonteTermicoFEM_Punto
    <Browsable(True), Description("Distanza in m tra un punto di calcolo e il successivo"), DisplayName("Infittisci ogni [m]"), Category("Calcolo")> Public Property LunghezzaSegmento As Double
    Public Property Selezionato As Boolean

    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
        Nome = ""
        ' A spacing of 0.001 applies until a value is set or loaded, and ToString shows it as
        ' 0.001 m.
        LunghezzaSegmento = 0.001
    End Sub

    Public Overrides Function ToString() As String
        Dim testo As String
        ' N3 formats with three decimals using the current culture's separators, so 0.001 reads as
        ' 0,001 under an Italian culture.
        testo = "Infittimento ogni " & LunghezzaSegmento.ToString("N3") & " m"
        Return testo
    End Function

    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Only a Segmento element is consumed, and On Error Resume Next skips any failing step,
        ' leaving the affected property unchanged.
        If reader.Name = "Segmento" Then
            GUID = reader.GetAttribute("GUID")
            Nome = reader.GetAttribute("Nome")
            LunghezzaSegmento = Val(reader.GetAttribute("Lseg"))
            reader.ReadStartElement("Segmento")
            PuntoA.ReadXml(reader)
            PuntoB.ReadXml(reader)
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Segmento")
        writer.WriteAttributeString("GUID", GUID)
        writer.WriteAttributeString("Nome", Nome)
        ' Str writes a dot decimal separator and a leading space for non-negative values. Val on
        ' read skips the space and parses the dot regardless of culture.
        writer.WriteAttributeString("Lseg", Str(LunghezzaSegmento))
        PuntoA.WriteXml(writer)
        PuntoB.WriteXml(writer)
        writer.WriteEndElement()
    End Sub

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    Public Function Clone() As Object Implements ICloneable.Clone
        Dim stream As New MemoryStream()
        Dim formatter As New BinaryFormatter()
        formatter.Serialize(stream, Me)
        stream.Seek(0, SeekOrigin.Begin)
        Clone = formatter.Deserialize(stream)
        stream.Close()
    End Function
End Class
End Namespace
