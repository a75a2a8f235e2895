' Written from its callers (the diagnosis report): the base of the auxiliary systems (circulation
' pumps); only the operating modes the reports read are here (Sostituzione.Ausiliari_Funzionamento: 0 continuous,
' 1 intermittent, as the superbonus report and the comparison pages use them).
Public Class cl_SistemaAusiliariBase
    Public Enum E_AUSILIARI_FUNZIONAMENTO
        FunzionamentoContinuoPortataCostante = 0
        FunzionamentoIntermittentePortataCostanteOcontinuoPortataVariabile = 1
    End Enum
End Class
