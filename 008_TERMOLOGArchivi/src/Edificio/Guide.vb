' Keeps a list of Guida objects and stores it as a Guide element with one Guida element per item.
' Add, Remove and the indexer only forward to the base List. Each entry is an outer Guida element
' wrapping the one Guida.WriteXml writes, so ReadXml opens the outer element, hands the reader to
' Guida.ReadXml, then closes it.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.Guida

Namespace Edificio
    ''' <summary>
    ''' Collezione di oggetti Guida.
    ''' </summary>

    <XmlRoot("Guide")>
    <Serializable()>
    Public Class Guide


        Inherits System.Collections.Generic.List(Of Guida)


        Public Sub New()
        End Sub

        Public Overloads Sub Add(ByVal Guida As Guida)
            MyBase.Add(Guida)
        End Sub

        Public Overloads Sub Remove(ByVal Guida As Guida)
            MyBase.Remove(Guida)
        End Sub

        Default Public Overloads Property Item(ByVal index As Integer) As Guida
            Get
                Return MyBase.Item(index)
            End Get
            Set(
          ByVal value As Guida)
                MyBase.Item(index) = value
            End Set
        End Property

        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
            Dim Guida As Guida
            ' If the reader is not on a Guide element, nothing is consumed and the list stays
            ' unchanged; this is how an empty list written by WriteXml reads back.
            If reader.Name = "Guide" Then
                reader.ReadStartElement("Guide")
                Do While reader.IsStartElement("Guida")
                    reader.ReadStartElement("Guida")
                    Guida = New Guida
                    Guida.ReadXml(reader)
                    Me.Add(Guida)
                    reader.ReadEndElement()
                Loop
                reader.ReadEndElement()
            Else
                Exit Sub
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

            Dim setting As New System.Xml.XmlWriterSettings()

            setting.Indent = True
            setting.NewLineOnAttributes = True

            ' An empty list writes nothing at all, not even an empty Guide element.
            If Me.Count = 0 Then Exit Sub
            writer.WriteStartElement("Guide")

            For Each Guida As Guida In Me
                writer.WriteStartElement("Guida")
                Guida.WriteXml(writer)
                writer.WriteEndElement()
            Next

            writer.WriteEndElement()
        End Sub

    End Class

End Namespace
