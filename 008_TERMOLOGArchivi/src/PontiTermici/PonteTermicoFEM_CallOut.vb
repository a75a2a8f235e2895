' Holds a drawing annotation with three points, a text, a font height, a horizontal line length
' and a colour, and converts it to and from XML and to in-memory copies. ReadXml and WriteXml
' mirror each other: the same attribute names sit on a CallOut element, followed by the nested
' points in the order A, B, C. A change to one side must therefore be repeated on the other. Clone
' makes a deep copy through a binary serialization round trip and keeps the GUID.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace PontiTermici
<Serializable()> Public Class PonteTermicoFEM_CallOut
    Implements IXmlSerializable, ICloneable

    <Browsable(False), Description("GUID"), DisplayName("GUID"), Category("Varie")> Public Property GUID() As String
    <Browsable(True), Description("Descrizione facoltativa del CallOut"), DisplayName("Descrizione"), Category("Varie")> Public Property Testo As String

    <Browsable(False), Description("Primo punto del CallOut"), DisplayName("P1"), Category("CallOut")> Public Property PuntoA As New PonteTermicoFEM_Punto
    <Browsable(False), Description("Secondo punto del CallOut"), DisplayName("P2"), Category("CallOut")> Public Property PuntoB As New PonteTermicoFEM_Punto
    <Browsable(False), Description("Terzo punto del CallOut"), DisplayName("P3"), Category("CallOut")> Public Property PuntoC As New PonteTermicoFEM_Punto
    <Browsable(False), Description("Callout solo testuale"), DisplayName("Solo testo"), Category("CallOut")> Public Property SoloTesto As Boolean
    <Browsable(False), Description("Altezza in mm del font"), DisplayName("Altezza font"), Category("CallOut")> Public Property HFont As Double
    <Browsable(False), Description("Estensione in mm della linea orizzontale"), DisplayName("Estensione"), Category("CallOut")> Public Property LLinea As Double
    Public Property Colore As Color
    Public Property Selezionato As Boolean

    ''' <summary>
    ''' Each new instance gets a fresh GUID, and LLinea 20 matches the value ReadXml falls back to
    ''' when the L attribute is absent.
    ''' </summary>
    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
        HFont = 30
        LLinea = 20
        Testo = ""
        Colore = Color.Black
    End Sub

    Public Overrides Function ToString() As String
        Return Testo
    End Function

    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        ' Any step that throws is skipped and execution goes on with the next one, so an
        ' unparsable attribute leaves its property at the prior value while the rest still loads.
        On Error Resume Next
        ' Only a reader positioned on a CallOut element is consumed; otherwise both the object and
        ' the reader are left untouched.
        If reader.Name = "CallOut" Then
            GUID = reader.GetAttribute("GUID")
            Testo = reader.GetAttribute("Nome")
            SoloTesto = reader.GetAttribute("SoloTesto")
            HFont = Val(reader.GetAttribute("HFont"))
            ' MoveToAttribute leaves the reader on the attribute node, but ReadStartElement first
            ' moves back to the owning element, so the later read still works.
            If reader.MoveToAttribute("L") Then
                LLinea = Val(reader.GetAttribute("L"))
            Else
                LLinea = 20
            End If
            ' The colour is stored as one signed ARGB integer with alpha included, so opaque black
            ' round-trips as -16777216.
            Colore = Color.FromArgb(reader.GetAttribute("Colore"))
            reader.ReadStartElement("CallOut")
            PuntoA.ReadXml(reader)
            PuntoB.ReadXml(reader)
            PuntoC.ReadXml(reader)
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("CallOut")
        writer.WriteAttributeString("GUID", GUID)
        writer.WriteAttributeString("Nome", Testo)
        writer.WriteAttributeString("SoloTesto", SoloTesto)
        ' Str always writes a dot as the decimal separator and puts a space before non-negative
        ' numbers, which Trim removes. Val reads the dot back whatever the culture, so 30 is
        ' written as "30" and read as 30.
        writer.WriteAttributeString("HFont", Str(HFont).Trim)
        writer.WriteAttributeString("L", Str(LLinea).Trim)
        writer.WriteAttributeString("Colore", Colore.ToArgb)
        PuntoA.WriteXml(writer)
        PuntoB.WriteXml(writer)
        PuntoC.WriteXml(writer)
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
