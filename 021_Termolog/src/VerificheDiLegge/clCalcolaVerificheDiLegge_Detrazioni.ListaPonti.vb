Imports TERMOLOG.Archivi.Elementi

Namespace VerificheDiLegge

Partial Public Class clCalcolaVerificheDiLegge_Detrazioni

    ''' <summary>
    ''' The thermal bridges of the calculation, handed on by ctrDetrazioni to clBonusFiscali.lista_PONTI.
    ''' </summary>
    Public Property ListaPonti As clCollezionePontiTermici

End Class

End Namespace
