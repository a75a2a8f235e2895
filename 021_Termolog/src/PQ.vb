' ctrConfrontaIntervento.ScenarioEsistente sets the program's version kind once, when its panel first loads
' (`If TIPO_VERSIONE = Nothing Then PQ.D_Versione_setta(...)`), and nothing else in the repo holds it. It copies the
' licence state the main window has already worked out (Programma.VersioneDEMO); it never sets that state.
Friend Module PQ
    Friend TIPO_VERSIONE As Object

    Friend Sub D_Versione_setta(finestra As Form)
        TIPO_VERSIONE = Strumenti.Programma.VersioneDEMO
    End Sub
End Module
