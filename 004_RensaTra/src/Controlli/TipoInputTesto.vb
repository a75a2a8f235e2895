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
        ' Part 033: Numeri_virgola is Numerico
        Numeri_virgola = Numerico
    End Enum

End Namespace
