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
        ' Names part 008 uses: NumeroStandardItaliano is Normale ("1.234,50"); the two without thousands separator are Decimale.
        NumeroStandardItaliano = Normale
        SenzaSeparatoreMigliaia = Decimale
        Numero_senza_separatore_migliaia = Decimale
        Valuta = Generale + 1
        NonCambiare
        Intero
        Numerico
        Numerico_NoNeg
        Testo
        Stringa
        SoloPositivo
        ' named by part 016 (IG)
        StandardInternaevlarix = 10
    End Enum

End Namespace
