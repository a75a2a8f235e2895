Imports TERMOLOG.Archivi
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi
<Serializable()> Public Class TestoStampa
    Implements IXmlSerializable
    Implements ICloneable
    Public Property Testo As String
    Public Property Font As Font
    Public Property Colore As Color
    Public Sub New()
        Font = New Font("Arial", 10, FontStyle.Regular, GraphicsUnit.Point)
        Colore = Color.Black
        Testo = ""
    End Sub
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' The reader stands on the element that wraps the values, whatever its name: the
    ''' serializer's own, or the "TestoStampa" element that Squadratura writes around each text.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        reader.ReadStartElement()
        ' Elements are read in the fixed order WriteXml writes them: Testo, Colore, Font. Changing
        ' the order in only one of the two methods breaks reading.
        Testo = reader.ReadElementString("Testo")
        Colore = TERMOLOG.Strumenti.ControlliStringhe.ConvertiColore(reader.ReadElementString("Colore"))
        Font = TERMOLOG.Strumenti.ControlliStringhe.ConvertiFont(reader.ReadElementString("Font"))
        reader.ReadEndElement()
    End Sub
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        Dim Opzioni As New XmlWriterSettings
        Opzioni.Indent = True
        Opzioni.NewLineOnAttributes = True
        ' Only the values are written: the wrapping element is opened by the caller, as
        ' IXmlSerializable expects.
        writer.WriteElementString("Testo", Testo)
        writer.WriteElementString("Colore", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(Colore))
        writer.WriteElementString("Font", TERMOLOG.Strumenti.ControlliStringhe.ConvertToString(Font))
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        'copia i campi e duplica il font
        Dim obj1 As TestoStampa = CType(MemberwiseClone(), TestoStampa)
        ' MemberwiseClone leaves both objects sharing one Font, so the copy gets its own;
        ' disposing one font then leaves the other usable.
        obj1.Font = CType(Font.Clone(), Font)
        Return obj1
    End Function
End Class
End Namespace
