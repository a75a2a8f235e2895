' Models ten ventilation control functions for a building automation rating. Each function holds a
' chosen option (an enum) and an on/off flag. For every enum, a pair of shared functions turns an
' option into a display string and into a class letter. The read-only VENT_* properties combine
' flag and option: they give NC when the flag is off and the mapped letter otherwise.
' PunteggioTotale adds up the scores of those letters through BACS.CLASSE_BACS_ToPunteggio. State
' is kept in two ways: XmlAttribute names v1..v202 on the settable properties, and
' ReadXml/WriteXml, which use VENT_* attribute names where the presence of an attribute marks a
' function as active.
Imports RensaTra
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Archivi.BACS


Namespace BACS


    ''' <summary>
    ''' Serializable, with XmlRoot BACS_V, so it can be persisted by attribute-based serializers and
    ''' copied through Clone. Each function has three members: an option property, an _Attivo flag
    ''' and a derived VENT_* letter.
    ''' </summary>
    <Serializable()> <XmlRoot("BACS_V")> _
    Public Class BACS_V
        Implements ICloneable


#Region "Membri Pubblici"


        ''' <summary>
        ''' The ten options start at the same values that ImpostaClasse assigns for class D. All
        ''' flags start off, so every VENT_* property reports NC until a caller or ReadXml activates
        ''' it. The two text fields start empty rather than Nothing.
        ''' </summary>
        Sub New()
            ControlloPortataAmbienti = E_CONTROLLO_PORTATA_AMBIENTI.Nessuno
            ControlloTtuttaria = E_CONTROLLO_T_TUTTARIA.OnOff
            ControlloTmisto = E_CONTROLLO_T_MISTO.Senza
            ControlloPortataEsterna = E_CONTROLLO_PORTATA.Fissa
            ControlloPortataUTA = E_CONTROLLO_PORTATA_UTA.Nessuno
            ControlloAntiGhiaccio = E_CONTROLLO_ANTI_GHIACCIO.Senza
            ControlloRecuperatore = E_CONTROLLO_RECUPERATORE.Senza
            ModalitàFreeCooling = E_MODALITA_FREECOOLING.Nessuna
            ControlloTaria = E_CONTROLLO_T_ARIA.Nessuno
            ControlloUmidità = E_CONTROLLO_UMIDITA.Nessuno
            '
            ControlloPortataAmbienti_Attivo = False
            ControlloTtuttaria_Attivo = False
            ControlloTmisto_Attivo = False
            ControlloPortataEsterna_Attivo = False
            ControlloPortataUTA_Attivo = False
            ControlloAntiGhiaccio_Attivo = False
            ControlloRecuperatore_Attivo = False
            ModalitàFreeCooling_Attivo = False
            ControlloTaria_Attivo = False
            ControlloUmidità_Attivo = False
            FunzioniNonApplicabili = String.Empty
            FunzioniInstallate = String.Empty
        End Sub


#Region "CONTROLLO_PORTATA_AMBIENTI"


        ''' <summary>
        ''' Members take the integers 0..3 in declaration order. WriteXml stores those integers and
        ''' ReadXml reads them back. Reordering or inserting members therefore changes what saved
        ''' data means, and it shifts the positions in GetListaCONTROLLO_PORTATA_AMBIENTI.
        ''' </summary>
        Public Enum E_CONTROLLO_PORTATA_AMBIENTI
            Nessuno
            Tempo
            Occupazione
            Carico
        End Enum


        ''' <summary>
        ''' Nessuno takes its text from project resources, while the other options use fixed Italian
        ''' strings. An integer outside 0..3 cast to this enum, for example 9 read from XML, falls
        ''' to Case Else and gives an empty string.
        ''' </summary>
        Public Shared Function CONTROLLO_PORTATA_AMBIENTI_ToString(E As E_CONTROLLO_PORTATA_AMBIENTI) As String
            Select Case E
                Case E_CONTROLLO_PORTATA_AMBIENTI.Nessuno : Return My.Resources.Nessun_controllo_automatico
                Case E_CONTROLLO_PORTATA_AMBIENTI.Tempo : Return "Controllo a tempo"
                Case E_CONTROLLO_PORTATA_AMBIENTI.Occupazione : Return "Controllo in base alla presenza"
                Case E_CONTROLLO_PORTATA_AMBIENTI.Carico : Return "Controllo in base al carico"

                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' Two options share class B (Tempo and Occupazione), so this mapping cannot be reversed
        ''' uniquely. Any out-of-range value is scored as D, the same as having no control.
        ''' </summary>
        Public Shared Function CONTROLLO_PORTATA_AMBIENTI_ToClasse(E As E_CONTROLLO_PORTATA_AMBIENTI) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_PORTATA_AMBIENTI.Nessuno : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_PORTATA_AMBIENTI.Tempo : Return BACS.E_CLASSE_BACS.B
                Case E_CONTROLLO_PORTATA_AMBIENTI.Occupazione : Return BACS.E_CLASSE_BACS.B
                Case E_CONTROLLO_PORTATA_AMBIENTI.Carico : Return BACS.E_CLASSE_BACS.A

                Case Else
                    Return BACS.E_CLASSE_BACS.D
            End Select
        End Function


#End Region


