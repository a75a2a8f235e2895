' Holds one lift installation: the enumerations list the categories a user picks (use class, drive
' type, stops, speed band, control panel, lighting, load band), the serialized properties store
' the chosen values and numeric inputs, and the shared lookup functions turn a category or a
' dot-joined index string into a fixed coefficient. Lookups can be chained: for example, a load in
' kg goes through GetClassificazionePerPortata to a class from 1 to 5, which
' GetCaricoMedioSupporto then maps to a coefficient. Persistence has two schemes: XmlSerializer
' attributes with short x100 to x126 names, and hand-written ReadXml/WriteXml that write one
' element per field in a fixed order both methods must keep identical. Clone round-trips the
' object through WriteXml and ReadXml via a temporary file, so it copies exactly what those two
' methods handle.
Imports TERMOLOG.Archivi
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace Global.TERMOLOG.Archivi
    ''' <summary>
    ''' XmlRoot gives XmlSerializer the root name MontaCarico, the same tag the hand-written
    ''' WriteXml emits and ReadXml checks for.
    ''' </summary>
    <Serializable()> <XmlRoot("MontaCarico")> Public Class MontaCarico
        Inherits clElementoTrasporto
        Implements ICloneable

#Region "Enumerazioni"


        ''' <summary>
        ''' WriteXml stores every enum here as its underlying integer (A1 = 0 up to A7 = 6), so
        ''' reordering or inserting members changes the meaning of saved files; GetNumCorse and
        ''' GetClassificazionePerVelocita map each member to a number.
        ''' </summary>
        Enum E_DESTINAZIONE_USO_MONTACARICHI

            <Description("1A - edifici non residenziali fino a 4 unità immobiliari. Frequenza d'uso molto bassa, ad esempio: uffici con operatività ridotta verso il pubblico, stazioni ferroviarie suburbane secondarie")>
            A1

            <Description("2A - edifici non residenziali fino a 10 unità immobiliari. Frequenza d'uso bassa, ad esempio: uffici con operatività ridotta verso il pubblico, residenze per anziani, case famiglia fino a 10 camere, stazioni ferroviarie suburbane secondarie")>
            A2

            <Description("3A - edifici non residenziali fino a 20 unità immobiliari. Frequenza d'uso medio-bassa, ad esempio: uffici con operatività media verso il pubblico, uffici fino a 4 piani di unica società con operatività ridotta verso il pubblico , residenze per anziani, case famiglia fino a 30 camere, edifici scolastici e biblioteche, stazioni ferroviarie principali")>
            A3

            <Description("4A - edifici non residenziali fino a 30 unità immobiliari. Frequenza d'uso media, ad esempio: uffici con operatività media verso il pubblico, uffici fino a 6 piani di unica società con operatività ridotta verso il pubblico,  uffici fino a 4 piani di più società con operatività media verso il pubblico,  alberghi fino a 20 camere,  parcheggi, edifici per attività ricreative o sportive")>
            A4

            <Description("5A - edifici non residenziali fino a 50 unità immobiliari. Frequenza d'uso medo-alta, ad esempio: uffici fino a 10 piani,  alberghi fino a 40 camere,  piccoli ospedali,  aeroporti,  università, centri commerciali")>
            A5

            <Description("6A - edifici non residenziali con più di 50 unità immobiliari. Frequenza d'uso alta, ad esempio: uffici con più di 10 piani, alberghi con più di 40 camere, ospedali")>
            A6

            <Description("7A - edifici con più di 100 metri di altezza. Frequenza d'uso molto alta")>
            A7

        End Enum

        ''' <summary>
        ''' Drives GetCoeffBilanciamento, GetCoeffRecuperoSalita and GetCoeffRecuperoDiscesa; the
        ''' constructor picks the second member as default.
        ''' </summary>
        Enum E_TIPOLOGIA_MONTACARICO


            <Description("Impianti elettrici a fune con contrappeso")> IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
            <Description("Impianti elettrici a fune ad argano agganciato")> IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
            <Description("Impianti idraulici")> IMPIANTI_IDRAULICI


        End Enum

        Enum E_ARGANO_MONTACARICO
            <Description("Con argano")> CON_ARGANO
            <Description("Gearless")> GEARLESS
        End Enum

        Enum E_MASSA_BILANCIAMENTO_MONTACARICO
            <Description("Con massa di bilanciamento")> CON_MASSA
            <Description("Senza massa di bilanciamento")> SENZA_MASSA
        End Enum

        Enum E_NUMERO_FERMATE_MONTACARICO
            <Description("2 fermate")> DUE_FERMATE

            <Description("3 fermate")> TRE_FERMATE

            <Description("Più di 3 fermate")> PIU_DI_TRE_FERMATE
        End Enum


        ''' <summary>
        ''' Each boundary belongs to the lower band, so exactly 1 m/s is MINORE_UGUALE_1; saved as
        ''' its integer 0 to 4.
        ''' </summary>
        Enum E_VELOCITA_MONTACARICO


            <Description("Velocità ≤ 1 m/s")>
            MINORE_UGUALE_1
            <Description("Velocità > 1 m/s e ≤ 1,6 m/s")>
            TRA_1_e_1_6
            <Description("Velocità > 1,6 m/s e ≤ 2,5 m/s")>
            TRA_1_6_e_2_5
            <Description("Velocità > 2,5 m/s e ≤ 5 m/s")>
            TRA_2_5_e_5

            <Description("Velocità > 5 m/s")>
            MAGGIORE_5

        End Enum

        ''' <summary>
        ''' GetFabbQuadro has a case for both members.
        ''' </summary>
        Enum E_TIPOLOGIA_COMANDO_MONTACARICO


            <Description("Quadro di comando a relè e relative segnalazioni")>
            RELE
            <Description("Quadro di comando con microprocessore e relative segnalazioni")>
            MICROPROCESSORE

        End Enum


        ''' <summary>
        ''' GetFabbEnSegnalazione maps each of these five members to a value.
        ''' </summary>
        Enum E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO
            <Description("Illuminazione con lampade a incandescenza tradizionali")> INCANDESCENZA
            <Description("Illuminazione con lampade fluorescenti tradizionali")> FLUORESCENTI_TRADIZIONALI
            <Description("Illuminazione con lampade fluorescenti ad alta efficienza")> FLUORESCENTI_ALTA_EFFICIENZA
            <Description("Illuminazione con lampade alogene")> ALOGENE
            <Description("Illuminazione a led")> LED
        End Enum

        ''' <summary>
        ''' Same five bands and inclusive upper bounds as GetClassificazionePerPortata, so a
        ''' member's index plus one equals that function's class (MAX_400 = 0 matches class 1), and
        ''' GetCaricoMedioSupportoCarico and GetCaricoMedioSupporto give the same coefficient for
        ''' matching positions.
        ''' </summary>
        Enum E_PORTATA_MONTACARICO
            <Description("Portata ≤ 400 kg")> MAX_400
            <Description("Portata > 400 kg e ≤ 480 kg")> TRA_400_e_480
            <Description("Portata > 480 kg e ≤ 800 kg")> TRA_480_e_800
            <Description("Portata > 800 kg e ≤ 1000 kg")> TRA_800_e_1000
            <Description("Portata > 1000 kg")> MAGGIORE_1000
        End Enum

#End Region

#Region "Proprietà serializzate"

        ''' <summary>
        ''' The x100 to x126 names apply only when XmlSerializer handles the type; ReadXml/WriteXml
        ''' use their own literal element names, so changing a name in either place breaks files
        ''' saved in that format.
        ''' </summary>
        <XmlAttribute("x100")>
        Public Property DestinazioneUso As E_DESTINAZIONE_USO_MONTACARICHI
        ''' <summary>
        ''' Written and read under the element name Nasc, not Nmont; the constructor sets it to 1.
        ''' </summary>
        <XmlAttribute("x101")>
        Public Property Nmont As Integer
        <XmlAttribute("x102")>
        Public Property ManovraCollettiva As Boolean
        <XmlAttribute("x103")>
        Public Property Tipologia As E_TIPOLOGIA_MONTACARICO
        <XmlAttribute("x104")>
        Public Property PresenzaArgano As E_ARGANO_MONTACARICO
        <XmlAttribute("x105")>
        Public Property PresenzaMassaBilanciamento As E_MASSA_BILANCIAMENTO_MONTACARICO
        ''' <summary>
        ''' EnergiaInverter is read back only when its element is present, so a file without it
        ''' keeps the 0 set by the initializer and the constructor.
        ''' </summary>
        <XmlAttribute("x106")>
        Public Property PresenzaInverter As Boolean
        <XmlAttribute("x107")>
        Public Property EnergiaInverter As Double = 0
        <XmlAttribute("x108")>
        Public Property Cd_input As Integer
        <XmlAttribute("x109")>
        Public Property N_stop As E_NUMERO_FERMATE_MONTACARICO
        ''' <summary>
        ''' Defaults to 3; like most Double inputs it is written with Str and read with
        ''' Val(Trim(...)), so 3 becomes " 3" on write and 3 again on read, whatever the current
        ''' culture's decimal separator.
        ''' </summary>
        <XmlAttribute("x110")>
        Public Property h As Double
        ''' <summary>
        ''' The default of 1000 lands in class 4 of GetClassificazionePerPortata, since 800 &lt;
        ''' 1000 ≤ 1000.
        ''' </summary>
        <XmlAttribute("x111")>
        Public Property P As Double ' Portata del montacarico
        <XmlAttribute("x112")>
        Public Property E_g_cm As Double
        <XmlAttribute("x113")>
        Public Property ClasseVelocita As E_VELOCITA_MONTACARICO
        <XmlAttribute("x114")>
        Public Property Z As Double
        <XmlAttribute("x115")>
        Public Property Z_perc As Double
        <XmlAttribute("x116")>
        Public Property k As Double
        <XmlAttribute("x117")>
        Public Property E_g_app_d As Double
        <XmlAttribute("x118")>
        Public Property TipologiaComando As E_TIPOLOGIA_COMANDO_MONTACARICO
        <XmlAttribute("x119")>
        Public Property E_g_ill_d As Double
        <XmlAttribute("x120")>
        Public Property TipologiaIlluminazione As E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO
        <XmlAttribute("x121")>
        Public Property SpegimentoIlluminazioneInSosta As Boolean
        <XmlAttribute("x122")>
        Public Property Chi As Double
        <XmlAttribute("x123")>
        Public Property E_g_altri_d As Double
        ''' <summary>
        ''' Optional on read: assigned only when its element is present, otherwise it keeps its
        ''' initial value.
        ''' </summary>
        <XmlAttribute("x124")>
        Public Property CodiceCatasto As String = ""
        ''' <summary>
        ''' Unlike the other Double fields, written and parsed through VB's implicit conversions
        ''' rather than Str/Val, and those follow the current culture; read only when present.
        ''' </summary>
        <XmlAttribute("x125")>
        Public Property Potenza As Double = 0


        ''' <summary>
        ''' Twelve elements, indexes 0 to 11; XmlSerializer writes them as repeated x126 elements,
        ''' but WriteXml does not write them, so ReadXml and Clone leave a new object's array all
        ''' zeros.
        ''' </summary>
        <XmlElement("x126")>
        Public Fabb(11) As Double


#End Region

#Region "Costruttore"

        ''' <summary>
        ''' Clone builds its copy with this constructor, so any field that ReadXml skips or fails to
        ''' read keeps the default assigned here.
        ''' </summary>
        Public Sub New()

            MyBase.New

            Nome = "Nuovo montacarico"

            Nmont = 1

            ManovraCollettiva = False

            Tipologia = E_TIPOLOGIA_MONTACARICO.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO

            PresenzaArgano = E_ARGANO_MONTACARICO.CON_ARGANO

            PresenzaInverter = False

            EnergiaInverter = 0

            PresenzaMassaBilanciamento = E_MASSA_BILANCIAMENTO_MONTACARICO.SENZA_MASSA

            N_stop = E_NUMERO_FERMATE_MONTACARICO.DUE_FERMATE

            h = 3

            P = 1000

            Cd_input = 0

            E_g_cm = 0

            ClasseVelocita = E_VELOCITA_MONTACARICO.MINORE_UGUALE_1

            Z = 0

            Z_perc = 0

            k = 0

            E_g_app_d = 0

            TipologiaComando = E_TIPOLOGIA_COMANDO_MONTACARICO.RELE

            E_g_ill_d = 0

            TipologiaIlluminazione = E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO.ALOGENE

            SpegimentoIlluminazioneInSosta = False

            Chi = 0

            E_g_altri_d = 0

        End Sub

#End Region

#Region "Funzioni"

        ''' <summary>
        ''' Returns a count per use class, rising from 15 for A1 to 1500 for A7; an undefined enum
        ''' value, such as an out-of-range integer read from a file, matches no Case and yields 0,
        ''' the Integer default of the function variable.
        ''' </summary>
        Public Shared Function GetNumCorse(ByVal destinazione As E_DESTINAZIONE_USO_MONTACARICHI) As Integer

            Select Case destinazione
                Case E_DESTINAZIONE_USO_MONTACARICHI.A1
                    GetNumCorse = 15

                Case E_DESTINAZIONE_USO_MONTACARICHI.A2
                    GetNumCorse = 35

                Case E_DESTINAZIONE_USO_MONTACARICHI.A3
                    GetNumCorse = 75

                Case E_DESTINAZIONE_USO_MONTACARICHI.A4
                    GetNumCorse = 130

                Case E_DESTINAZIONE_USO_MONTACARICHI.A5
                    GetNumCorse = 300

                Case E_DESTINAZIONE_USO_MONTACARICHI.A6
                    GetNumCorse = 750

                Case E_DESTINAZIONE_USO_MONTACARICHI.A7
                    GetNumCorse = 1500

            End Select

        End Function


        ''' <summary>
        ''' Collapses the seven use classes into classes 1 to 5: A1, A2 and A3 share 1, then A4
        ''' gives 2 and so on up to A7 giving 5; a value outside the enum gives 0.
        ''' </summary>
        Public Shared Function GetClassificazionePerVelocita(ByVal destinazione As E_DESTINAZIONE_USO_MONTACARICHI) As Integer

            Select Case destinazione

                Case E_DESTINAZIONE_USO_MONTACARICHI.A1
                    GetClassificazionePerVelocita = 1
                Case E_DESTINAZIONE_USO_MONTACARICHI.A2
                    GetClassificazionePerVelocita = 1
                Case E_DESTINAZIONE_USO_MONTACARICHI.A3
                    GetClassificazionePerVelocita = 1
                Case E_DESTINAZIONE_USO_MONTACARICHI.A4
                    GetClassificazionePerVelocita = 2
                Case E_DESTINAZIONE_USO_MONTACARICHI.A5
                    GetClassificazionePerVelocita = 3
                Case E_DESTINAZIONE_USO_MONTACARICHI.A6
                    GetClassificazionePerVelocita = 4
                Case E_DESTINAZIONE_USO_MONTACARICHI.A7
                    GetClassificazionePerVelocita = 5
            End Select


        End Function

        ''' <summary>
        ''' Each upper bound is inclusive: 400 gives 1, 450 gives 2, 1000 gives 4, 1000.5 gives 5.
        ''' Anything at or below 400, negatives included, is class 1, and NaN fails every comparison
        ''' and falls to class 5. The result is the index GetCaricoMedioSupporto expects.
        ''' </summary>
        Public Shared Function GetClassificazionePerPortata(ByVal portata As Single) As Integer

            If (portata <= 400) Then
                GetClassificazionePerPortata = 1
            ElseIf (portata > 400 And portata <= 480) Then
                GetClassificazionePerPortata = 2
            ElseIf (portata > 480 And portata <= 800) Then
                GetClassificazionePerPortata = 3
            ElseIf (portata > 800 And portata <= 1000) Then
                GetClassificazionePerPortata = 4
            Else
                GetClassificazionePerPortata = 5
            End If

        End Function


        ''' <summary>
        ''' Takes a class from GetClassificazionePerPortata: 1 gives 0.12, 2 and 3 give 0.08, 4 and
        ''' 5 give 0.06. Any other number leaves the function variable at 0, which the final Return
        ''' passes back.
        ''' </summary>
        Public Shared Function GetCaricoMedioSupporto(ByVal v1007 As Integer) As Single

            Select Case v1007
                Case 1
                    GetCaricoMedioSupporto = 0.12
                Case 2
                    GetCaricoMedioSupporto = 0.08
                Case 3
                    GetCaricoMedioSupporto = 0.08
                Case 4
                    GetCaricoMedioSupporto = 0.06
                Case 5
                    GetCaricoMedioSupporto = 0.06

            End Select

            Return GetCaricoMedioSupporto

        End Function


        ''' <summary>
        ''' Looks up an exact four-part key "a.b.c.d" built by the caller, with a from 1 to 3, b and
        ''' c from 1 to 2 and d from 1 to 5. Only the group starting with 1 varies (0.65, 0.5, 0.7
        ''' or 0.8), and every key starting with 2 or 3 gives 0.45. Keys are compared as whole
        ''' strings, so extra spaces or padded digits match nothing and return 0.
        ''' </summary>
        Public Shared Function GetEffGlobale(ByVal caso As String) As Single

            Select Case caso

                Case "1.1.1.1" : Return 0.65
                Case "1.1.1.2" : Return 0.65
                Case "1.1.1.3" : Return 0.65
                Case "1.1.1.4" : Return 0.65
                Case "1.1.1.5" : Return 0.65

                Case "1.1.2.1" : Return 0.5
                Case "1.1.2.2" : Return 0.5
                Case "1.1.2.3" : Return 0.5
                Case "1.1.2.4" : Return 0.5
                Case "1.1.2.5" : Return 0.5

                ' In this group alone the last index changes the result: 1 gives 0.7, while 2 to 5
                ' give 0.8.
                Case "1.2.1.1" : Return 0.7
                Case "1.2.1.2" : Return 0.8
                Case "1.2.1.3" : Return 0.8
                Case "1.2.1.4" : Return 0.8
                Case "1.2.1.5" : Return 0.8

                Case "1.2.2.1" : Return 0.5
                Case "1.2.2.2" : Return 0.5
                Case "1.2.2.3" : Return 0.5
                Case "1.2.2.4" : Return 0.5
                Case "1.2.2.5" : Return 0.5


                Case "2.1.1.1" : Return 0.45
                Case "2.1.1.2" : Return 0.45
                Case "2.1.1.3" : Return 0.45
                Case "2.1.1.4" : Return 0.45
                Case "2.1.1.5" : Return 0.45

                Case "2.1.2.1" : Return 0.45
                Case "2.1.2.2" : Return 0.45
                Case "2.1.2.3" : Return 0.45
                Case "2.1.2.4" : Return 0.45
                Case "2.1.2.5" : Return 0.45

                Case "2.2.1.1" : Return 0.45
                Case "2.2.1.2" : Return 0.45
                Case "2.2.1.3" : Return 0.45
                Case "2.2.1.4" : Return 0.45
                Case "2.2.1.5" : Return 0.45

                Case "2.2.2.1" : Return 0.45
                Case "2.2.2.2" : Return 0.45
                Case "2.2.2.3" : Return 0.45
                Case "2.2.2.4" : Return 0.45
                Case "2.2.2.5" : Return 0.45

                Case "3.1.1.1" : Return 0.45
                Case "3.1.1.2" : Return 0.45
                Case "3.1.1.3" : Return 0.45
                Case "3.1.1.4" : Return 0.45
                Case "3.1.1.5" : Return 0.45

                Case "3.1.2.1" : Return 0.45
                Case "3.1.2.2" : Return 0.45
                Case "3.1.2.3" : Return 0.45
                Case "3.1.2.4" : Return 0.45
                Case "3.1.2.5" : Return 0.45

                Case "3.2.1.1" : Return 0.45
                Case "3.2.1.2" : Return 0.45
                Case "3.2.1.3" : Return 0.45
                Case "3.2.1.4" : Return 0.45
                Case "3.2.1.5" : Return 0.45

                Case "3.2.2.1" : Return 0.45
                Case "3.2.2.2" : Return 0.45
                Case "3.2.2.3" : Return 0.45
                Case "3.2.2.4" : Return 0.45
                Case "3.2.2.5" : Return 0.45

            End Select

        End Function

        ''' <summary>
        ''' Returns 1.2 for a microprocessor panel and 0.8 for a relay panel; an undefined value
        ''' returns 0.
        ''' </summary>
        Public Shared Function GetFabbQuadro(ByVal tipoQuadro As E_TIPOLOGIA_COMANDO_MONTACARICO) As Single

            Select Case tipoQuadro
                Case E_TIPOLOGIA_COMANDO_MONTACARICO.MICROPROCESSORE
                    Return 1.2
                Case E_TIPOLOGIA_COMANDO_MONTACARICO.RELE
                    Return 0.8
            End Select

        End Function


        ''' <summary>
        ''' Only the counterweight type gets a non-zero 0.45; the other two types return 0, as does
        ''' any undefined value.
        ''' </summary>
        Public Shared Function GetCoeffBilanciamento(ByVal tipo As E_TIPOLOGIA_MONTACARICO) As Single

            Select Case tipo

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
                    Return 0.45

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
                    Return 0

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_IDRAULICI
                    Return 0

            End Select

        End Function

        ''' <summary>
        ''' Paired with GetCoeffRecuperoDiscesa: for each defined type exactly one of the two
        ''' returns 1 and the other returns 0. The counterweight type gets 1 only from the Discesa
        ''' function, the other two types only from this one.
        ''' </summary>
        Public Shared Function GetCoeffRecuperoSalita(ByVal tipo As E_TIPOLOGIA_MONTACARICO) As Single

            Select Case tipo

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
                    Return 0

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
                    Return 1

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_IDRAULICI
                    Return 1

            End Select

        End Function

        Public Shared Function GetCoeffRecuperoDiscesa(ByVal tipo As E_TIPOLOGIA_MONTACARICO) As Single

            Select Case tipo

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_ELETTRICI_A_FUNE_CON_CONTRAPPESO
                    Return 1

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_ELETTRICI_A_FUNE_AD_ARGANO_AGGANCIATO
                    Return 0

                Case E_TIPOLOGIA_MONTACARICO.IMPIANTI_IDRAULICI
                    Return 0

            End Select

        End Function

        ''' <summary>
        ''' Exact two-part key "x.y" with x from 1 to 7 and y from 1 to 3. y = 1 always gives 1 and
        ''' y = 2 always gives 0.67, while y = 3 gives 0.49 for x up to 4, 0.44 for 5 and 0.39 for 6
        ''' and 7. For example, "5.3" gives 0.44, and an unlisted key returns 0.
        ''' </summary>
        Public Shared Function GetFrazioneCorsa(ByVal caso As String) As Single

            Select Case caso

                Case "1.1" : Return 1
                Case "1.2" : Return 0.67
                Case "1.3" : Return 0.49

                Case "2.1" : Return 1
                Case "2.2" : Return 0.67
                Case "2.3" : Return 0.49

                Case "3.1" : Return 1
                Case "3.2" : Return 0.67
                Case "3.3" : Return 0.49

                Case "4.1" : Return 1
                Case "4.2" : Return 0.67
                Case "4.3" : Return 0.49

                Case "5.1" : Return 1
                Case "5.2" : Return 0.67
                Case "5.3" : Return 0.44

                Case "6.1" : Return 1
                Case "6.2" : Return 0.67
                Case "6.3" : Return 0.39

                Case "7.1" : Return 1
                Case "7.2" : Return 0.67
                Case "7.3" : Return 0.39

            End Select

        End Function


        ''' <summary>
        ''' Same coefficients as GetCaricoMedioSupporto but keyed by the enum and returned as
        ''' Double: MAX_400 gives 0.12, the next two bands 0.08 and the top two 0.06.
        ''' </summary>
        Public Shared Function GetCaricoMedioSupportoCarico(ByVal portata As E_PORTATA_MONTACARICO) As Double

            Select Case portata
                Case E_PORTATA_MONTACARICO.MAX_400
                    Return 0.12
                Case E_PORTATA_MONTACARICO.TRA_400_e_480
                    Return 0.08
                Case E_PORTATA_MONTACARICO.TRA_480_e_800
                    Return 0.08
                Case E_PORTATA_MONTACARICO.TRA_800_e_1000
                    Return 0.06
                Case E_PORTATA_MONTACARICO.MAGGIORE_1000
                    Return 0.06

            End Select

        End Function


        ''' <summary>
        ''' Exact three-part key "x.y.z" with x and y from 1 to 5 and z from 1 to 2. Every z = 2
        ''' entry returns 0, while z = 1 entries return 1, 1.5, 2 or -1, so the result can be
        ''' negative. An unlisted key also returns 0, which looks the same as a valid z = 2 entry.
        ''' </summary>
        Public Shared Function GetFabbEnQuadro(ByVal caso As String) As Single

            Select Case caso


                Case "1.1.1" : Return 1 ' 3FP
                Case "1.1.2" : Return 0 ' 2FP
                Case "1.2.1" : Return 1.5 ' 3FP
                Case "1.2.2" : Return 0 ' 2FP
                Case "1.3.1" : Return -1 ' 3FP
                Case "1.3.2" : Return 0 ' 2FP
                Case "1.4.1" : Return -1 ' 3FP
                Case "1.4.2" : Return 0 ' 2FP
                Case "1.5.1" : Return -1 ' 3FP
                Case "1.5.2" : Return 0 ' 2FP


                Case "2.1.1" : Return 1 ' 3FP
                Case "2.1.2" : Return 0 ' 2FP
                Case "2.2.1" : Return 1.5 ' 3FP
                Case "2.2.2" : Return 0 ' 2FP
                Case "2.3.1" : Return -1 ' 3FP
                Case "2.3.2" : Return 0 ' 2FP
                Case "2.4.1" : Return -1 ' 3FP
                Case "2.4.2" : Return 0 ' 2FP
                Case "2.5.1" : Return -1 ' 3FP
                Case "2.5.2" : Return 0 ' 2FP

                ' For x = 3 and 4, y = 1 gives -1 instead of the 1 used for x = 1 and 2; for x
                ' from 1 to 4, y = 2 always gives 1.5.
                Case "3.1.1" : Return -1 ' 3FP
                Case "3.1.2" : Return 0 ' 2FP
                Case "3.2.1" : Return 1.5 ' 3FP
                Case "3.2.2" : Return 0 ' 2FP
                Case "3.3.1" : Return -1 ' 3FP
                Case "3.3.2" : Return 0 ' 2FP
                Case "3.4.1" : Return -1 ' 3FP
                Case "3.4.2" : Return 0 ' 2FP
                Case "3.5.1" : Return -1 ' 3FP
                Case "3.5.2" : Return 0 ' 2FP

                Case "4.1.1" : Return -1 ' 3FP
                Case "4.1.2" : Return 0 ' 2FP
                Case "4.2.1" : Return 1.5 ' 3FP
                Case "4.2.2" : Return 0 ' 2FP
                Case "4.3.1" : Return -1 ' 3FP
                Case "4.3.2" : Return 0 ' 2FP
                Case "4.4.1" : Return -1 ' 3FP
                Case "4.4.2" : Return 0 ' 2FP
                Case "4.5.1" : Return -1 ' 3FP
                Case "4.5.2" : Return 0 ' 2FP

                ' For x = 5 every z = 1 entry gives 2, whatever y is.
                Case "5.1.1" : Return 2 ' 3FP
                Case "5.1.2" : Return 0 ' 2FP
                Case "5.2.1" : Return 2 ' 3FP
                Case "5.2.2" : Return 0 ' 2FP
                Case "5.3.1" : Return 2 ' 3FP
                Case "5.3.2" : Return 0 ' 2FP
                Case "5.4.1" : Return 2 ' 3FP
                Case "5.4.2" : Return 0 ' 2FP
                Case "5.5.1" : Return 2 ' 3FP
                Case "5.5.2" : Return 0 ' 2FP

            End Select

        End Function


        ''' <summary>
        ''' Incandescent gives 4, traditional fluorescent and halogen give 2, high-efficiency
        ''' fluorescent gives 1.5 and LED gives 0.7; an undefined value gives 0.
        ''' </summary>
        Public Shared Function GetFabbEnSegnalazione(ByVal illuminazione As E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO) As Single

            Select Case illuminazione

                Case E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO.INCANDESCENZA
                    Return 4

                Case E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO.FLUORESCENTI_TRADIZIONALI
                    Return 2

                Case E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO.FLUORESCENTI_ALTA_EFFICIENZA
                    Return 1.5

                Case E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO.ALOGENE
                    Return 2

                Case E_TIPOLOGIA_ILLUMINAZIONE_MONTACARICO.LED
                    Return 0.7

            End Select

        End Function

#End Region

#Region "Serializzazione"

        ''' <summary>
        ''' Reads the layout WriteXml produces, in the same order, because ReadElementString accepts
        ''' only the element at the current position and fails if its name differs. The reader must
        ''' already sit on the MontaCarico start tag, or the method returns without reading
        ''' anything.
        ''' </summary>
        Public Sub ReadXml(reader As XmlReader)

            ' Any failing read is skipped and the next line runs, so a bad or misplaced value
            ' leaves that property at its current value instead of aborting the load.
            On Error Resume Next

            If reader.Name <> "MontaCarico" Then Exit Sub
            reader.ReadStartElement("MontaCarico")

            GUID = reader.ReadElementString("GUID")
            Nome = reader.ReadElementString("Nome")
            Descrizione = reader.ReadElementString("Descrizione")
            Stato = reader.ReadElementString("Stato")
            GUID_UI = reader.ReadElementString("GUID_UI")


            ' Enums are stored as numeric text, so CInt parses them before the implicit conversion
            ' to the enum type.
            DestinazioneUso = CInt(reader.ReadElementString("DestinazioneUso"))
            Nmont = CInt(reader.ReadElementString("Nasc"))
            ManovraCollettiva = reader.ReadElementString("ManovraCollettiva")
            Tipologia = CInt(reader.ReadElementString("Tipologia"))
            PresenzaArgano = CInt(reader.ReadElementString("PresenzaArgano"))
            PresenzaMassaBilanciamento = (reader.ReadElementString("PresenzaMassaBilanciamento"))
            PresenzaInverter = reader.ReadElementString("PresenzaInverter")
            ' Optional elements are checked by name first, so a file without EnergiaInverter still
            ' reads the following Cd_input in sequence.
            If reader.Name = "EnergiaInverter" Then EnergiaInverter = Val(Trim(reader.ReadElementString("EnergiaInverter")))
            Cd_input = CInt(reader.ReadElementString("Cd_input"))
            N_stop = CInt(reader.ReadElementString("N_stop"))
            ' Val(Trim(...)) parses the Str-written text with a dot decimal separator regardless
            ' of culture, and returns 0 for text that does not start with a number.
            h = Val(Trim(reader.ReadElementString("h")))
            P = Val(Trim(reader.ReadElementString("P")))
            E_g_cm = Val(Trim(reader.ReadElementString("E_g_cm")))
            ClasseVelocita = CInt(reader.ReadElementString("ClasseVelocita"))
            Z = Val(Trim(reader.ReadElementString("Z")))
            Z_perc = Val(Trim(reader.ReadElementString("Z_perc")))
            k = Val(Trim(reader.ReadElementString("k")))
            E_g_app_d = Val(Trim(reader.ReadElementString("E_g_app_d")))
            TipologiaComando = CInt(reader.ReadElementString("TipologiaComando"))
            E_g_ill_d = Val(Trim(reader.ReadElementString("E_g_ill_d")))
            TipologiaIlluminazione = CInt(reader.ReadElementString("TipologiaIlluminazione"))
            SpegimentoIlluminazioneInSosta = reader.ReadElementString("SpegimentoIlluminazioneInSosta")
            Chi = Val(Trim(reader.ReadElementString("Chi")))
            E_g_altri_d = Val(Trim(reader.ReadElementString("E_g_altri_d")))
            AnnoInstallazione = Trim(reader.ReadElementString("AnnoInstallazione"))
            AnnoUltimaManutenzione = Trim(reader.ReadElementString("AnnoUltimaManutenzione"))
            Marca = reader.ReadElementString("Marca")
            Modello = reader.ReadElementString("Modello")
            ' ID_Cened, CodiceCatasto and Potenza are likewise optional, each read only when the
            ' reader is on it, in this order.
            If reader.Name = "ID_Cened" Then ID_Cened = reader.ReadElementString("ID_Cened")
            If reader.Name = "CodiceCatasto" Then CodiceCatasto = Trim(reader.ReadElementString("CodiceCatasto"))
            If reader.Name = "Potenza" Then Potenza = Trim(reader.ReadElementString("Potenza"))

            ' Consumes the closing tag only when the reader is on it; if an unread element
            ' remains, the reader is left inside MontaCarico.
            If reader.Name = "MontaCarico" Then reader.ReadEndElement()

        End Sub

        ''' <summary>
        ''' Writes one child element per field in the fixed order ReadXml expects. Double fields go
        ''' through Str, which gives a dot decimal and a leading space for non-negative values (2.5
        ''' becomes " 2.5"); enums, integers and Booleans are converted implicitly to numeric or
        ''' True/False text.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter)

            ' Errors are swallowed here too, so a failing write can leave an incomplete element
            ' without raising.
            On Error Resume Next

            writer.WriteStartElement("MontaCarico")

            writer.WriteElementString("GUID", GUID)
            writer.WriteElementString("Nome", Nome)
            writer.WriteElementString("Descrizione", Descrizione)
            writer.WriteElementString("Stato", Stato)
            writer.WriteElementString("GUID_UI", GUID_UI)
            writer.WriteElementString("DestinazioneUso", DestinazioneUso)
            writer.WriteElementString("Nasc", Nmont)
            writer.WriteElementString("ManovraCollettiva", ManovraCollettiva)
            writer.WriteElementString("Tipologia", Tipologia)
            writer.WriteElementString("PresenzaArgano", PresenzaArgano)
            writer.WriteElementString("PresenzaMassaBilanciamento", PresenzaMassaBilanciamento)
            writer.WriteElementString("PresenzaInverter", PresenzaInverter)
            writer.WriteElementString("EnergiaInverter", Str(EnergiaInverter))
            writer.WriteElementString("Cd_input", Cd_input)
            writer.WriteElementString("N_stop", N_stop)
            writer.WriteElementString("h", Str(h))
            writer.WriteElementString("P", Str(P))
            writer.WriteElementString("E_g_cm", Str(E_g_cm))
            writer.WriteElementString("ClasseVelocita", ClasseVelocita)
            writer.WriteElementString("Z", Str(Z))
            writer.WriteElementString("Z_perc", Str(Z_perc))
            writer.WriteElementString("k", Str(k))
            writer.WriteElementString("E_g_app_d", Str(E_g_app_d))
            writer.WriteElementString("TipologiaComando", TipologiaComando)
            writer.WriteElementString("E_g_ill_d", Str(E_g_ill_d))
            writer.WriteElementString("TipologiaIlluminazione", TipologiaIlluminazione)
            writer.WriteElementString("SpegimentoIlluminazioneInSosta", SpegimentoIlluminazioneInSosta)
            writer.WriteElementString("Chi", Str(Chi))
            writer.WriteElementString("E_g_altri_d", Str(E_g_altri_d))
            writer.WriteElementString("AnnoInstallazione", AnnoInstallazione)
            writer.WriteElementString("AnnoUltimaManutenzione", AnnoUltimaManutenzione)
            writer.WriteElementString("Marca", Marca)
            writer.WriteElementString("Modello", Modello)
            ' Always written, even though ReadXml treats ID_Cened, CodiceCatasto, Potenza and
            ' EnergiaInverter as optional for files that lack them.
            writer.WriteElementString("ID_Cened", ID_Cened)
            writer.WriteElementString("CodiceCatasto", CodiceCatasto)
            writer.WriteElementString("Potenza", Potenza)

            writer.WriteEndElement()

        End Sub

