Imports System.Drawing
Imports System.IO
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports Xunit

' A print text saved with the XML serializer, on its own or inside another object, and the frame
' texts of a drawing saved and read back as before.
Public Class TestoStampaXmlTests

    Public Class ConTitolo
        Public Property Titolo As TestoStampa
    End Class

    Private Shared Function Giro(Of T)(o As T) As T
        Dim s As New XmlSerializer(GetType(T))
        Using w As New StringWriter
            s.Serialize(w, o)
            Using r As New StringReader(w.ToString())
                Return CType(s.Deserialize(r), T)
            End Using
        End Using
    End Function

    ' The text and its colour come back from the serializer, as the whole document or as a property.
    <Fact> Sub Testo_riletto_dal_serializzatore_come_radice_e_come_proprieta()
        Dim t As New TestoStampa With {.Testo = "Tavola 1", .Colore = Color.Red}
        Dim radice = Giro(t)
        Assert.Equal("Tavola 1", radice.Testo)
        Assert.Equal(Color.Red.ToArgb(), radice.Colore.ToArgb())
        Assert.Equal("Tavola 1", Giro(New ConTitolo With {.Titolo = t}).Titolo.Testo)
    End Sub

    ' The frame keeps writing each text in its own TestoStampa element, and reads it back.
    <Fact> Sub Testi_della_squadratura_salvati_e_riletti()
        Dim q As New Squadratura
        q.TestoSinistra.Testo = "Studio"
        q.TestoSottoDestra.Testo = "Scala 1:100"
        Dim sb As New System.Text.StringBuilder
        Using w = Xml.XmlWriter.Create(sb)
            q.WriteXml(w)
        End Using
        Assert.Contains("<TestoStampa><Testo>Studio</Testo>", sb.ToString())
        Dim letta As New Squadratura
        Using r = Xml.XmlReader.Create(New StringReader(sb.ToString()))
            r.MoveToContent()
            letta.ReadXml(r)
        End Using
        Assert.Equal("Studio", letta.TestoSinistra.Testo)
        Assert.Equal("Scala 1:100", letta.TestoSottoDestra.Testo)
    End Sub

End Class