#Region "CONTROLLO_T_TUTTARIA"


        ''' <summary>
        ''' Values 0..2 follow declaration order. OnOff is 0, so it is also what ReadXml produces
        ''' from an unparsable attribute, because Val returns 0.
        ''' </summary>
        Public Enum E_CONTROLLO_T_TUTTARIA
            OnOff
            Continuo
            Ottimizzato
        End Enum


        Public Shared Function CONTROLLO_T_TUTTARIA_ToString(E As E_CONTROLLO_T_TUTTARIA) As String
            Select Case E
                Case E_CONTROLLO_T_TUTTARIA.OnOff : Return "Controllo on/off"
                Case E_CONTROLLO_T_TUTTARIA.Continuo : Return "Controllo continuo"
                Case E_CONTROLLO_T_TUTTARIA.Ottimizzato : Return "Controllo ottimizzato"

                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' Continuo maps to C and Ottimizzato jumps straight to A, so no option of this function
        ''' yields B.
        ''' </summary>
        Public Shared Function CONTROLLO_T_TUTTARIA_ToClasse(E As E_CONTROLLO_T_TUTTARIA) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_T_TUTTARIA.OnOff : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_T_TUTTARIA.Continuo : Return BACS.E_CLASSE_BACS.C
                Case E_CONTROLLO_T_TUTTARIA.Ottimizzato : Return BACS.E_CLASSE_BACS.A

                Case Else
                    Return BACS.E_CLASSE_BACS.D
            End Select
        End Function


#End Region


#Region "CONTROLLO_T_MISTO"


        ''' <summary>
        ''' Only two options, 0 and 1. The value for Coordinato is also the option the C, B and A
        ''' presets all choose.
        ''' </summary>
        Public Enum E_CONTROLLO_T_MISTO
            Senza
            Coordinato
        End Enum


        ''' <summary>
        ''' Known values are handled with no Case Else. Anything else falls out of the Select to the
        ''' final Return, which has the same effect as the Case Else used in the other functions.
        ''' </summary>
        Public Shared Function CONTROLLO_T_MISTO_ToString(E As E_CONTROLLO_T_MISTO) As String
            Select Case E
                Case E_CONTROLLO_T_MISTO.Senza : Return "Senza coordinazione"
                Case E_CONTROLLO_T_MISTO.Coordinato : Return "Interazione dei sistemi coordinata"
            End Select

            Return String.Empty
        End Function


        ''' <summary>
        ''' The result for Coordinato is A, while Senza and any unknown value give D. Because of
        ''' this, the C preset in ImpostaClasse still makes this function report A.
        ''' </summary>
        Public Shared Function CONTROLLO_T_MISTO_ToClasse(E As E_CONTROLLO_T_MISTO) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_T_MISTO.Senza : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_T_MISTO.Coordinato : Return BACS.E_CLASSE_BACS.A
            End Select

            Return BACS.E_CLASSE_BACS.D
        End Function


#End Region


#Region "CONTROLLO_PORTATA"


        ''' <summary>
        ''' Fissa is 0 and so is the fallback read from bad input. Unlike the other enums, its
        ''' lowest option is rated C rather than D.
        ''' </summary>
        Public Enum E_CONTROLLO_PORTATA
            Fissa
            Tempo
            Occupazione
            CO2
        End Enum


        ''' <summary>
        ''' Each string describes one outdoor-air flow strategy. The texts are shown to users, and
        ''' their order in GetListaCONTROLLO_PORTATA matches the enum values 0..3.
        ''' </summary>
        Public Shared Function CONTROLLO_PORTATA_ToString(E As E_CONTROLLO_PORTATA) As String
            Select Case E
                Case E_CONTROLLO_PORTATA.Fissa : Return "Controllo fisso del flusso d'aria esterno"
                Case E_CONTROLLO_PORTATA.Tempo : Return "Controllo a livelli (livello alto/basso) in funzione di una programmazione oraria"
                Case E_CONTROLLO_PORTATA.Occupazione : Return "Controllo a livelli (livello alto/basso) in funzione della presenza (luci accese o rilevatori di presenza)"
                Case E_CONTROLLO_PORTATA.CO2 : Return "Controllo continuo in funzione del numero di persone presenti e/o di parametri di qualità dell'aria"

                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' Unknown values return C, not D, which matches the rating of Fissa. A corrupted value
        ''' therefore scores like a fixed flow rather than like the worst class.
        ''' </summary>
        Public Shared Function CONTROLLO_PORTATA_ToClasse(E As E_CONTROLLO_PORTATA) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_PORTATA.Fissa : Return BACS.E_CLASSE_BACS.C
                Case E_CONTROLLO_PORTATA.Tempo : Return BACS.E_CLASSE_BACS.B
                Case E_CONTROLLO_PORTATA.Occupazione : Return BACS.E_CLASSE_BACS.B
                Case E_CONTROLLO_PORTATA.CO2 : Return BACS.E_CLASSE_BACS.A

                Case Else
                    Return BACS.E_CLASSE_BACS.C
            End Select
        End Function


#End Region


