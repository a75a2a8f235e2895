Imports TERMOLOG.Archivi
Imports System.Drawing
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti


Namespace Global.TERMOLOG.Archivi.Edificio

    ''' <summary>
    ''' rappresenta il locale da termotecnica
    ''' </summary>
    <Serializable()>
    Public Class Locale
        Implements Xml.Serialization.IXmlSerializable
        Implements ICloneable


        ''' <summary>
        ''' colore del locale in termotecnica
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Colore As Color


        ''' <summary>
        ''' identificativo univoco del locale. Il suo valore non può essere modificato
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GUID As String


        ''' <summary>
        ''' nome del locale
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Nome As String


        ''' <summary>
        ''' note facoltative associate al locale
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Note As String


        ''' <summary>
        ''' Each new room gets a fresh GUID. ReadXml replaces it with the stored one, so a loaded
        ''' room keeps its identity.
        ''' </summary>
        Sub New()

            Colore = Color.RoyalBlue
            Nome = "Locale"

            GUID = System.Guid.NewGuid.ToString

        End Sub


        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema

            Return Nothing

        End Function


        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml

            ' Any failing step is skipped and the next one runs. A bad or missing element leaves
            ' that field unchanged, and the method never throws.
            On Error Resume Next

            If reader.Name = "Locale" Then

                ' Elements are read in the fixed order WriteXml writes them, so both methods must
                ' change together.
                reader.ReadStartElement("Locale")

                ' WriteXml writes its own "Locale" element inside the one the serializer writes.
                Dim annidato As Boolean = (reader.MoveToContent() = System.Xml.XmlNodeType.Element AndAlso reader.Name = "Locale")
                If annidato Then reader.ReadStartElement("Locale")

                GUID = reader.ReadElementString("pGUID")
                Nome = reader.ReadElementString("pNome")
                Note = reader.ReadElementString("pNote")
                Colore = ControlliStringhe.ConvertiColore(reader.ReadElementString("Colore"))

                reader.ReadEndElement()
                If annidato Then reader.ReadEndElement()

            End If

        End Sub

        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml

            On Error Resume Next


            writer.WriteStartElement("Locale")

            writer.WriteElementString("pGUID", GUID)
            writer.WriteElementString("pNome", Nome)
            writer.WriteElementString("pNote", Note)
            writer.WriteElementString("Colore", ControlliStringhe.ConvertToString(Colore))

            writer.WriteEndElement()

        End Sub

        Public Function Clone() As Object Implements ICloneable.Clone

            ' The copy is shallow and keeps the same GUID as the source.
            Dim l As Locale = CType(MemberwiseClone(), Locale)

            Return l

        End Function

    End Class

End Namespace
