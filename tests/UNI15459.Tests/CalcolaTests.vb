Imports Xunit
Imports TERMOLOG.Archivi.Certificazione

Public Class CalcolaTests
    <Fact>
    Public Sub ValutaLoScenarioEScriveIlRiassuntoHtml()
        Dim cartella = IO.Path.Combine(IO.Path.GetTempPath(), "UNI15459_" & Guid.NewGuid.ToString("N"))
        IO.Directory.CreateDirectory(cartella)
        Dim s As New Scenario(Guid.NewGuid.ToString, cartella)
        s.Descrizione = "Cappotto"
        s.Costo = 10000
        With s.ValutazioneEconomica.DatiInput
            .R = 3 : .Ri = 1 : .Periodo = 30 : .Payback = 10
        End With
        Using f As New Form, c As New UNI15459.ctrCalcola15459
            f.Controls.Add(c)
            f.Show()
            c.New_Load(s, cartella)
            c.Calcola_Val15459()
        End Using
        ' the global cost carries at least the 10000 invested
        Assert.True(s.VAN >= 10000, s.VAN.ToString)
        Assert.Contains("Cappotto", IO.File.ReadAllText(IO.Path.Combine(cartella, "CONFRONTA_15459_" & s.GUID & ".html")))
    End Sub
End Class