#Region "CONTROLLO_PORTATA_UTA"


        ''' <summary>
        ''' Five options, 0..4. Both automatic options map to A, so ImpostaClasse's choice of
        ''' AutomaticoLocale for class A is one of two equivalent picks.
        ''' </summary>
        Public Enum E_CONTROLLO_PORTATA_UTA
            Nessuno
            Tempo
            Multistadio
            AutomaticoAmbiente
            AutomaticoLocale
        End Enum


        ''' <summary>
        ''' Nessuno shares the resource text used by the other no-control options. Out-of-range
        ''' values give an empty string.
        ''' </summary>
        Public Shared Function CONTROLLO_PORTATA_UTA_ToString(E As E_CONTROLLO_PORTATA_UTA) As String
            Select Case E
                Case E_CONTROLLO_PORTATA_UTA.Nessuno : Return My.Resources.Nessun_controllo_automatico
                Case E_CONTROLLO_PORTATA_UTA.Tempo : Return "Controllo a tempo"
                Case E_CONTROLLO_PORTATA_UTA.Multistadio : Return "Controllo multistadio"
                Case E_CONTROLLO_PORTATA_UTA.AutomaticoAmbiente : Return "Controllo automatico della portata o della pressione nel condotto di mandata in base alla richiesta di tutto l'ambiente"
                Case E_CONTROLLO_PORTATA_UTA.AutomaticoLocale : Return "Controllo automatico della portata o della pressione in base alla richiesta di ciascun locale collegato"

                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' The letters climb D, C, B, A across the first four members, and the fifth also gives A.
        ''' Unknown values give D.
        ''' </summary>
        Public Shared Function CONTROLLO_PORTATA_UTA_ToClasse(E As E_CONTROLLO_PORTATA_UTA) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_PORTATA_UTA.Nessuno : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_PORTATA_UTA.Tempo : Return BACS.E_CLASSE_BACS.C
                Case E_CONTROLLO_PORTATA_UTA.Multistadio : Return BACS.E_CLASSE_BACS.B
                Case E_CONTROLLO_PORTATA_UTA.AutomaticoAmbiente : Return BACS.E_CLASSE_BACS.A
                Case E_CONTROLLO_PORTATA_UTA.AutomaticoLocale : Return BACS.E_CLASSE_BACS.A

                Case Else
                    Return BACS.E_CLASSE_BACS.D
            End Select
        End Function


#End Region


#Region "CONTROLLO_ANTI_GHIACCIO"


        ''' <summary>
        ''' A two-state option: Senza is 0 and Con is 1.
        ''' </summary>
        Public Enum E_CONTROLLO_ANTI_GHIACCIO
            Senza
            Con
        End Enum


        ''' <summary>
        ''' Values other than 0 and 1 fall through the Select to the empty string at the end.
        ''' </summary>
        Public Shared Function CONTROLLO_ANTI_GHIACCIO_ToString(E As E_CONTROLLO_ANTI_GHIACCIO) As String
            Select Case E
                Case E_CONTROLLO_ANTI_GHIACCIO.Senza : Return "Senza protezione dal gelo"
                Case E_CONTROLLO_ANTI_GHIACCIO.Con : Return "Con protezione dal gelo"
            End Select

            Return String.Empty
        End Function


        ''' <summary>
        ''' There is no intermediate letter, so this function can only report D, A or NC.
        ''' </summary>
        Public Shared Function CONTROLLO_ANTI_GHIACCIO_ToClasse(E As E_CONTROLLO_ANTI_GHIACCIO) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_ANTI_GHIACCIO.Senza : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_ANTI_GHIACCIO.Con : Return BACS.E_CLASSE_BACS.A
            End Select

            Return BACS.E_CLASSE_BACS.D
        End Function


#End Region


#Region "CONTROLLO_RECUPERATORE"


        ''' <summary>
        ''' A two-state option, in the same layout as the anti-ice enum.
        ''' </summary>
        Public Enum E_CONTROLLO_RECUPERATORE
            Senza
            Con
        End Enum


        ''' <summary>
        ''' Unknown values fall through to the final empty-string return.
        ''' </summary>
        Public Shared Function CONTROLLO_RECUPERATORE_ToString(E As E_CONTROLLO_RECUPERATORE) As String
            Select Case E
                Case E_CONTROLLO_RECUPERATORE.Senza : Return "Senza controllo del surriscaldamento"
                Case E_CONTROLLO_RECUPERATORE.Con : Return "Con controllo del surriscaldamento nei periodi intermedi ed estivi (p.e. tramite regolazione del bypass)"
            End Select

            Return String.Empty
        End Function


        ''' <summary>
        ''' Only D or A are possible here. The C preset in ImpostaClasse sets Con, so this function
        ''' reports A even under a class C preset.
        ''' </summary>
        Public Shared Function CONTROLLO_RECUPERATORE_ToClasse(E As E_CONTROLLO_RECUPERATORE) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_RECUPERATORE.Senza : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_RECUPERATORE.Con : Return BACS.E_CLASSE_BACS.A
            End Select

            Return BACS.E_CLASSE_BACS.D
        End Function


#End Region


#Region "MODALITA_FREECOOLING"


        ''' <summary>
        ''' Values run 0..3 and rise with the rating: Nessuna is D and Entalpico is A.
        ''' </summary>
        Public Enum E_MODALITA_FREECOOLING
            Nessuna
            Notturna
            Diurno
            Entalpico
        End Enum


        ''' <summary>
        ''' The display texts appear in the same order as the enum members. Each one describes how
        ''' outside air is used for cooling.
        ''' </summary>
        Public Shared Function MODALITA_FREECOOLING_ToString(E As E_MODALITA_FREECOOLING) As String
            Select Case E
                Case E_MODALITA_FREECOOLING.Nessuna : Return "Nessun controllo"
                Case E_MODALITA_FREECOOLING.Notturna : Return "Raffrescamento notturno"
                Case E_MODALITA_FREECOOLING.Diurno : Return "Circolazione d'aria (controllo di temperatura) esteso anche al periodo diurno (con portata modulata)"
                Case E_MODALITA_FREECOOLING.Entalpico : Return "Controllo basato su temperatura e umidità dell'aria (entalpico)"

                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' A direct, one-to-one ladder: Nessuna=D, Notturna=C, Diurno=B, Entalpico=A. Unknown
        ''' values give D.
        ''' </summary>
        Public Shared Function MODALITA_FREECOOLING_ToClasse(E As E_MODALITA_FREECOOLING) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_MODALITA_FREECOOLING.Nessuna : Return BACS.E_CLASSE_BACS.D
                Case E_MODALITA_FREECOOLING.Notturna : Return BACS.E_CLASSE_BACS.C
                Case E_MODALITA_FREECOOLING.Diurno : Return BACS.E_CLASSE_BACS.B
                Case E_MODALITA_FREECOOLING.Entalpico : Return BACS.E_CLASSE_BACS.A

                Case Else
                    Return BACS.E_CLASSE_BACS.D
            End Select
        End Function


