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
        ' Names part 009 uses: NoRound is Nessuno, RoundAwayFromZero is Matematico.
        NoRound = Nessuno
        RoundAwayFromZero = Matematico
        PrimaDecimale = Decimale + 1
        ' Names part 007's panels set: the no-rounding, truncating, default and mathematical ones as the existing kinds; the others new.
        NessunArrotondamento = Nessuno
        Tronca = Difetto
        TroncaDecimali = Difetto
        Predefinito = Automatico
        ROUND = Matematico
        ROUND_CLASSIC = Matematico
        ArrotondaTermini = PrimaDecimale + 1
        ArrSQL
        ConVirgola_due_cifre_interezza
        Non_Definito
        Normale
        SessoVari
        ' Part 033: Intero (whole numbers in the box) rounds as Automatico, to the box's decimals; the code takes CInt of it
        Intero = Automatico
        ' named by part 016 (IG)
        Numerico = 19
        ' named by part 010 (chimney-flue program)
        arr0_1 = 20
        ' named by part 009 (fire-safety materials editor)
        ArrotondaNormale = 21
        ' named by part 012: ArrotondaMatematico is Matematico; PadLeft new
        ArrotondaMatematico = Matematico
        PadLeft = 22
        La1 = 23
        ' named by part 019 (INAIL); LogicalTextBox(Ex) rounds MatematicaClassica as Matematico and keeps the value as it is for the others
        Vuoto = 24
        LimiteAMeZero = 25
        NoRounding = 26
        MatematicaClassica = 27
        NoArrotondamento = 28
        ' named by part 021's plant panels: Default is the default rounding, Automatico (as Predefinito)
        [Default] = Automatico
        ' named by part 021's plant panels: the normal (mathematical) rounding
        Normale_round = Matematico
        MatematicoPerEccesso = Matematico
        ' named by part 021 (the boxes of the solar-film and relamping works); no rounding of their own
        ArrotondamentoNumeroDecimali = 29
        AltoPrecisione = 30
        ' named by part 021 (the Cip box of the structure panel)
        SemplicePari = 31
        ' named by part 021 (the thermal-bridge window's boxes)
        Smart = 32
    End Enum

End Namespace
