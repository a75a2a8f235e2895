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
        arr0_1
        NessunArrotondamento = Nessuno
        ' Names part 009 uses: Intero is ZeroDecimali, NoRound is Nessuno, RoundAwayFromZero is Matematico.
        Intero = ZeroDecimali
        NoRound = Nessuno
        RoundAwayFromZero = Matematico
        PrimaDecimale = Decimale + 1
    End Enum

End Namespace
