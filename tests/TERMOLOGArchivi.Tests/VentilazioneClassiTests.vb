Imports Classe = TERMOLOG.Archivi.BACS.BACS.E_CLASSE_BACS
Imports Xunit

' The options the class buttons set for ventilation.
Public Class VentilazioneClassiTests

    ' Class C sets the outside airflow to its lowest option that reaches C: fixed control, class C, not B.
    <Fact> Sub Classe_C_imposta_portata_aria_esterna_in_classe_C()
        Dim v As New TERMOLOG.Archivi.BACS.BACS_V With {.ControlloPortataEsterna_Attivo = True}
        v.ImpostaClasse(Classe.C)
        Assert.Equal(Classe.C, v.VENT_OAFLOW_CTRL)
    End Sub

End Class
