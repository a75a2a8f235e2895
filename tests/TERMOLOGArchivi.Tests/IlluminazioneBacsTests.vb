Imports TERMOLOG.Archivi.BACS.BACS_L
Imports Classe = TERMOLOG.Archivi.BACS.BACS.E_CLASSE_BACS
Imports Xunit

' The BACS class of the lighting daylight control.
Public Class IlluminazioneBacsTests

    ' Manual central daylight control ranks worse for a non-residential building (D) than for a residential one (C).
    <Fact> Sub Regolazione_luce_diurna_manuale_non_residenziale_in_classe_D()
        Assert.Equal(Classe.D, TERMOLOG.Archivi.BACS.BACS_L.E_CONTROLLO_NATURALE_ToClasse(E_CONTROLLO_NATURALE.Manuale, False))
        Assert.Equal(Classe.C, TERMOLOG.Archivi.BACS.BACS_L.E_CONTROLLO_NATURALE_ToClasse(E_CONTROLLO_NATURALE.Manuale, True))
    End Sub

End Class