#End Region

        ''' <summary>
        ''' Serializes this object with WriteXml to a temporary file and reads it into a freshly
        ''' constructed MontaCarico, so only fields that WriteXml emits reach the copy.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone

            ' Errors do not propagate: if a step fails the method goes on and may return an object
            ' that still holds constructor defaults.
            On Error Resume Next

            Dim filename As String = System.IO.Path.GetTempFileName

            ' Passing Nothing as the encoding makes XmlTextWriter write UTF-8.
            Dim XmlTw As XmlTextWriter = New XmlTextWriter(filename, Nothing)

            WriteXml(XmlTw)


            ' The writer must be closed before the file is read, so that its buffered output
            ' reaches the file.
            XmlTw.Close()

            Dim t As New MontaCarico

            Dim r As System.IO.StreamReader = New System.IO.StreamReader(filename)
            Dim XmlTr As XmlTextReader = New XmlTextReader(r)
            ' MoveToContent skips non-content nodes and lands on the MontaCarico start tag, which
            ' ReadXml checks before reading.
            XmlTr.MoveToContent()

            t.ReadXml(XmlTr)
            XmlTr.Close()
            r.Close()


            ' The file from GetTempFileName is removed only after the reader and stream are
            ' closed, since an open handle would block the delete.
            System.IO.File.Delete(filename)

            Return t

        End Function


    End Class

End Namespace
