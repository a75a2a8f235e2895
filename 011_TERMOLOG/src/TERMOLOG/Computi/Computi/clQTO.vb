' Holds a list of quantities, each a Double value tagged with an E_QTO kind, and moves that list
' to and from XML and files. clQTOs writes a qto element whose n attribute gives the item count,
' then hands each item to clQTO, which writes one q element with v and t attributes. Reading takes
' the same path in reverse and reads exactly n items. Salva and Carica wrap WriteXml and ReadXml
' with a file writer and reader. Every method runs under On Error Resume Next, so a failing
' statement is skipped and execution goes on with the next one.
Imports System.IO
Imports System.Xml.Serialization

Namespace TERMOLOG.Computi.Computi
    Public Class clQTOs
        Inherits List(Of clQTO)
        Implements IXmlSerializable
        Implements ICloneable

        Function Clone() As Object Implements ICloneable.Clone

            ' Deep copy: each item is cloned, and Nothing entries stay Nothing in the copy.
            Dim obj As New clQTOs()
            For Each qto As clQTO In Me
                obj.Add(If(qto Is Nothing, Nothing, CType(qto.Clone(), clQTO)))
            Next
            Return obj

        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml

            On Error Resume Next

            ' A freshly opened reader sits before the first node with an empty Name, so one Read
            ' moves it onto the root element.
            If reader.Name = "" Then
                reader.Read()
            End If

            If reader.Name = "qto" Then

                Dim ind As Int32 = reader.GetAttribute("n")
                reader.ReadStartElement()

                ' Reads as many items as the n attribute states, rather than reading until the end
                ' tag.
                For i As Integer = 1 To ind
                    Dim qto As New clQTO
                    qto.ReadXml(reader)
                    Me.Add(qto)
                Next

                If reader.NodeType = Xml.XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If

        End Sub

        Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml

            On Error Resume Next

            writer.WriteStartElement("qto")
            writer.WriteAttributeString("n", Me.Count.ToString)

            For Each qto As clQTO In Me
                qto.WriteXml(writer)
            Next

            writer.WriteEndElement()

        End Sub

        Public Sub Salva(nomeFile As String)

            On Error Resume Next

            Dim outFile As New StreamWriter(nomeFile)

            Dim writer As New Xml.XmlTextWriter(outFile)
            Me.WriteXml(writer)
            writer.Close()
            outFile.Close()

        End Sub

        Public Sub Carica(nomeFile As String)

            On Error Resume Next

            Dim inFile As New FileInfo(nomeFile)

            ' A missing file leaves the list unchanged. Loaded items are appended after any items
            ' already present, since the list is not cleared first.
            If inFile.Exists = False Then Exit Sub

            Dim fileReader As New StreamReader(nomeFile)
            Dim textReader As New Xml.XmlTextReader(fileReader)
            Me.ReadXml(textReader)
            textReader.Close()
            fileReader.Close()

        End Sub
    End Class

    Public Class clQTO
        Implements IXmlSerializable, ICloneable

#Region "Sub interni"

        Public Enum E_QTO
            NonAssegnato
            Area
            Numero
            Base
            Altezza
            Utente
            Volume
            Perimetro
            ''' <summary>
            ''' Nessuno shares the value 0 with NonAssegnato, so the two cannot be told apart once
            ''' written as t="0".
            ''' </summary>
            Nessuno = NonAssegnato
        End Enum

#End Region

#Region "Proprietà interne"

        Function Clone() As Object Implements ICloneable.Clone

            Dim obj As New clQTO(Me.Quantita, Me.Tipo)
            Return obj

        End Function

        Public Function GetSchema() As Xml.Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        Public Sub ReadXml(reader As Xml.XmlReader) Implements IXmlSerializable.ReadXml

            On Error Resume Next

            If reader.Name = "q" Then
                ' Val parses with a period as the decimal separator whatever the current culture,
                ' which matches what Str writes in WriteXml.
                Me.Quantita = Val(reader.GetAttribute("v"))
                Me.Tipo = Val(reader.GetAttribute("t"))
                reader.ReadStartElement()
                If reader.NodeType = Xml.XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If
            End If

        End Sub

        Public Sub WriteXml(writer As Xml.XmlWriter) Implements IXmlSerializable.WriteXml

            On Error Resume Next

            writer.WriteStartElement("q")
            ' Str puts a leading space before non-negative numbers, which Trim removes: 12.5
            ' becomes " 12.5", then "12.5". The kind is stored as its number, so Volume is written
            ' as 6.
            writer.WriteAttributeString("v", Str(Me.Quantita).Trim)
            writer.WriteAttributeString("t", CInt(Me.Tipo).ToString)
            writer.WriteEndElement()

        End Sub

        Public Property Quantita As Double
        Public Property Tipo As E_QTO
#End Region

#Region "Costruttori"

        Public Sub New()
        End Sub

        Public Sub New(valore As Double, _tipo As E_QTO)
            Me.Quantita = valore
            Me.Tipo = _tipo
        End Sub

#End Region

    End Class
End Namespace
