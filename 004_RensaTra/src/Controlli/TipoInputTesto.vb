Namespace Controlli

    ''' <summary>
    ''' Tipo di input testuale ammesso da LogicalTextBox e LogicalTextBoxEx.
    ''' </summary>
    Public Enum TipoInputTesto
        AlfaNumerico
        Numerico
        CodiceNumerico
        CodiceAlfaNumerico
        CodiceAlfaNumericoEsteso
        LettereNumeri
        Personalizzato
        Testo
        FORMATO_AZIENDA
        NUMERICO_DECIMALI
        ' Names part 008 uses: InputTestuale and Testuale are Testo; the others take any text, as AlfaNumerico.
        InputTestuale = Testo
        Testuale = Testo
        Standard = NUMERICO_DECIMALI + 1
        Tutti
        Libero
        Normale
        TestoLibero
        Fonetico
        Codice
        Maiuscolo
        TestoNonMultiRiga
        Freeform
        Generico
        TestoMultiriga
        Intero
        SoloNumeri = Numerico
        ' Names part 009 uses: Decimale is NUMERICO_DECIMALI, SoloTesto is Testo.
        Decimale = NUMERICO_DECIMALI
        SoloTesto = Testo
        ConEccezioni = Intero + 1
        ' Names part 007's panels set: Tutto is Tutti, UPPERCASE is Maiuscolo; the others new.
        Tutto = Tutti
        UPPERCASE = Maiuscolo
        Alfanumerico_Senza_Punteggiatura = ConEccezioni + 1
        AllCaratteri
        FullText
        Libero_SoloLettere
        Qualsiasi_testo
        TestoComune
        Vincolato
        ' Part 033: Numeri_virgola is Numerico
        Numeri_virgola = Numerico
        ' Part 007: Default, any text.
        [Default] = 31
        ' Part 009 (fire-safety materials editor): any character of the keyboard.
        Tastiera_ANSI = 32
        ' named by part 012 (heat accounting): Numeri is Numerico, NumericoDecimale_Illimitato is NUMERICO_DECIMALI; Valuta new
        Numeri = Numerico
        NumericoDecimale_Illimitato = NUMERICO_DECIMALI
        Valuta = 33
        ' named by part 019 (INAIL)
        SoloNumeriDecimali = 34
        OpenText = 35
        Decimali = 36
        Decimale1 = 37
        Qualsiasi = 38
        Nessuno = 39
        ' named by part 021's plant panels: Misura, a measure (a number with decimals)
        Misura = NUMERICO_DECIMALI
        Numero_positivo_decimale = NUMERICO_DECIMALI
        FormattatoRealtime = NUMERICO_DECIMALI
        ' named by part 021 (the Cip box of the structure panel): any text, as Qualsiasi
        QualsiasiInputTesto = Qualsiasi
    End Enum

End Namespace
