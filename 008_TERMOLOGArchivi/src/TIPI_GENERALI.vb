Imports System.ComponentModel
Imports TERMOLOG.Strumenti

#Region "INERZIA"
''' <summary>
''' Values follow declaration order from 0: Verticali_Opache 0, Inclinate_Orizzontali_Opache 1.
''' Inserting a member shifts the numbers after it.
''' </summary>
Public Enum E_TIPOOPACA_INERZIATERMICA
    Verticali_Opache
    Inclinate_Orizzontali_Opache
End Enum

Namespace EN_ISO_DIS_52016
    ''' <summary>
    ''' Implicit values run S 0 to H 4. W and H also appear in E_SUBTYPE and E_TILT, so always
    ''' qualify them with the enum name.
    ''' </summary>
    Public Enum E_ORIENTATION
        S
        N
        E
        W
        H
    End Enum
    ''' <summary>
    ''' The numbers are explicit, and ZTU 5 is declared before NA 4. [Enum].GetValues returns
    ''' them by value: OP, W, GR, AD, NA, ZTU. Stored integers map through these numbers, not
    ''' through position.
    ''' </summary>
    Public Enum E_SUBTYPE
        OP = 0
        W = 1
        GR = 2
        AD = 3
        ZTU = 5
        NA = 4
    End Enum
    ''' <summary>
    ''' Implicit values run I 0 to IE 7. Add new members at the end so stored numbers keep their
    ''' meaning.
    ''' </summary>
    Public Enum E_CLASS
        I
        E
        M
        D
        F
        V1
        V2
        IE
    End Enum
    Public Enum E_TILT
        H 'orizzontale
        V 'verticale
    End Enum
End Namespace

#End Region

#Region "PONTI TERMICI"

Namespace PontiTermici
    Public Enum E_POSIZIONE
        Interno
        Esterno
        Terreno
        Znr
        ' named by the thermal-bridge program (its drawing and FEM calculation)
        ILeft_C = 4
        IRight_C = 5
        L = 6
        R = 7
        T = 8
        B = 9
        ' the FEM calculation's names of the sides the wizard's conditions are set on: its flux on Sinistra is the outer
        ' one, on Destra the inner one (whose coldest point is the mould check's), Sotto's temperature is fixed (ground)
        Sinistra = Esterno
        Destra = Interno
        Sopra = Znr
        Sotto = Terreno
    End Enum

    Public Enum E_TIPO_CONDIZIONE_AL_CONTORNO
        TEMPERATURA
        ADIABATICO
    End Enum

    Public Enum E_TIPO_SEGMENTO_MISURA
        INTERNO
        ESTERNO
        TERRENO
        ' named by the thermal-bridge program (its drawing, FEM calculation and Excel import)
        Perimetrale = 3
        di_Interpiano = 4
        di_Fondazione = 5
        E_Temp_Int = 6
        Finestra = 7
        Isoterma = 8
        LineaDiCalcolo = 9
        Muro = 10
        PARZIALE = 11
        Pavimento = 12
        SEGMENTO = 13
        SuperficieEsterna = 14
        SuperficieInterna = 15
    End Enum

    Public Enum E_TIPO_FONDAZIONE
        PAVIMENTO_APPOGGIATO
        TRAVE
        T
        PLATEA
        ' named by the thermal-bridge program's archetype wizard
        AppoggiataConVespaio = 4
        ElevataConVespaio = 5
        ElevataSenzaVespaio = 6
    End Enum

#Region "Archetipo"

    ''' <summary>
    ''' The Description text can be read through DescriptionAttribute and differs from the
    ''' member name. For example, parete12 reads "Parete esterna con altra parete". nessuno is
    ''' last at 16, so adding a member before it changes its number.
    ''' </summary>
    Public Enum E_ARCHETIPO_PONTE_TERMICO
        <Description("Parete con pilastro")>
        Parete_con_pilastro
        <Description("Angolo sporgente con e senza pilastro")>
        Angolo_sporgente
        <Description("Angolo rientrante con e senza pilastro")>
        Angolo_rientrante
        <Description("Parete verticale con solaio")>
        Parete_solaio
        <Description("Parete esterna con parete interna")>
        Parete_esterna_con_parete_interna
        <Description("Parete verticale con balcone")>
        Balcone
        <Description("Parete con copertura inclinata")>
        Parete_con_copertura_inclinata
        <Description("Parete con serramento")>
        Parete_con_serramento
        <Description("Compluvi e displuvi")>
        Compluvi_e_displuvi
        <Description("Pavimento su terreno")>
        Pavimento_su_terreno
        <Description("Parete esterna con altra parete")>
        parete12
        <Description("Angolo sporgente tra pareti diverse")>
        angolo12
        <Description("Parete-cassonetto")>
        Parete_cassonetto
        <Description("Solaio-cassonetto")>
        Solaio_cassonetto
        <Description("Parete con copertura piana")>
        Parete_con_copertura_piana
        <Description("Copertura con lucernario")>
        velux
        <Description("Non selezionato")>
        nessuno

        ' named by the thermal-bridge program (its FEM calculation)
        Solaio_Lineare_locale_non_riscaldato = 17
        Stellata_Ponti_Interni_2 = 18
        ' named by the thermal-bridge program's archetype wizard
        WPT_WALL_RECESSED_VENTILATED = 19
        SoloaioBalcone = 20
        Ruota_180 = 21
        Parete_SegnapassoMuretto_balconeciglio = 22
        Pareti_Balcone_mensola = 23
        Pareti_Serramento = 24
        Pareti_Serramento_velux = 25
    End Enum

    Public Enum E_ALLINEAMENTO
        CENTRO
        SINISTRA
        DESTRA
    End Enum

    Public Enum E_DIREZIONE_PESO
        Z
        Y
        ' named by the thermal-bridge program (boundary conditions)
        Orizzontale = 2
        dp_unidireevlarix = 3
        dp_bidireevlarix = 4
        X_POSITIVO = 5
    End Enum

    Public Enum E_DIREZIONE_FLUSSO
        ORIZZONTALE
        ASCENDENTE
        DISCENDENTE
        NON_SPECIFICATO
        ' named by the thermal-bridge program (its drawing)
        Entrante = 4
        Uscente = 5
        Automatica = 6
    End Enum
#End Region

End Namespace

#End Region
