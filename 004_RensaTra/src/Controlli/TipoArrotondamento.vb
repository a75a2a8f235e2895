Namespace Controlli

    ''' <summary>
    ''' Tipo di arrotondamento degli input numerici.
    ''' </summary>
    Public Enum TipoArrotondamento
        Automatico
        Difetto
        Eccesso
        Euro
        Matematico
        FORMATO_AZIENDA
        ' Names part 008 uses: PerDifetto is Difetto; the four 'no rounding' names keep the value as it is.
        PerDifetto = Difetto
        Nessuno = FORMATO_AZIENDA + 1
        NoArrot = Nessuno
        SENZA_ARROTONDAMENTO = Nessuno
        NonArrotondare = Nessuno
        ArrotondaNella2Decimale
        ARR_2_DEC = ArrotondaNella2Decimale
        Standard
        Stretto
        ZeroDecimali
        Decimale
        ' named by part 016 (IG)
        Numerico = 7
    End Enum

End Namespace
