Namespace Controlli

    ''' <summary>
    ''' Stile di visualizzazione dei numeri: Normale con separatore delle migliaia, Decimale senza,
    ''' Nessuno senza decimali fissi.
    ''' </summary>
    Public Enum StileTestoNumerico
        Normale
        Nessuno
        Decimale
        Generale
    End Enum

End Namespace
