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
        None = Nessuno
        PositivoConVirgola = 20
        ' Names part 009 uses: Reale is Normale, PositivoEuropeo is SoloPositivo, NoNumerico is Testo.
        Reale = Normale
        PositivoEuropeo = SoloPositivo
        NoNumerico = Testo
        ' Names part 007's panels set: Nessuna is Nessuno, the integer ones Intero, senzaSeparatore Decimale, the one with
        ' thousands separator Normale, Testuale Testo; the others new.
        Nessuna = Nessuno
        NumeroIntero = Intero
        IntegerNumber = Intero
        senzaSeparatore = Decimale
        Libero_con_separatore_delle_migliaia = Normale
        Testuale = Testo
        Float = SoloPositivo + 1
        Generico
        Lista
        Non_Definito
        Qualsiasi
        Standard
        SystemDefault
        ' Part 033: Numero is Normale
        Numero = Normale
        ' named by part 016 (IG)
        StandardInternaevlarix = 19
        ' named by part 012: NumeroDecimale is Decimale, NessunoStile is Nessuno
        NumeroDecimale = Decimale
        NessunoStile = Nessuno
        PercentoNessuno = 21
        ' named by part 019 (INAIL); LogicalTextBox shows them as Decimale
        PartiteDecimali = 22
        Senza_separatore_decimale = 23
        ' named by part 021 (a box of the tax-bonus panels)
        Scientifico = 24
        ' named by part 021 (the cost boxes of the tax-bonus works)
        [Double] = 25
        ' named by part 021 (the Cip box of the structure panel): a whole number, as Intero
        IntegerCustom = Intero
        ' named by part 021 (the thermal-bridge window's boxes)
        Smart = 26
    End Enum

End Namespace
