Namespace SCHEDULOG
    ''' <summary>
    ''' The questions of the safety-plan wizard (see clDomande.DomandePerIntervento); ZZ is asked first for every work.
    ''' </summary>
    Public Enum Domande
        A
        B
        C
        D
        E
        F
        G
        H
        I
        L
        M
        N
        O
        P
        Q
        R
        S
        T
        U
        V
        Y
        Z
        ZZ
        AA
        AB
        AC
        AD
        AE
        AF
        AG
        AH
        AI
        ' the file sections that 021's update check (gestioneFileSchedulog) codes
        S1_Committente = 32
        S2_Progettista = 33
        S3_Coordinatore = 34
        S4_LottiFunzionali = 35
        S5_ZoneClimatiche = 36
        S6_Inquadramento_territoriale = 37
        S7_Rilievo = 38
        S8_Accessori = 39
        S9_Sistema_Impiantistico = 40
        S10_Superfici = 41
        S11_Trasmittanze = 42
        S12_Trasmittanze_Verifica = 43
        S13_Portate_Aerauliche = 44
        S14_Efficienze_Rendimenti = 45
        S15_Ponti_Termici = 46
        S16_Ponti_Termici_Verifica = 47
        S17_FontiRinnovabili_SolareTermico = 48
        S18_FontiRinnovabili_SolareFotovoltaico = 49
        S19_Generatori = 50
        S20_Efficienze_Rendimenti_CALCOLI_DEM = 51
        S21_Rete_Fluidovettore = 52
        S22_Rete_Dimensionamento = 53
        S23_Rete_Coibentazione = 54
        S24_Distribuzione = 55
        S25_Emissione = 56
        S26_Regolazione = 57
        S27_Indici_Prestazione = 58
        S28_Indici_Illuminazione = 59
        S29_Impianto_FTV = 60
        S30_Note_Generali = 61
        S31_Prestazione_Involucro = 62
    End Enum
End Namespace
