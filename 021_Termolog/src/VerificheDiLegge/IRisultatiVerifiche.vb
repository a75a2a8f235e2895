Namespace VerificheDiLegge

    ''' <summary>
    ''' What a results panel of the law checks offers to the code that runs them: whether a table is
    ''' required, its state, marking it checked, and saving/loading its grid.
    ''' </summary>
    Public Interface IRisultatiVerifiche
        Property VerificaRichiesta(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As Boolean
        ReadOnly Property StatoVerifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA?
        Sub Verifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, stato As TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA, Optional note As String = "")
        Sub SalvaGriglia(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        Sub CaricaGriglia(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE, Optional guidScenario As String = "")
        Default ReadOnly Property Grid_Verifica(verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE) As clGriglia_Verifiche
    End Interface

End Namespace
