' Holds a dimension annotation defined by three points, with a label, prefix and suffix text,
' arrow and text-position codes, a text height and a colour, and converts it to and from XML and
' to in-memory copies. WriteXml emits a Quota element with short attribute names, followed by
' points A, B and C. ReadXml expects exactly that layout and order. Clone makes a deep copy
' through a binary serialization round trip.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Xml.Schema
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Namespace PontiTermici
<Serializable()> Public Class PonteTermicoFEM_Quota
    Implements IXmlSerializable, ICloneable

    Public Property TextHeight As Integer
    Public Property Colore As Color
    Public Property TextLocation As Integer
    Public Property Freccia As Integer
    Public Property PostFisso As String
    Public Property PreFisso As String

    <Browsable(False), Description("GUID"), DisplayName("GUID"), Category("Varie")> Public Property GUID() As String
    <Browsable(True), Description("Descrizione facoltativa della quota"), DisplayName("Descrizione"), Category("Varie")> Public Property Nome As String

    <Browsable(False), Description("Primo punto della quota"), DisplayName("P1"), Category("Quota")> Public Property PuntoA As New PonteTermicoFEM_Punto
    <Browsable(False), Description("Secondo punto della quota"), DisplayName("P2"), Category("Quota")> Public Property PuntoB As New PonteTermicoFEM_Punto
    <Browsable(False), Description("Terzo punto della quota"), DisplayName("P3"), Category("Quota")> Public Property PuntoC As New PonteTermicoFEM_Punto
    <Browsable(True), Description("Tipologia di quota"), DisplayName("Callout"), Category("Varie")> Public Property CallOut As Boolean
    Public Property Selezionato As Boolean

    ''' <summary>
    ''' The default colour is gray and Freccia starts at 1, while TextLocation and CallOut keep
    ''' their type defaults of 0 and False.
    ''' </summary>
    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
        Nome = ""
        Freccia = 1
        PostFisso = ""
        PreFisso = ""
        Colore = Color.Gray
        TextHeight = 0
    End Sub

    Public Overrides Function ToString() As String
        Return Nome
    End Function

    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        ' Colour channels start at 0, so a missing r, g1 or b attribute yields 0 for that channel.
        ' With none present, the colour becomes opaque black rather than the constructor's gray.
        Dim r, g, b As Integer
        If reader.Name = "Quota" Then
            GUID = reader.GetAttribute("GUID")
            Nome = reader.GetAttribute("Nome")
            CallOut = reader.GetAttribute("CallOut")
            ' Each optional attribute is applied only when present, so an absent one keeps the
            ' current value, which on a fresh object is the constructor default.
            If reader.MoveToAttribute("f") Then Freccia = reader.GetAttribute("f")
            If reader.MoveToAttribute("t") Then TextLocation = reader.GetAttribute("t")
            If reader.MoveToAttribute("p") Then PreFisso = reader.GetAttribute("p")
            If reader.MoveToAttribute("g") Then PostFisso = reader.GetAttribute("g")
            If reader.MoveToAttribute("r") Then r = reader.GetAttribute("r")
            If reader.MoveToAttribute("g1") Then g = reader.GetAttribute("g1")
            If reader.MoveToAttribute("b") Then b = reader.GetAttribute("b")
            ' Alpha is forced to 255 because only R, G and B are stored; for example, r=128,
            ' g1=128, b=128 gives opaque gray.
            Colore = Color.FromArgb(255, r, g, b)
            If reader.MoveToAttribute("h") Then TextHeight = reader.GetAttribute("h")
            reader.ReadStartElement("Quota")
            PuntoA.ReadXml(reader)
            PuntoB.ReadXml(reader)
            PuntoC.ReadXml(reader)
            reader.ReadEndElement()
        End If
    End Sub

    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Quota")
        writer.WriteAttributeString("GUID", GUID)
        writer.WriteAttributeString("Nome", Nome)
        ' Booleans and integers are written through implicit string conversion, so CallOut appears
        ' as True or False, and ReadXml converts it back the same way.
        writer.WriteAttributeString("CallOut", CallOut)
        writer.WriteAttributeString("f", Freccia)
        writer.WriteAttributeString("t", TextLocation)
        writer.WriteAttributeString("p", PreFisso)
        writer.WriteAttributeString("g", PostFisso)
        writer.WriteAttributeString("r", Colore.R)
        ' Green uses g1 because the g attribute already holds PostFisso.
        writer.WriteAttributeString("g1", Colore.G)
        writer.WriteAttributeString("b", Colore.B)
        writer.WriteAttributeString("h", TextHeight)
        PuntoA.WriteXml(writer)
        PuntoB.WriteXml(writer)
        PuntoC.WriteXml(writer)
        writer.WriteEndElement()
    End Sub

    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' The deserialized copy shares no references with this instance, so its points can be changed
    ''' independently, while GUID and Selezionato are carried over unchanged.
    ''' </summary>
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
