Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi.Edificio
Imports Xunit

' A zone's monthly durations are written only for months that are not zero; read back, each value must
' return to its own month (here cooling in July, heating in November), not to the next free loop index.
Public Class DurateMensiliZonaTests

    <Fact> Sub Durate_rilette_restano_nel_loro_mese()
        Dim d As New clZR_OUTPUT_Durate_2013
        d.Durata_RAFFRESCAMENTO(6) = 31
        d.Durata_RISCALDAMENTO(10) = 30

        Dim sw As New StringWriter
        Using w = XmlWriter.Create(sw)
            d.WriteXml(w)
        End Using

        Dim letta As New clZR_OUTPUT_Durate_2013
        Using r = XmlReader.Create(New StringReader(sw.ToString()))
            r.MoveToContent()
            letta.ReadXml(r)
        End Using

        Assert.Equal(31.0, letta.Durata_RAFFRESCAMENTO(6))
        Assert.Equal(30.0, letta.Durata_RISCALDAMENTO(10))
        Assert.Equal(0.0, letta.Durata_RAFFRESCAMENTO(0))
        Assert.Equal(0.0, letta.Durata_RISCALDAMENTO(1))
    End Sub

End Class
