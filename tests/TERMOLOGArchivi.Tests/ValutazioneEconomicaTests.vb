Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Certificazione
Imports Xunit

' A market rate equal to inflation gives a real rate of zero, and the evaluation must still
' give numbers; an initial cost with useful life 0 is bought once, in year 0; an IRPEF owner of a
' non-instrumental building is not told that the building is non-instrumental when Ecobonus is refused.
Public Class ValutazioneEconomicaTests

    <Fact> Sub Tasso_reale_zero_da_valori_numerici()
        Dim v As New ValutazioneEconomica
        v.DatiInput.R = 2
        v.DatiInput.Ri = 2
        v.DatiInput.CostiIniziali.Add(New clCosto With {.Costo = 1000})
        v.Calcola()

        Assert.Equal(10.0, v.DatiOutput.fpv(10), 6)
        Assert.False(Double.IsNaN(v.DatiOutput.EquivalenteAnnuale(10)))
    End Sub

    <Fact> Sub Costo_iniziale_con_vita_zero_si_compra_una_volta()
        Dim v As New ValutazioneEconomica
        v.DatiInput.CostiIniziali.Add(New clCosto With {.Costo = 1000, .VitaUtile = 0})
        v.Calcola()

        Assert.Equal(1000.0, v.ValoriNominali(0, 0))
        Assert.Equal(0.0, v.ValoriNominali(1, 0))
        Assert.False(Double.IsNaN(v.DatiOutput.ValoreAttualeAnnuale(5)))
    End Sub

    <Fact> Sub Ecobonus_negato_a_soggetto_IRPEF_ne_dice_il_motivo()
        Dim d As New ValutazioneDetrazioni
        d.DatiInput.InterventoSuStrutture = True
        d.DatiInput.IRPEF = True
        d.DatiInput.Strumentale = False
        d.Calcola(New ValutazioniMassimaliSpesa)

        Dim nota = d.DatiOutput.AccessoDetrazioni(clSingoloBonus.E_TIPO_BONUS.ECOBONUS).Note
        Assert.Contains("<b>serramenti</b>", nota)
        Assert.DoesNotContain("non strumentale", nota)
    End Sub

End Class
