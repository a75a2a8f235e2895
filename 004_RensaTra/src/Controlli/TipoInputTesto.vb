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
        ' named by part 019 (INAIL)
        SoloNumeriDecimali = 31
        OpenText = 32
        Decimali = 33
        Decimale1 = 34
        Qualsiasi = 35
        Nessuno = 36
    End Enum

End Namespace