#End Region


#Region "CONTROLLO_T_ARIA"


        ''' <summary>
        ''' The enum values are 0..3. Costante is 1, which the C preset picks.
        ''' </summary>
        Public Enum E_CONTROLLO_T_ARIA
            Nessuno
            Costante
            VariabileT
            VariabileCarico
        End Enum


        ''' <summary>
        ''' Nessuno uses the shared resource string. The other texts describe how the supply air set
        ''' point is chosen.
        ''' </summary>
        Public Shared Function CONTROLLO_T_ARIA_ToString(E As E_CONTROLLO_T_ARIA) As String
            Select Case E
                Case E_CONTROLLO_T_ARIA.Nessuno : Return My.Resources.Nessun_controllo_automatico
                Case E_CONTROLLO_T_ARIA.Costante : Return "Set point costante del flusso d'aria modificabile manualmente"
                Case E_CONTROLLO_T_ARIA.VariabileT : Return "Set point variabile con compensazione della temperatura esterna"
                Case E_CONTROLLO_T_ARIA.VariabileCarico : Return "Set point variabile con compensazione basata sul carico del locale"

                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' The ladder is one-to-one, so ImpostaClasse's choices for this function map back exactly
        ''' to the preset letter.
        ''' </summary>
        Public Shared Function CONTROLLO_T_ARIA_ToClasse(E As E_CONTROLLO_T_ARIA) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_T_ARIA.Nessuno : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_T_ARIA.Costante : Return BACS.E_CLASSE_BACS.C
                Case E_CONTROLLO_T_ARIA.VariabileT : Return BACS.E_CLASSE_BACS.B
                Case E_CONTROLLO_T_ARIA.VariabileCarico : Return BACS.E_CLASSE_BACS.A

                Case Else
                    Return BACS.E_CLASSE_BACS.D
            End Select
        End Function


#End Region


#Region "CONTROLLO_UMIDITA"


        ''' <summary>
        ''' Three options, 0..2. Note that the member Umidità has the same spelling as the word in
        ''' the ControlloUmidità property name.
        ''' </summary>
        Public Enum E_CONTROLLO_UMIDITA
            Nessuno
            PuntoRugiada
            Umidità
        End Enum


        ''' <summary>
        ''' Out-of-range values give an empty string, as in the sibling functions.
        ''' </summary>
        Public Shared Function CONTROLLO_UMIDITA_ToString(E As E_CONTROLLO_UMIDITA) As String
            Select Case E
                Case E_CONTROLLO_UMIDITA.Nessuno : Return My.Resources.Nessun_controllo_automatico
                Case E_CONTROLLO_UMIDITA.PuntoRugiada : Return "Controllo al punto di rugiada"
                Case E_CONTROLLO_UMIDITA.Umidità : Return "Controllo diretto dell'umidità"

                Case Else
                    Return String.Empty
            End Select
        End Function


        ''' <summary>
        ''' No option gives B. The B preset in ImpostaClasse chooses Umidità, so this function
        ''' reports A under that preset.
        ''' </summary>
        Public Shared Function CONTROLLO_UMIDITA_ToClasse(E As E_CONTROLLO_UMIDITA) As BACS.E_CLASSE_BACS
            Select Case E
                Case E_CONTROLLO_UMIDITA.Nessuno : Return BACS.E_CLASSE_BACS.D
                Case E_CONTROLLO_UMIDITA.PuntoRugiada : Return BACS.E_CLASSE_BACS.C
                Case E_CONTROLLO_UMIDITA.Umidità : Return BACS.E_CLASSE_BACS.A

                Case Else
                    Return BACS.E_CLASSE_BACS.D
            End Select
        End Function


#End Region


