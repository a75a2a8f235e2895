Imports TERMOLOG.Archivi
Imports Xunit

Public Class AntincendioConteggiTests

    ' Section 74 3.1.1 with the units on the roof: place, wall openings and extra measures are all
    ' its fields, so once they are answered the section is complete (3 of 3), not above 100%.
    <Fact> Sub Sezione_3_1_1_in_copertura_compilata_tutta()
        Dim s As New Antincendio.CompilazioneSezione74_3_1_1 With {
            .Luogo = Antincendio.CompilazioneSezione74_3_1_1.TIPO_LUOGO_INSTALLAZIONE.Copertura,
            .Aperture = Antincendio.CompilazioneSezione74_3_1_1.TIPO_APERTURE.Assenti,
            .Integrative = Antincendio.CompilazioneSezione74_3_1_1.TIPO_MISURE_INTEGRATIVE.Distanti}
        Assert.Equal(3UI, s.CountCampi)
        Assert.Equal(3UI, s.CountCampiCompilati)
    End Sub

End Class
