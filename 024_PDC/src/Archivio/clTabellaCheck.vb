' Holds a table of check boxes and their texts as two separate lists and saves it as XML under an
' element named from tipo, such as tabVINCOLI, tabA or tabB. Both XML methods use On Error Resume
' Next, so a failing step is skipped and the rest of the pass keeps running.
Imports System.Xml
Imports System.Xml.Serialization

Namespace Archivio


    Public Class clTabellaCheck
        Implements ICloneable
        Implements IXmlSerializable
        Public Property Check As List(Of Boolean)
        Public Property Testo As List(Of String)
        Public Enum E_GREEN_FOTO_TABELLA
            VINCOLI
            A
            B
        End Enum
        Public Property tipo As E_GREEN_FOTO_TABELLA
        Public Sub New()
            Check = New List(Of Boolean)
            Testo = New List(Of String)
        End Sub
        ''' <summary>
        ''' Copies the list contents into the new object's own lists, so editing one table's lists
        ''' leaves the other's unchanged.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim p As New clTabellaCheck
            p.tipo = tipo
            p.Check.AddRange(Check)
            p.Testo.AddRange(Testo)
            Return p
        End Function
        Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
            On Error Resume Next
            ' Only fills slots that already exist, so tipo and both list lengths must be set
            ' before the call. With 3 checks and 2 texts, it reads three check elements and then
            ' two testo elements, by position.
            If reader.Name = "tab" & tipo.ToString And reader.NodeType = XmlNodeType.Element Then
                reader.ReadStartElement()

                For n = 0 To Check.Count - 1
                    Check(n) = CBool(reader.ReadElementContentAsString)
                Next
                For n = 0 To Testo.Count - 1
                    Testo(n) = reader.ReadElementContentAsString
                Next
                reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next


            writer.WriteStartElement("tab" & tipo.ToString)
            For n = 0 To Check.Count - 1
                ' Booleans are written as True or False, which CBool parses back on read.
                writer.WriteElementString("check", Check(n))
            Next
            For n = 0 To Testo.Count - 1
                writer.WriteElementString("testo", Testo(n))
            Next

            writer.WriteEndElement()

        End Sub

    End Class


End Namespace