#Region "Classe BACS associata"


        ''' <summary>
        ''' Serialized as attribute v1 by attribute-based XML serializers. The VENT_* property below
        ''' is derived and has no setter, so it is never stored.
        ''' </summary>
        <XmlAttribute("v1")> Public Property ControlloPortataAmbienti As E_CONTROLLO_PORTATA_AMBIENTI
        ''' <summary>
        ''' Derived on each read. Example: with the flag on and the option Carico, the result is A;
        ''' with the flag off, the result is NC whatever the option.
        ''' </summary>
        Public ReadOnly Property VENT_RMFLOW_CTRL As BACS.E_CLASSE_BACS
            Get
                ' The flag check comes first, so a function that is not active never reaches the
                ' mapping function and never counts as D.
                If Not ControlloPortataAmbienti_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_PORTATA_AMBIENTI_ToClasse(ControlloPortataAmbienti)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v2. This option's letter is exposed below through VENT_RTEMP_CTRL.
        ''' </summary>
        <XmlAttribute("v2")> Public Property ControlloTtuttaria As E_CONTROLLO_T_TUTTARIA
        Public ReadOnly Property VENT_RTEMP_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ControlloTtuttaria_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_T_TUTTARIA_ToClasse(ControlloTtuttaria)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v3, paired with VENT_RTEMP_COORD.
        ''' </summary>
        <XmlAttribute("v3")> Public Property ControlloTmisto As E_CONTROLLO_T_MISTO
        Public ReadOnly Property VENT_RTEMP_COORD As BACS.E_CLASSE_BACS
            Get
                If Not ControlloTmisto_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_T_MISTO_ToClasse(ControlloTmisto)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v4. The fallback letter for this option is C, not D.
        ''' </summary>
        <XmlAttribute("v4")> Public Property ControlloPortataEsterna As E_CONTROLLO_PORTATA
        Public ReadOnly Property VENT_OAFLOW_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ControlloPortataEsterna_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_PORTATA_ToClasse(ControlloPortataEsterna)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v5, paired with VENT_AHUFLOW_CTRL.
        ''' </summary>
        <XmlAttribute("v5")> Public Property ControlloPortataUTA As E_CONTROLLO_PORTATA_UTA
        Public ReadOnly Property VENT_AHUFLOW_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ControlloPortataUTA_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_PORTATA_UTA_ToClasse(ControlloPortataUTA)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v6, paired with VENT_HRICE_CTRL.
        ''' </summary>
        <XmlAttribute("v6")> Public Property ControlloAntiGhiaccio As E_CONTROLLO_ANTI_GHIACCIO
        Public ReadOnly Property VENT_HRICE_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ControlloAntiGhiaccio_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_ANTI_GHIACCIO_ToClasse(ControlloAntiGhiaccio)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v7, paired with VENT_HRHEAT_CTRL.
        ''' </summary>
        <XmlAttribute("v7")> Public Property ControlloRecuperatore As E_CONTROLLO_RECUPERATORE
        Public ReadOnly Property VENT_HRHEAT_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ControlloRecuperatore_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_RECUPERATORE_ToClasse(ControlloRecuperatore)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v8, paired with VENT_FREECOOL_CTRL.
        ''' </summary>
        <XmlAttribute("v8")> Public Property ModalitàFreeCooling As E_MODALITA_FREECOOLING
        Public ReadOnly Property VENT_FREECOOL_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ModalitàFreeCooling_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.MODALITA_FREECOOLING_ToClasse(ModalitàFreeCooling)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v9, paired with VENT_AHUSAT_CTRL.
        ''' </summary>
        <XmlAttribute("v9")> Public Property ControlloTaria As E_CONTROLLO_T_ARIA
        Public ReadOnly Property VENT_AHUSAT_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ControlloTaria_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_T_ARIA_ToClasse(ControlloTaria)
            End Get
        End Property


        ''' <summary>
        ''' Attribute v10, paired with VENT_HUM_CTRL.
        ''' </summary>
        <XmlAttribute("v10")> Public Property ControlloUmidità As E_CONTROLLO_UMIDITA
        Public ReadOnly Property VENT_HUM_CTRL As BACS.E_CLASSE_BACS
            Get
                If Not ControlloUmidità_Attivo Then Return BACS.E_CLASSE_BACS.NC

                Return BACS_V.CONTROLLO_UMIDITA_ToClasse(ControlloUmidità)
            End Get
        End Property


#End Region


#Region "Attivazione del Controllo"


        ''' <summary>
        ''' Flags v101..v110 line up one-to-one with options v1..v10. A flag being off makes its
        ''' VENT_* property NC and keeps its attribute out of WriteXml output, but the option value
        ''' is kept.
        ''' </summary>
        <XmlAttribute("v101")> Public Property ControlloPortataAmbienti_Attivo As Boolean
        <XmlAttribute("v102")> Public Property ControlloTtuttaria_Attivo As Boolean
        <XmlAttribute("v103")> Public Property ControlloTmisto_Attivo As Boolean
        <XmlAttribute("v104")> Public Property ControlloPortataEsterna_Attivo As Boolean
        <XmlAttribute("v105")> Public Property ControlloPortataUTA_Attivo As Boolean
        <XmlAttribute("v106")> Public Property ControlloAntiGhiaccio_Attivo As Boolean
        <XmlAttribute("v107")> Public Property ControlloRecuperatore_Attivo As Boolean
        <XmlAttribute("v108")> Public Property ModalitàFreeCooling_Attivo As Boolean
        <XmlAttribute("v109")> Public Property ControlloTaria_Attivo As Boolean
        <XmlAttribute("v110")> Public Property ControlloUmidità_Attivo As Boolean


