Imports System.Xml
Imports Xunit

' The summer-load hourly results read back from their XML leave the reader on the element that follows the block.
Public Class RisultatiEstiviXmlTests

    <Fact> Sub Risultati_orari_estivi_riletti_come_ultimo_figlio_senza_consumare_il_genitore()
        Dim scritti As New Termolog.clCalcolo_CarichiEstivi_OUTPUT
        scritti.Fi(30, 23) = 1234.5
        Dim sb As New Text.StringBuilder
        Using w = XmlWriter.Create(sb)
            w.WriteStartElement("Radice")
            w.WriteStartElement("Locale")
            scritti.WriteXml(w)
            w.WriteEndElement()
            w.WriteElementString("Dopo", "x")
            w.WriteEndElement()
        End Using

        Dim letti As New Termolog.clCalcolo_CarichiEstivi_OUTPUT
        Using r = XmlReader.Create(New IO.StringReader(sb.ToString))
            r.MoveToContent()
            r.ReadStartElement("Radice")
            r.ReadStartElement("Locale")
            letti.ReadXml(r)
            r.ReadEndElement()
            Assert.Equal("Dopo", r.Name)
        End Using
        Assert.Equal(1234.5, letti.Fi(30, 23))
    End Sub

End Class
