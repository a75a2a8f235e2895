Namespace Controlli

    ''' <summary>
    ''' Stile di visualizzazione dei numeri: Normale con separatore delle migliaia, Decimale senza,
    ''' Nessuno senza decimali fissi.
    ''' </summary>
    Public Enum StileTestoNumerico
        Normale
        Nessuno
        Decimale
        ' The names appended below take the value of the style their name means: Normale (thousands separator: currency),
        ' Decimale (plain numbers with their decimals, integers, codes: their pages read the text back with only the comma
        ' turned into a point) or Nessuno (no fixed decimals: general, free, text, lists).
        Generale = Nessuno
        ' Names part 008 uses: NumeroStandardItaliano is Normale ("1.234,50"); the two without thousands separator are Decimale.
        NumeroStandardItaliano = Normale
        SenzaSeparatoreMigliaia = Decimale
        Numero_senza_separatore_migliaia = Decimale
        Valuta = Normale
        NonCambiare = Nessuno
        Intero = Decimale
        Numerico = Decimale
        Numerico_NoNeg = Decimale
        Testo = Nessuno
        Stringa = Nessuno
        SoloPositivo = Decimale
        None = Nessuno
        PositivoConVirgola = Decimale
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
        Float = Nessuno
        Generico = Nessuno
        Lista = Nessuno
        Non_Definito = Nessuno
        Qualsiasi = Nessuno
        Standard = Decimale
        SystemDefault = Nessuno
        ' Part 033: Numero is Normale
        Numero = Normale
        ' named by part 016 (IG)
        StandardInternaevlarix = Decimale
        ' named by part 012: NumeroDecimale is Decimale, NessunoStile is Nessuno
        NumeroDecimale = Decimale
        NessunoStile = Nessuno
        PercentoNessuno = Nessuno
        ' named by part 019 (INAIL)
        PartiteDecimali = Decimale
        Senza_separatore_decimale = Decimale
        ' named by part 021 (a box of the tax-bonus panels)
        Scientifico = Nessuno
        ' named by part 021 (the cost boxes of the tax-bonus works)
        [Double] = Nessuno
        ' named by part 021 (the Cip box of the structure panel): a whole number, as Intero
        IntegerCustom = Intero
        ' named by part 021 (the thermal-bridge window's boxes)
        Smart = Nessuno
    End Enum

End Namespace
