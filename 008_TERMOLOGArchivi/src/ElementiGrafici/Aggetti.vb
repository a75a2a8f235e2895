' Holds a serializable list of Aggetto items and copies, prints and reads or writes it as XML,
' leaving each item's work to Aggetto. ReadXml accepts short or long element names, while WriteXml
' writes the short "a" wrapper.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports System.Xml
Imports System.Xml.Serialization

Namespace ElementiGrafici

    <Serializable(), XmlRoot("Aggetti")> Public Class Aggetti
        Inherits List(Of Aggetto)
        Implements ICloneable

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds a new list from each item's own clone; under On Error Resume Next, an item whose
        ''' clone fails is left out.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim x As New Aggetti
            For i As Integer = 0 To Count - 1 Step 1
                x.Add(DirectCast(Me(i).Clone, Aggetto))
            Next
            Return x
        End Function

        Public Overrides Function ToString() As String
            If Count = 0 Then Return ""
            Dim S As String = ""
            ' Each item is followed by CrLf, so two items end with a trailing line break.
            For i As Integer = 0 To Count - 1 Step 1
                S += Me(i).ToString
                S += ControlChars.CrLf
            Next i
            Return S
        End Function

        Public Sub ReadXml(ByVal reader As XmlReader)
            ' On any other element nothing is read, and items read are appended to the current
            ' contents.
            If reader.Name = "a" OrElse reader.Name = "Aggetti" Then
                reader.ReadStartElement()
                While reader.Name = "h" OrElse reader.Name = "Aggetto"
                    Dim x As Aggetto = New Aggetto()
                    x.ReadXml(reader)
                    Me.Add(x)
                End While
                If reader.Name = "a" OrElse reader.Name = "Aggetti" Then reader.ReadEndElement()
            End If
        End Sub

        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next
            writer.WriteStartElement("a")
            For i As Integer = 0 To Count - 1 Step 1
                Me(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()
        End Sub

    End Class

End Namespace
