Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports System.Xml
Imports TERMOLOG.Archivi.Contabilizzazione
Imports Xunit

' Heat metering (Contabilizzazione) data read back in the Italian culture, building lookups and the
' automatic share of the building's services.
Public Class ContabilizzazioneDatiTests

    Private Shared Function Scrivi(azione As Action(Of XmlWriter)) As String
        Dim sw As New StringWriter
        Using w = XmlWriter.Create(sw)
            azione(w)
        End Using
        Return sw.ToString()
    End Function

    Private Shared Sub Leggi(xml As String, azione As Action(Of XmlReader))
        Using r = XmlReader.Create(New StringReader(xml))
            r.MoveToContent()
            azione(r)
        End Using
    End Sub

    ' A basement distribution with 0.5 of available head and a 7.5 K drop, saved and opened again in Italian.
    <Fact> Sub Distribuzione_riletta_in_italiano_tiene_i_decimali()
        Dim prima = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            Dim d As New Distribuzione With {.DeltaPDisp = 0.5, .DeltaT = 7.5}
            Dim xml = Scrivi(Sub(w) d.WriteXml(w))

            Dim letta As New Distribuzione
            Leggi(xml, Sub(r) letta.ReadXml(r))

            Assert.Equal(0.5, letta.DeltaPDisp)
            Assert.Equal(7.5, letta.DeltaT)
        Finally
            Thread.CurrentThread.CurrentCulture = prima
        End Try
    End Sub

    ' A radiator whose thermostatic head sits 150.5 mm from the floor: a file saved in Italian holds "150,5", one
    ' saved on a machine with a decimal point holds "150.5"; both open in Italian as 150.5.
    <Fact> Sub Radiatore_altezza_testina_letta_da_ogni_cultura()
        Dim prima = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("it-IT")
            Dim doc As New XmlDocument
            doc.LoadXml(Scrivi(Sub(w) Call New Radiatore().WriteXml(w)))
            For Each testo In {"150,5", "150.5"}
                doc.SelectSingleNode("//AltezzaTestinadaTerra").InnerText = testo
                Dim letto As New Radiatore
                Leggi(doc.OuterXml, Sub(r) letto.ReadXml(r))
                Assert.Equal(150.5, letto.AltezzaTestinadaTerra)
            Next
        Finally
            Thread.CurrentThread.CurrentCulture = prima
        End Try
    End Sub

    ' Looking up a building that was not found (Nothing) in a condominium with one building.
    <Fact> Sub Edifici_IndexOf_di_nessun_edificio_da_meno_uno()
        Dim edifici As New Edifici
        edifici.Add(New Edificio)
        Dim nessuno As Edificio = Nothing

        Assert.Equal(-1, edifici.IndexOf(nessuno))
    End Sub

    ' Automatic shares: heating 300 and hot water 100 give 0.75 and 0.25; with automatic off the shares typed in stay.
    <Fact> Sub CalcolaK_automatico_ricalcola_e_manuale_tiene_le_quote()
        Dim p As New ParametriContabilizzazione
        With p.DatiGenerali
            .ServizioH = True
            .ServizioW = True
            .ServizioC = False
            .ServizioV = False
            .Qh_cli = 300
            .Qh_acs = 100
            .k_cli = 0.6
            .k_acs = 0.4
            .KAuto = True
        End With
        p.CalcolaK()
        Assert.Equal(0.75, p.DatiGenerali.k_cli, 6)
        Assert.Equal(0.25, p.DatiGenerali.k_acs, 6)

        p.DatiGenerali.KAuto = False
        p.DatiGenerali.k_cli = 0.6
        p.DatiGenerali.k_acs = 0.4
        p.CalcolaK()
        Assert.Equal(0.6, p.DatiGenerali.k_cli, 6)
        Assert.Equal(0.4, p.DatiGenerali.k_acs, 6)
    End Sub

End Class
