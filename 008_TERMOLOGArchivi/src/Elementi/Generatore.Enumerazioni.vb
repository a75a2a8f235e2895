' Declares, inside the partial Generatore class, the enumerations whose integer values classify a
' generator; the file holds no logic of its own. Each member takes the value one above the member
' before it unless it is given an explicit number. Explicit numbers can leave gaps or repeat an
' earlier value, and the members after them keep counting from that number. Code that stores,
' serializes or casts these values depends on this numbering, so inserting or reordering a member
' shifts every implicitly numbered member after it.
Imports System.Xml.Serialization
Imports RensaTra
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.BaseClass


Namespace Elementi
    ''' <summary>
    ''' Classe che definisce il Generatore
    ''' </summary>
    Partial Public Class Generatore
        Inherits Base
        Implements IXmlSerializable, ICloneable

        ''' <summary>
        ''' STELLA_1 to STELLE_4 take 0 to 3, so the explicit GenCombustione = 4 continues the
        ''' sequence and all eight values, 0 through 7, are distinct.
        ''' </summary>
        Public Enum E_CLASSIFICAZIONE_GEN
            STELLA_1
            STELLE_2
            STELLE_3
            STELLE_4
            ' used by 021 ctrGEN_Combustione.SelezionaDaArchivio.vb
            GenCombustione = 4
            GenMistoFotovoltaico = 5
            ModuliTecnologiciIntegrati = 6
            PompadiCalore = 7
        End Enum
        Enum E_COMBUSTIBILE_GEN
            METANO
            GASOLIO
            GPL
            OLIOCOMBUSTIBILE
            ETANO
            PROPANO
            BUTANO
            BIOMASSE_PELLET
            ENERGIA_ELETTRICA
            TELERISCALDAMENTO
            BIOMASSE_LEGNA
            NONDEFINITO
            ' members the CanneFumarie program (010) names
            BIOMASSA_COMBUSTIBILE
            CARBONE_ANTRACITE
            CARBONE_COKE
            GASOLIO_GAS_LIQUIDO
            GASOLIO_RISCALD
            GAS_LIQUIDO
            GAS_LIQUIDO_FUMI_SECCHI
            GAS_METANO
            GAS_METANO_BIOGAS
            GAS_NATURALE
            GAS_NATURALE_FUMI_SECCHI
            KEROSENE
            KEROSENE_RISCALD
            LEGNA
            ''' <summary>
            ''' Counting from BIOMASSA_COMBUSTIBILE at 12 brings LEGNA to 25. This explicit 27
            ''' leaves 26 without a member, so casting 26 gives an unnamed value. The members after
            ''' it run on to pellet at 35.
            ''' </summary>
            Olio_Denso_BTZ = 27
            Olio_Denso_Metano
            TERMOCOPPIA
            altro
            biomassa
            busta
            nd
            olio
            pellet
            ' members the INAIL program (019) names
            GASULIO = 36
            CARBONE = 37
            GANCE_DI_OLIVA = 38
            GAS_NATURALE_LIQUIFATTO = 39
            OLG = 40
        End Enum
        Public Enum E_FIAMMA_PILOTA
            ASSENTE
            PRESENTE
        End Enum
        ''' <summary>
        ''' ARIA is 0 and ACQUA is 1 here, and the members added after them take 2 to 4.
        ''' </summary>
        Public Enum E_FLUIDO
            ARIA
            ACQUA
            ' members the CanneFumarie program (010) names
            NESSUNO
            TUTTI
            UNDEFINE
        End Enum
        Public Enum E_FUNZIONAMENTO
            MONOSTADIO
            MULTISTADIO_MODULANTE
            GRADINI
            INVERTER
            ' members the CanneFumarie program (010) names
            FUNZIONAMENTO_AD_INTERMITTENZA
            ON_OFF
            ' used by 021 ctrGEN_Combustione.SelezionaDaArchivio.vb
            aCondensazione = 6
            Statico = 7
        End Enum

        Public Enum E_INSTALLAZIONE_GEN
            INTERNO
            ESTERNO
            CENTRALE
            INTERNO_ESTERNO
        End Enum
        Public Enum E_ISOLAMENTOINVOLUCRO
            GENERATORE_ALTO_BEN_ISOLATO
            GENERATORE_BEN_ISOLATO_MANTENUTO
            GENERATORE_VECCHIO_MEDIO
            GENERATORE_VECCHIO_SCADENTE
            GENERATORE_NON_ISOLATO
        End Enum
        ''' <summary>
        ''' The order is the reverse of E_FLUIDO, where ARIA is 0, so an integer copied between the
        ''' two enums swaps air and water.
        ''' </summary>
        Public Enum E_POMPA_POZZOCALDO
            ACQUA
            ARIA

        End Enum
        Enum E_POMPA_POZZOFREDDO
            Aria_esterna
            Aria_interna_dipendente_dal_clima
            Aria_interna_indipendente_dal_clima
            Terreno_climaticamente_perturbato
            Terreno_climaticamente_non_perturbato
            Acqua_di_falda_fiume_mare_o_lago
            Acqua_di_risulta
            Liquami_urbani
        End Enum
        Public Enum E_POSIZIONE_GEN
            MURALE
            BASAMENTO
        End Enum
        Enum E_SISTEMA_GENERAZIONE
            COMBUSTIONE
            POMPADICALORE
            TELERISCALDAMENTO
            BIOMASSA
            COGENERATORE
            TERMOCONVETTOREGAS
            TERMOCONVETTOREELETTRICO
            BOILER
            SCALDAACQUAGAS
            ARIACALDA
            ' members the CanneFumarie program (010) names
            ALTRO
            ALTRO_CENTRALE
            ARIA_A_TIRAGGIO_FORZATO
            ARIA_A_TIRAGGIO_NATURALE
            ARIA_A_VENTILAZIONE_ASSISTITA
            CALDAIA_COMBINATA
            CALDAIA_RISCALDAMENTO
            CALDAIA_RISCALDAMENTO_SPECIFICO
            ''' <summary>
            ''' CALDAIA_RISCALDAMENTO_SPECIFICO lands on 17, so setting 19 here leaves 18 unnamed,
            ''' and INVOLUCRO_STAGNO then takes 20.
            ''' </summary>
            GENERATORE_ARIA_CALDA = 19
            INVOLUCRO_STAGNO
            ''' <summary>
            ''' Setting 22 leaves 21 unnamed. SOLO_ACQUA_CALDA and TERMOCOPPIA take 23 and 24, which
            ''' makes the explicit BI_TUBO = 25 the next value in the sequence.
            ''' </summary>
            SCALDA_ACQUA = 22
            SOLO_ACQUA_CALDA
            TERMOCOPPIA
            ' used by 021 ctrImpianto_Wizard_C.vb (two-pipe generators)
            BI_TUBO = 25
        End Enum
        Public Enum E_TIPOLOGIA_GEN
            TIPOA = 0
            TIPOB
            TIPOC
            ' named by 021's biomass generator import: the upper bound of its type combo, and stoves/fireplaces
            generatoredearia = 3
            stufa_camino = 4
        End Enum
        Public Enum E_TIPOVENTILATORE
            NESSUN_VENTILATORE
            VENTILATORE_GAS
            VENTILATORE_GASOLIO
            VENTILATORE_OLIO_COMBUSTIBILE_CON
            ''' <summary>
            ''' Numbered by position after VENTILATORE_OLIO_COMBUSTIBILE_CON, so this member has
            ''' the value 4 and is distinct from it.
            ''' </summary>
            VENTILATORE_OLIO_COMBUSTIBILE_SENZA
            ' used by 021 ctrGEN_Biomassa.Archivio.vb
            a_giri_costanti = 4
            a_giri_variabili = 5
            modulante = 6
            ' used by 021 ctrGEN_Combustione.SelezionaDaArchivio.vb
            BLuminoso = 7
            BNeriPre = 8
            BNeriBase = 9
            RadianteOCondenzazione = 10
        End Enum

        Public Enum E_TIPO_APPARECCHIO As Integer
            GAS
            BOLLITORE
        End Enum

        Public Enum E_TIPO_BOLLITORE
            ELETTRICO
            CAMERA_APERTA
            CONDENSAZIONE
        End Enum

        Enum E_TIPO_MODULAZIONE
            ARIA_GAS
            GAS
        End Enum
        Enum E_TIPO_POMPA_CALORE
            COMPRESSIONE
            ASSORBIMENTO
        End Enum
        Enum E_TIPO_PRODUZIONE
            ISTANTANEA
            ACCUMULO
        End Enum
        Enum E_TIPO_STD_COND
            STANDARD
            CONDENSAZIONE
            ' used by 021 ctrGEN_Combustione.SelezionaDaArchivio.vb
            Stagno = 2
        End Enum
        ''' <summary>
        ''' NON_DEFINITO is last, at 6, so adding any member before it changes the number stored for
        ''' an undefined use.
        ''' </summary>
        Enum E_UTILIZZO
            RISCALDAMENTO
            ACS
            RISCALDAMENTO_ACS
            RAFFRESCAMENTO
            RISCALDAMENTO_RAFFRESCAMENTO
            RISCALDAMENTO_RAFFRESCAMENTO_ACS
            NON_DEFINITO
        End Enum
    End Class

End Namespace