#End Region


        ''' <summary>
        ''' Free text that is stored and copied unchanged and never parsed in this class. WriteXml
        ''' writes it as F_NonApplicabili.
        ''' </summary>
        <XmlAttribute("v201")> Public Property FunzioniNonApplicabili As String
        ''' <summary>
        ''' Also unparsed free text, persisted as F_Installate by WriteXml.
        ''' </summary>
        <XmlAttribute("v202")> Public Property FunzioniInstallate As String


        ''' <summary>
        ''' Sets all ten options to a preset for the requested letter and leaves every flag
        ''' untouched, so inactive functions stay NC. Any letter other than D, C, B or A, such as
        ''' NC, matches no Case and changes nothing. The presets do not all map back to the same
        ''' letter. For example, under C, Tempo for room flow maps to B, while Coordinato, Con and
        ''' Con map to A.
        ''' </summary>
        Public Sub ImpostaClasse(classe As BACS.E_CLASSE_BACS)
            ' Any exception from a setter is skipped, and the remaining assignments still run.
            On Error Resume Next

            Select Case classe
                Case BACS.E_CLASSE_BACS.D
                    ControlloPortataAmbienti = E_CONTROLLO_PORTATA_AMBIENTI.Nessuno
                    ControlloTtuttaria = E_CONTROLLO_T_TUTTARIA.OnOff
                    ControlloTmisto = E_CONTROLLO_T_MISTO.Senza
                    ControlloPortataEsterna = E_CONTROLLO_PORTATA.Fissa
                    ControlloPortataUTA = E_CONTROLLO_PORTATA_UTA.Nessuno
                    ControlloAntiGhiaccio = E_CONTROLLO_ANTI_GHIACCIO.Senza
                    ControlloRecuperatore = E_CONTROLLO_RECUPERATORE.Senza
                    ModalitàFreeCooling = E_MODALITA_FREECOOLING.Nessuna
                    ControlloTaria = E_CONTROLLO_T_ARIA.Nessuno
                    ControlloUmidità = E_CONTROLLO_UMIDITA.Nessuno

                Case BACS.E_CLASSE_BACS.C
                    ControlloPortataAmbienti = E_CONTROLLO_PORTATA_AMBIENTI.Tempo
                    ControlloTtuttaria = E_CONTROLLO_T_TUTTARIA.Continuo
                    ControlloTmisto = E_CONTROLLO_T_MISTO.Coordinato
                    ControlloPortataEsterna = E_CONTROLLO_PORTATA.Fissa
                    ControlloPortataUTA = E_CONTROLLO_PORTATA_UTA.Tempo
                    ControlloAntiGhiaccio = E_CONTROLLO_ANTI_GHIACCIO.Con
                    ControlloRecuperatore = E_CONTROLLO_RECUPERATORE.Con
                    ModalitàFreeCooling = E_MODALITA_FREECOOLING.Notturna
                    ControlloTaria = E_CONTROLLO_T_ARIA.Costante
                    ControlloUmidità = E_CONTROLLO_UMIDITA.PuntoRugiada

                Case BACS.E_CLASSE_BACS.B
                    ControlloPortataAmbienti = E_CONTROLLO_PORTATA_AMBIENTI.Occupazione
                    ControlloTtuttaria = E_CONTROLLO_T_TUTTARIA.Ottimizzato
                    ControlloTmisto = E_CONTROLLO_T_MISTO.Coordinato
                    ControlloPortataEsterna = E_CONTROLLO_PORTATA.Tempo
                    ControlloPortataUTA = E_CONTROLLO_PORTATA_UTA.Multistadio
                    ControlloAntiGhiaccio = E_CONTROLLO_ANTI_GHIACCIO.Con
                    ControlloRecuperatore = E_CONTROLLO_RECUPERATORE.Con
                    ModalitàFreeCooling = E_MODALITA_FREECOOLING.Diurno
                    ControlloTaria = E_CONTROLLO_T_ARIA.VariabileT
                    ControlloUmidità = E_CONTROLLO_UMIDITA.Umidità

                Case BACS.E_CLASSE_BACS.A
                    ControlloPortataAmbienti = E_CONTROLLO_PORTATA_AMBIENTI.Carico
                    ControlloTtuttaria = E_CONTROLLO_T_TUTTARIA.Ottimizzato
                    ControlloTmisto = E_CONTROLLO_T_MISTO.Coordinato
                    ControlloPortataEsterna = E_CONTROLLO_PORTATA.CO2
                    ControlloPortataUTA = E_CONTROLLO_PORTATA_UTA.AutomaticoLocale
                    ControlloAntiGhiaccio = E_CONTROLLO_ANTI_GHIACCIO.Con
                    ControlloRecuperatore = E_CONTROLLO_RECUPERATORE.Con
                    ModalitàFreeCooling = E_MODALITA_FREECOOLING.Entalpico
                    ControlloTaria = E_CONTROLLO_T_ARIA.VariabileCarico
                    ControlloUmidità = E_CONTROLLO_UMIDITA.Umidità
            End Select
        End Sub


        ''' <summary>
        ''' Each VENT_* property is converted to a score and the ten scores are added. An inactive
        ''' function contributes whatever BACS.CLASSE_BACS_ToPunteggio returns for NC. If any part
        ''' of the expression throws, On Error Resume Next moves past the Return, and the function
        ''' ends with the Integer default of 0.
        ''' </summary>
        Public Function PunteggioTotale() As Integer
            On Error Resume Next

            Return BACS.CLASSE_BACS_ToPunteggio(VENT_RMFLOW_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_RTEMP_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_RTEMP_COORD) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_OAFLOW_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_AHUFLOW_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_HRICE_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_HRHEAT_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_FREECOOL_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_AHUSAT_CTRL) +
                    BACS.CLASSE_BACS_ToPunteggio(VENT_HUM_CTRL)
        End Function


        ''' <summary>
        ''' Counts the flags that are set, so the result is always between 0 and 10. The options
        ''' themselves are not considered.
        ''' </summary>
        Public Function ControlliAttivi() As Integer
            On Error Resume Next

            Dim c As Integer = 0

            If ControlloPortataAmbienti_Attivo Then c += 1
            If ControlloTtuttaria_Attivo Then c += 1
            If ControlloTmisto_Attivo Then c += 1
            If ControlloPortataEsterna_Attivo Then c += 1
            If ControlloPortataUTA_Attivo Then c += 1
            If ControlloAntiGhiaccio_Attivo Then c += 1
            If ControlloRecuperatore_Attivo Then c += 1
            If ModalitàFreeCooling_Attivo Then c += 1
            If ControlloTaria_Attivo Then c += 1
            If ControlloUmidità_Attivo Then c += 1

            Return c
        End Function


        ''' <summary>
        ''' Turns on every flag and leaves the options as they are. Called after ImpostaClasse, it
        ''' makes every VENT_* property report the preset's mapped letter instead of NC.
        ''' </summary>
        Public Sub AttivaTuttiIControlli()
            Me.ControlloPortataAmbienti_Attivo = True
            Me.ControlloTtuttaria_Attivo = True
            Me.ControlloTmisto_Attivo = True
            Me.ControlloPortataEsterna_Attivo = True
            Me.ControlloPortataUTA_Attivo = True
            Me.ControlloAntiGhiaccio_Attivo = True
            Me.ControlloRecuperatore_Attivo = True
            Me.ModalitàFreeCooling_Attivo = True
            Me.ControlloTaria_Attivo = True
            Me.ControlloUmidità_Attivo = True
        End Sub


        ''' <summary>
        ''' Builds the display list in enum declaration order, so list index i is the text for enum
        ''' value i. A selected index can be cast back to the enum only while the members stay
        ''' contiguous from 0.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_PORTATA_AMBIENTI() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            ' Enum.GetValues gives the values in ascending numeric order, which is the order of
            ' the integers the options are stored as.
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_PORTATA_AMBIENTI))
                L.Add(CONTROLLO_PORTATA_AMBIENTI_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Index i in the result is the text for E_CONTROLLO_T_TUTTARIA value i.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_T_TUTTARIA() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_T_TUTTARIA))
                L.Add(CONTROLLO_T_TUTTARIA_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Returns two entries, at indexes 0 and 1.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_T_MISTO() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_T_MISTO))
                L.Add(CONTROLLO_T_MISTO_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Four entries. Index 0 is Fissa, which is also the fallback option for this function.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_PORTATA() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_PORTATA))
                L.Add(CONTROLLO_PORTATA_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Five entries, indexes 0..4, in the order of E_CONTROLLO_PORTATA_UTA.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_PORTATA_UTA() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_PORTATA_UTA))
                L.Add(CONTROLLO_PORTATA_UTA_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Two entries, without and with frost protection.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_ANTI_GHIACCIO() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_ANTI_GHIACCIO))
                L.Add(CONTROLLO_ANTI_GHIACCIO_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Two entries, without and with overheating control.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_RECUPERATORE() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_RECUPERATORE))
                L.Add(CONTROLLO_RECUPERATORE_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Four entries, indexes 0..3, matching the D-to-A ladder of the free-cooling mapping.
        ''' </summary>
        Public Shared Function GetListaMODALITA_FREECOOLING() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_MODALITA_FREECOOLING))
                L.Add(MODALITA_FREECOOLING_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Four entries, indexes 0..3, in the order of E_CONTROLLO_T_ARIA.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_T_ARIA() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_T_ARIA))
                L.Add(CONTROLLO_T_ARIA_ToString(V))
            Next

            Return L
        End Function


        ''' <summary>
        ''' Three entries, indexes 0..2, in the order of E_CONTROLLO_UMIDITA.
        ''' </summary>
        Public Shared Function GetListaCONTROLLO_UMIDITA() As List(Of String)
            On Error Resume Next

            Dim L As New List(Of String)
            For Each V In [Enum].GetValues(GetType(BACS_V.E_CONTROLLO_UMIDITA))
                L.Add(CONTROLLO_UMIDITA_ToString(V))
            Next

            Return L
        End Function


#End Region


#Region "Serializzazione & Clone"


        ''' <summary>
        ''' Reads the format that WriteXml writes. All flags are cleared first, so only the
        ''' functions that have an attribute come back active. For an absent function, the option
        ''' keeps whatever value the instance already had.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As XmlReader)
            On Error Resume Next

            ' Clearing the flags first is what makes a missing attribute mean inactive. Without
            ' it, flags left over from an earlier state would survive the load.
            ControlloPortataAmbienti_Attivo = False
            ControlloTtuttaria_Attivo = False
            ControlloTmisto_Attivo = False
            ControlloPortataEsterna_Attivo = False
            ControlloPortataUTA_Attivo = False
            ControlloAntiGhiaccio_Attivo = False
            ControlloRecuperatore_Attivo = False
            ModalitàFreeCooling_Attivo = False
            ControlloTaria_Attivo = False
            ControlloUmidità_Attivo = False

            ' The attribute's presence alone sets the flag. Val parses the leading number: "2"
            ' gives 2, and text such as "x" gives 0, the first enum member. The Double is then
            ' converted implicitly to the enum.
            If reader.MoveToAttribute("VENT_RMFLOW_CTRL") Then
                ControlloPortataAmbienti_Attivo = True
                ControlloPortataAmbienti = Val(reader.GetAttribute("VENT_RMFLOW_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_RTEMP_CTRL") Then
                ControlloTtuttaria_Attivo = True
                ControlloTtuttaria = Val(reader.GetAttribute("VENT_RTEMP_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_RTEMP_COORD") Then
                ControlloTmisto_Attivo = True
                ControlloTmisto = Val(reader.GetAttribute("VENT_RTEMP_COORD"))
            End If

            If reader.MoveToAttribute("VENT_OAFLOW_CTRL") Then
                ControlloPortataEsterna_Attivo = True
                ControlloPortataEsterna = Val(reader.GetAttribute("VENT_OAFLOW_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_AHUFLOW_CTRL") Then
                ControlloPortataUTA_Attivo = True
                ControlloPortataUTA = Val(reader.GetAttribute("VENT_AHUFLOW_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_HRICE_CTRL") Then
                ControlloAntiGhiaccio_Attivo = True
                ControlloAntiGhiaccio = Val(reader.GetAttribute("VENT_HRICE_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_HRHEAT_CTRL") Then
                ControlloRecuperatore_Attivo = True
                ControlloRecuperatore = Val(reader.GetAttribute("VENT_HRHEAT_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_FREECOOL_CTRL") Then
                ModalitàFreeCooling_Attivo = True
                ModalitàFreeCooling = Val(reader.GetAttribute("VENT_FREECOOL_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_AHUSAT_CTRL") Then
                ControlloTaria_Attivo = True
                ControlloTaria = Val(reader.GetAttribute("VENT_AHUSAT_CTRL"))
            End If

            If reader.MoveToAttribute("VENT_HUM_CTRL") Then
                ControlloUmidità_Attivo = True
                ControlloUmidità = Val(reader.GetAttribute("VENT_HUM_CTRL"))
            End If

            ' The text fields are replaced only when their attribute exists. Otherwise they keep
            ' their current value.
            If reader.MoveToAttribute("F_NonApplicabili") Then FunzioniNonApplicabili = reader.GetAttribute("F_NonApplicabili")
            If reader.MoveToAttribute("F_Installate") Then FunzioniInstallate = reader.GetAttribute("F_Installate")

            ' Moves the reader back from the last attribute it visited to the owning element, so
            ' the caller can go on reading from the element.
            reader.MoveToElement()
        End Sub


        ''' <summary>
        ''' Writes one attribute for each active function. The enum is converted to text as its
        ''' integer value, so ReadXml can parse it back with Val. An inactive function writes
        ''' nothing, and that absence is how ReadXml knows to leave it inactive.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As XmlWriter)
            On Error Resume Next

            If ControlloPortataAmbienti_Attivo Then writer.WriteAttributeString("VENT_RMFLOW_CTRL", ControlloPortataAmbienti)
            If ControlloTtuttaria_Attivo Then writer.WriteAttributeString("VENT_RTEMP_CTRL", ControlloTtuttaria)
            If ControlloTmisto_Attivo Then writer.WriteAttributeString("VENT_RTEMP_COORD", ControlloTmisto)
            If ControlloPortataEsterna_Attivo Then writer.WriteAttributeString("VENT_OAFLOW_CTRL", ControlloPortataEsterna)
            If ControlloPortataUTA_Attivo Then writer.WriteAttributeString("VENT_AHUFLOW_CTRL", ControlloPortataUTA)
            If ControlloAntiGhiaccio_Attivo Then writer.WriteAttributeString("VENT_HRICE_CTRL", ControlloAntiGhiaccio)
            If ControlloRecuperatore_Attivo Then writer.WriteAttributeString("VENT_HRHEAT_CTRL", ControlloRecuperatore)
            If ModalitàFreeCooling_Attivo Then writer.WriteAttributeString("VENT_FREECOOL_CTRL", ModalitàFreeCooling)
            If ControlloTaria_Attivo Then writer.WriteAttributeString("VENT_AHUSAT_CTRL", ControlloTaria)
            If ControlloUmidità_Attivo Then writer.WriteAttributeString("VENT_HUM_CTRL", ControlloUmidità)

            ' The two text fields are written unconditionally, unlike the control attributes. They
            ' start as empty strings in the constructor.
            writer.WriteAttributeString("F_NonApplicabili", FunzioniNonApplicabili)
            writer.WriteAttributeString("F_Installate", FunzioniInstallate)
        End Sub


        ''' <summary>
        ''' Operazione Eseguibile se il tipo è "Serializble"
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            ' The copy holds only stored options, flags and texts. The VENT_* letters and the
            ' totals have no state of their own and are recomputed from the copied values.
            Return Serializzatore.Serializzatore.Clone(Me, GetType(BACS_V))
        End Function


#End Region


    End Class


End Namespace
