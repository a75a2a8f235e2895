' Describes one material layer by name, database id, thickness and Lambda, each with its own GUID.
' It is saved and loaded as a MaterialeStrato XML element and makes a deep copy of itself by a
' binary round trip.
Imports System.Xml.Serialization
Imports System.Xml


Namespace CanneFumarie
   <Serializable()> _
   Public Class MaterialeStrato
      Implements System.Xml.Serialization.IXmlSerializable
      Implements System.ICloneable

      Public Property GUID As String
      Public Property IdDB As Integer
      Public Property Nome As String
      Public Property Spessore As Double
      Public Property Lambda As Double


      Public Sub New()
         GUID = System.Guid.NewGuid.ToString
         Nome = "Materiale"
         IdDB = 0
         Spessore = 0
         Lambda = 0
      End Sub

      Public Function Clone() As Object Implements System.ICloneable.Clone
         Dim ms As New System.IO.MemoryStream
         Dim bfmt As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

         bfmt.Serialize(ms, Me)

         ms.Seek(0, System.IO.SeekOrigin.Begin)
         Dim _out As MaterialeStrato = bfmt.Deserialize(ms)

         ms.Close()
         ms = Nothing

         Return _out
      End Function

      Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
         Return Nothing
      End Function

      ''' <summary>
      ''' Reads only on a MaterialeStrato element and needs the five children in the exact order
      ''' WriteXml writes them.
      ''' </summary>
      Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
         On Error Resume Next

         If reader.Name = "MaterialeStrato" Then

            reader.ReadStartElement("MaterialeStrato")

            GUID = reader.ReadElementString("GUID")
            Nome = reader.ReadElementString("Nome")
            ' Val parses with a period as the decimal separator whatever the regional settings,
            ' and it skips spaces. For example " .25" gives 0.25, and text that is not a number
            ' gives 0.
            IdDB = Val(reader.ReadElementString("IdDB"))
            Spessore = Val(reader.ReadElementString("Spessore"))
            Lambda = Val(reader.ReadElementString("Lambda"))


            reader.ReadEndElement()

         End If
      End Sub

      Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
         On Error Resume Next
         writer.WriteStartElement("MaterialeStrato")

         writer.WriteElementString("GUID", GUID)
         writer.WriteElementString("Nome", Nome)
         ' Str always writes a period as the decimal separator and puts a space before
         ' non-negative numbers, so 0.25 becomes " .25", which Val reads back as 0.25.
         writer.WriteElementString("IdDB", Str(IdDB))
         writer.WriteElementString("Spessore", Str(Spessore))
         writer.WriteElementString("Lambda", Str(Lambda))


         writer.WriteEndElement()
      End Sub
   End Class
End Namespace
