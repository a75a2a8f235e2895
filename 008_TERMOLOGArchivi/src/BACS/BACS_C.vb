' Holds one set of building-automation control choices, one enum value per function, each paired
' with an _Attivo flag, and turns them into E_CLASSE_BACS classifications. ImpostaClasse fills
' every choice from a chosen class. The CLG_ properties classify each active choice through the
' shared _ToClasse functions, returning NC when the flag is off. PunteggioTotale adds those
' classifications up through CLASSE_BACS_ToPunteggio. Residenziale steers both the presets and the
' balancing classification, while ElevataInerziaTermica affects only the emission classification,
' so both need to be set before presets or classifications are read. The GetLista and _ToString
' functions supply Italian display texts in enum order, and ReadXml/WriteXml store the choices as
' numeric attributes whose presence stands for the active flag.
Imports RensaTra.Serializzatore

Namespace BACS
''' <summary>
''' XmlRoot names the element for XmlSerializer. The properties below carry short XmlAttribute names
''' (c0, c1, c101, c201 and so on), while ReadXml and WriteXml use the longer CLG_ and F_ names, so
''' the two routes produce different attribute sets for the same object.
''' </summary>
<Serializable()> <System.Xml.Serialization.XmlRoot("BACS_C")>
Public Class BACS_C
    Implements ICloneable


    ''' <summary>
    ''' Emission control choices, valued 0 to 4 in declaration order; these integers are what
    ''' WriteXml stores. CONTROLLO_EMISSIONE_ToClasse maps Nessuno and AutomaticoCentralizzato to D,
    ''' AutomaticoAmbiente to C, AutomaticoAmbienteComunicazione to B or A depending on elevated
    ''' thermal inertia, and AutomaticoAmbientePresenza to A.
    ''' </summary>
    Public Enum E_CONTROLLO_EMISSIONE_C
        Nessuno         '      non sono presenti sistemi di controllo automatico.
        AutomaticoCentralizzato   ' basata sul controllo della temperatura ambiente o su un parametro corrispondente in una zona rappresentativa
        AutomaticoAmbiente    '    basati sul controllo automatico della temperatura ambiente o della temperatura dell’acqua di mandata in ciascuna zona o unità immobiliare
        AutomaticoAmbienteComunicazione  '    : basata sul controllo della temperatura ambiente in ciascuna zona o unità immobiliari tramite termostati e/o  valvole termostatiche nelle emissioni, con comunicazione tra controllori di ambiente e  gestito da sistemi BACS/HBSE
        AutomaticoAmbientePresenza
    End Enum

    ''' <summary>
    ''' TABS emission choices, valued 0 to 3, map one-to-one in declaration order to D, C, B and A,
    ''' and ImpostaClasse uses them in that same order for classes D to A.
    ''' </summary>
    Public Enum E_CONTROLLO_EMISSIONE_TABS_C
        Nessuno         ' non sono presenti sistemi di controllo automatico
        AutomaticoCentralizzato   ' centralizzato
        AutomaticoAvanzato    ' programmazione o controllo adattativi per ottimizzare il tempo di risposta, termostati ambiente con funzione di apertura finestra
        AutomaticoAvanzatoIntermittente ' programmazione impianto a tempi fissi con ottimizzazione  del tempo di risposta, o con un controllo indiretto/feedback della temperatura ambiente  (per esempio sensore a bordo), termostati ambiente con funzione di apertura finestra
    End Enum


    ''' <summary>
    ''' Water temperature regulation choices map Costante to D, Compensazione to C and Richiesta to
    ''' A; no member maps to B, so the B and A presets both use Richiesta.
    ''' </summary>
    Public Enum E_REGOLAZIONE_T_ACQUA_C
        Costante
        Compensazione
        Richiesta
    End Enum
    ''' <summary>
    ''' Pump control choices map Nessuno to D, OnOff to C, Multistadio to B, and both Variabile and
    ''' VariabileEsterno to A; ImpostaClasse only ever picks VariabileEsterno for class A.
    ''' </summary>
    Public Enum E_CONTROLLO_POMPE_DISTRIBUZIONE
        Nessuno         'non sono presenti sistemi di controllo automatico.
        OnOff           ' controllo tipo on/off.
        Multistadio     'controllo multistadio.
        Variabile       ' pompa a giri variabili controllata direttamente agendo sui giri della pompa, anche mediante sensore interno
        VariabileEsterno
    End Enum


    ''' <summary>
    ''' Intermittent distribution control choices, valued 0 to 3, map in declaration order to D, C,
    ''' B and A.
    ''' </summary>
    Public Enum E_CONTROLLO_INTERMITTENTE_C
        Nessuno         '  non prevede il controllo automatico della temperatura o non ha controllo di tipo intermittente
        Fisso           '  controllo di tipo intermittente registrando l’orario di inizio e fine accensione 
        Ottimizzato     ' controllo di tipo intermittente registrando l’orario di inizio e fine accensione con un sistema start/stop ottimizzato (ottimizzazione adattativa)
        Richiesta       'sistemi che controllano in caso di richiesta di climatizzazione con feedback o retroazione sulla temperatura ambiente o viene effettuata la climatizzazione in funzione dell’occupazione degli ambienti (presenza di persone)
    End Enum

    ''' <summary>
    ''' Heating/cooling interlock choices map Nessuna to D, Parziale to B and Totale to A; with no
    ''' member for C, the C and B presets both set Parziale.
    ''' </summary>
    Public Enum E_INTERLOCK_SISTEMI
        Nessuna ' non sono interconnessi
        Parziale    '(in funzione del sistema HVAC) oppure  (deroga del controllo HBSE/BACS) e

        Totale
    End Enum


    ''' <summary>
    ''' Generator temperature control choices map Costante to D, VariabileTesterna to B and
    ''' VariabileCarico to A; the C and B presets both set VariabileTesterna.
    ''' </summary>
    Public Enum E_CONTOLLO_GENERATORI
        Costante
        VariabileTesterna   ' temperatura variabile in funzione della temperatura esterna.
        VariabileCarico     ' temperatura variabile  in funzione del carico o con una logica di tipo adattativo  e non variano il setpoint in relazione alle variazioni della temperatura dell'aria esteran
    End Enum

    ''' <summary>
    ''' Generator sequencing priorities, valued 0 to 3, map in declaration order to D, C, B and A.
    ''' </summary>
    Public Enum E_GESTIONE_GENERATORI_C
        Tempo               '  priorita di attivazione basata solo sul tempo di funzionamento
        Carico              '  Priorità basata solo sul carico
        Potenzialità        '  Priorita calcolata in funzione del carico e della potenzialita del generatore
        Efficienza          ' la priorita e calcolata in funzione dell'efficienza del generatore
    End Enum

    ''' <summary>
    ''' Thermal storage control choices map Continuo to D, Programmato to C and Predizione to A; the
    ''' B and A presets both use Predizione.
    ''' </summary>
    Public Enum E_CONTROLLO_TES_C
        Continuo
        Programmato             ' Accumulo predefinito a programmazione oraria
        Predizione              ' Accumulo intelligente  basato su una predizione delle necessita di carico
    End Enum

    ''' <summary>
    ''' Hydraulic balancing choices, valued 0 to 4. Their classification depends on Residenziale
    ''' (see DISTRIBUZIONE_BILANCIAMENTO_ToClasse). Statico is listed and classified, but no preset
    ''' selects it.
    ''' </summary>
    Public Enum E_DISTRIBUZIONE_BILANCIAMENTO_C
        Nessuno             'Non e previsto un bilanciamento
        Statico            '  bilanciamenti statici impostati sulla base di un progetto con metodo delle resistenze solo per emettitore senza una funzione di bilanciamento di gruppo
        StaticoGruppo       'e effettuato un bilanciamento statico sia per ciascun emettitore (ad es. con valvole TRV) sia per il gruppo di uscite dell'unita di centrale.(ad es. con valvola di bilanciamento segnalante portata o valvola dinamica a punto fisso o ad offset)
        DinamicoGruppo  ' e effettuato un bilanciamento statico per emettitore ed e effettuato un bilanciamento dinamico di gruppo oltre al regolatore di portata in ingresso nella zona anche ad esempio per mezzo di un regolatore automatico per mantenere un valore di pressione differenziale tra entrata e uscita costante nel temp o variando il proprio coefficiente di perdita di carico
        DinamicoGocciolatore    ' e effettuato un bilanciamento dinamico per gocciolatore con comando elettrico o pressostatico ad esempio attraverso regolatori di pressione differenziale in grado di mantenere un valore di pressione differenziale tra entrata e uscita costante nel tempo variando il proprio coefficiente di perdita di carico
    End Enum

    ''' <summary>
    ''' Overwrites all ten choices with the preset for the given class but leaves every _Attivo flag
    ''' untouched, so the CLG_ classifications stay NC and WriteXml omits the choices until the
    ''' flags are set, for instance by AttivaTuttiIControlli. A class value other than A, B, C or D
    ''' matches no Case and changes nothing.
    ''' </summary>
    Public Sub ImpostaClasse(ByVal classe As E_CLASSE_BACS)
        ' With Resume Next, an error in one assignment does not stop the remaining assignments.
        On Error Resume Next
        Select Case classe
            ' Every choice set here maps to D through its _ToClasse function, whatever
            ' Residenziale or ElevataInerziaTermica hold.
            Case E_CLASSE_BACS.D
                Me.ControlloEmissione = E_CONTROLLO_EMISSIONE_C.Nessuno
                Me.ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_C.Nessuno
                Me.RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_C.Costante
                Me.ControlloPompeDistribuzione = E_CONTROLLO_POMPE_DISTRIBUZIONE.Nessuno
                Me.ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_C.Nessuno
                Me.InterlockSistemiHC = E_INTERLOCK_SISTEMI.Nessuna
                Me.ControlloGeneratori = E_CONTOLLO_GENERATORI.Costante
                Me.GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_C.Tempo
                Me.ControlloAccumulatoreTES = E_CONTROLLO_TES_C.Continuo
                Me.DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO_C.Nessuno
            ' Traced through the _ToClasse functions, this preset reads back as C for most items.
            ' InterlockSistemiHC (Parziale) and ControlloGeneratori (VariabileTesterna) read back
            ' as B, because those enums have no member mapped to C.
            Case E_CLASSE_BACS.C
                Me.ControlloEmissione = E_CONTROLLO_EMISSIONE_C.AutomaticoAmbiente
                Me.ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoCentralizzato
                Me.RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_C.Compensazione
                Me.ControlloPompeDistribuzione = E_CONTROLLO_POMPE_DISTRIBUZIONE.OnOff
                Me.ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_C.Fisso
                Me.InterlockSistemiHC = E_INTERLOCK_SISTEMI.Parziale
                Me.ControlloGeneratori = E_CONTOLLO_GENERATORI.VariabileTesterna
                Me.GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_C.Carico
                Me.ControlloAccumulatoreTES = E_CONTROLLO_TES_C.Programmato
                ' Residenziale must be set before this call. Residential buildings get
                ' StaticoGruppo and others get DinamicoGruppo, and
                ' DISTRIBUZIONE_BILANCIAMENTO_ToClasse maps each of these to C for its matching
                ' building type.
                If Me.Residenziale Then
                    Me.DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO_C.StaticoGruppo
                Else
                    Me.DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGruppo
                End If
            ' RegolazioneTemperaturaAcqua (Richiesta) and ControlloAccumulatoreTES (Predizione)
            ' read back as A here, since those enums have no B member. When ElevataInerziaTermica
            ' is True, the emission choice AutomaticoAmbienteComunicazione also reads back as A
            ' rather than B.
            Case E_CLASSE_BACS.B
                Me.ControlloEmissione = E_CONTROLLO_EMISSIONE_C.AutomaticoAmbienteComunicazione
                Me.ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoAvanzato
                Me.RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_C.Richiesta
                Me.ControlloPompeDistribuzione = E_CONTROLLO_POMPE_DISTRIBUZIONE.Multistadio
                Me.ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_C.Ottimizzato
                Me.InterlockSistemiHC = E_INTERLOCK_SISTEMI.Parziale
                Me.ControlloGeneratori = E_CONTOLLO_GENERATORI.VariabileTesterna
                Me.GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_C.Potenzialità
                Me.ControlloAccumulatoreTES = E_CONTROLLO_TES_C.Predizione
                ' Residential DinamicoGruppo classifies as B. Non-residential DinamicoGocciolatore
                ' classifies as A, since no balancing member gives B outside residential use.
                If Me.Residenziale Then
                    Me.DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGruppo
                Else
                    Me.DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGocciolatore
                End If
            ' Every choice here maps to A regardless of Residenziale or inertia, so this branch
            ' needs no residential test.
            Case E_CLASSE_BACS.A
                Me.ControlloEmissione = E_CONTROLLO_EMISSIONE_C.AutomaticoAmbientePresenza
                Me.ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoAvanzatoIntermittente
                Me.RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_C.Richiesta
                Me.ControlloPompeDistribuzione = E_CONTROLLO_POMPE_DISTRIBUZIONE.VariabileEsterno
                Me.ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_C.Richiesta
                Me.InterlockSistemiHC = E_INTERLOCK_SISTEMI.Totale
                Me.ControlloGeneratori = E_CONTOLLO_GENERATORI.VariabileCarico
                Me.GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_C.Efficienza
                Me.ControlloAccumulatoreTES = E_CONTROLLO_TES_C.Predizione
                Me.DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGocciolatore

        End Select
    End Sub

    ''' <summary>
    ''' Adds CLASSE_BACS_ToPunteggio over the ten CLG_ classifications. Inactive items pass NC, so
    ''' their contribution is whatever that function yields for NC. Example: after ImpostaClasse(D)
    ''' without activating any flag, all ten terms are for NC.
    ''' </summary>
    Public Function PunteggioTotale() As Integer
        ' If any term raises an error, Resume Next skips the Return statement and the function
        ' ends with its default value of 0.
        On Error Resume Next
        Return CLASSE_BACS_ToPunteggio(CLG_EMIS_CTRL_DEF) + CLASSE_BACS_ToPunteggio(CLG_EMIS_CTRL_TABS) + CLASSE_BACS_ToPunteggio(CLG_DISTR_CTRL_TMP) + CLASSE_BACS_ToPunteggio(CLG_DISTR_CTRL_PMP) + CLASSE_BACS_ToPunteggio(CLG_DISTR_CTRL) + CLASSE_BACS_ToPunteggio(CLG_GEN_CTRL_HC) + CLASSE_BACS_ToPunteggio(CLG_GEN_CTRL) + CLASSE_BACS_ToPunteggio(CLG_GEN_CTRL_SEQ) + CLASSE_BACS_ToPunteggio(CLG_TES_CTRL) + CLASSE_BACS_ToPunteggio(CLG_DISTR_CTRL_HYDR)
    End Function

    ''' <summary>
    ''' Counts the true _Attivo flags, giving a value from 0 to 10. It equals the number of CLG_
    ''' properties that are not NC.
    ''' </summary>
    Public Function ControlliAttivi() As Integer
        On Error Resume Next
        Dim n As Integer = 0
        If Me.ControlloEmissione_Attivo Then n += 1
        If Me.ControlloEmissioneTABS_Attivo Then n += 1
        If Me.RegolazioneTemperaturaAcqua_Attivo Then n += 1
        If Me.ControlloPompeDistribuzione_Attivo Then n += 1
        If Me.ControlloIntermittenteDistribuzione_Attivo Then n += 1
        If Me.InterlockSistemiHC_Attivo Then n += 1
        If Me.ControlloGeneratori_Attivo Then n += 1
        If Me.GestioneSequenzialeGeneratori_Attivo Then n += 1
        If Me.ControlloAccumulatoreTES_Attivo Then n += 1
        If Me.DistribuzioneBilanciamento_Attivo Then n += 1
        Return n
    End Function

    ''' <summary>
    ''' Makes every choice count. It is needed after ImpostaClasse for the preset to appear in the
    ''' CLG_ classifications, in PunteggioTotale and in WriteXml output.
    ''' </summary>
    Public Sub AttivaTuttiIControlli()
        Me.ControlloEmissione_Attivo = True
        Me.ControlloEmissioneTABS_Attivo = True
        Me.RegolazioneTemperaturaAcqua_Attivo = True
        Me.ControlloPompeDistribuzione_Attivo = True
        Me.ControlloIntermittenteDistribuzione_Attivo = True
        Me.InterlockSistemiHC_Attivo = True
        Me.ControlloGeneratori_Attivo = True
        Me.GestioneSequenzialeGeneratori_Attivo = True
        Me.ControlloAccumulatoreTES_Attivo = True
        Me.DistribuzioneBilanciamento_Attivo = True
    End Sub


    ''' <summary>
    ''' Because the enums use default numbering from 0 and Enum.GetValues returns them in ascending
    ''' order, position i of the list holds the text for value i. This lets a list index be
    ''' converted straight to the enum and back.
    ''' </summary>
    Public Shared Function GetListaCONTROLLO_EMISSIONE() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        ' Resume Next means a failing text lookup only skips that Add, which would shift later
        ' positions off their enum values.
        For Each e As E_CONTROLLO_EMISSIONE_C In [Enum].GetValues(GetType(E_CONTROLLO_EMISSIONE_C))
            l.Add(CONTROLLO_EMISSIONE_ToString(e))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Four entries, in the order Nessuno, AutomaticoCentralizzato, AutomaticoAvanzato,
    ''' AutomaticoAvanzatoIntermittente.
    ''' </summary>
    Public Shared Function GetListaCONTROLLO_EMISSIONE_TABS() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_CONTROLLO_EMISSIONE_TABS_C In [Enum].GetValues(GetType(E_CONTROLLO_EMISSIONE_TABS_C))
            l.Add(CONTROLLO_EMISSIONE_TABS_ToString(e))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Three entries; Costante is at index 0, which is also the property's default.
    ''' </summary>
    Public Shared Function GetListaREGOLAZIONE_T_ACQUA() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_REGOLAZIONE_T_ACQUA_C In [Enum].GetValues(GetType(E_REGOLAZIONE_T_ACQUA_C))
            l.Add(REGOLAZIONE_T_ACQUA_ToString(e))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Five entries; the two variable-speed texts differ only in where the sensors sit.
    ''' </summary>
    Public Shared Function GetListaCONTROLLO_POMPE_DISTRIBUZIONE() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_CONTROLLO_POMPE_DISTRIBUZIONE In [Enum].GetValues(GetType(E_CONTROLLO_POMPE_DISTRIBUZIONE))
            l.Add(CONTROLLO_POMPE_DISTRIBUZIONE_ToString(e))
        Next
        Return l
    End Function
    Public Shared Function GetListaCONTROLLO_INTERMITTENTE() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_CONTROLLO_INTERMITTENTE_C In [Enum].GetValues(GetType(E_CONTROLLO_INTERMITTENTE_C))
            l.Add(CONTROLLO_INTERMITTENTE_ToString(e))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Three entries, with Nessuna at index 0 matching the property default.
    ''' </summary>
    Public Shared Function GetListaINTERLOCK_SISTEMI() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_INTERLOCK_SISTEMI In [Enum].GetValues(GetType(E_INTERLOCK_SISTEMI))
            l.Add(INTERLOCK_SISTEMI_ToString(e))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Three entries whose indexes 0 to 2 match the integers WriteXml stores for
    ''' ControlloGeneratori.
    ''' </summary>
    Public Shared Function GetListaCONTOLLO_GENERATORI() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_CONTOLLO_GENERATORI In [Enum].GetValues(GetType(E_CONTOLLO_GENERATORI))
            l.Add(CONTOLLO_GENERATORI_ToString(e))
        Next
        Return l
    End Function
    Public Shared Function GetListaGESTIONE_GENERATORI() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_GESTIONE_GENERATORI_C In [Enum].GetValues(GetType(E_GESTIONE_GENERATORI_C))
            l.Add(GESTIONE_GENERATORI_ToString(e))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Three entries, with Continuo at index 0 matching the property default.
    ''' </summary>
    Public Shared Function GetListaCONTROLLO_TES() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_CONTROLLO_TES_C In [Enum].GetValues(GetType(E_CONTROLLO_TES_C))
            l.Add(CONTROLLO_TES_ToString(e))
        Next
        Return l
    End Function
    ''' <summary>
    ''' Five entries, including Statico, which no preset selects but a user can still pick.
    ''' </summary>
    Public Shared Function GetListaDISTRIBUZIONE_BILANCIAMENTO() As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        For Each e As E_DISTRIBUZIONE_BILANCIAMENTO_C In [Enum].GetValues(GetType(E_DISTRIBUZIONE_BILANCIAMENTO_C))
            l.Add(DISTRIBUZIONE_BILANCIAMENTO_ToString(e))
        Next
        Return l
    End Function

    ''' <summary>
    ''' Nessuno takes its text from the resource Nessun_controllo_automatico, and the other members
    ''' use fixed Italian texts. A value outside the enum, such as an out-of-range integer read from
    ''' XML, falls through to String.Empty.
    ''' </summary>
    Public Shared Function CONTROLLO_EMISSIONE_ToString(ByVal E As E_CONTROLLO_EMISSIONE_C) As String
        Select Case E
            Case E_CONTROLLO_EMISSIONE_C.Nessuno
                Return My.Resources.Nessun_controllo_automatico
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoCentralizzato
                Return "Controllo automatico centralizzato"
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoAmbiente
                Return "Controllo automatico per singolo ambiente"
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoAmbienteComunicazione
                Return "Controllo di ogni ambiente con comunicazione tra controllori e HBSE/BACS"
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoAmbientePresenza
                Return "Controllo di ogni ambiente con comunicazione e rilevazione di presenza di persone"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Only AutomaticoAmbienteComunicazione depends on elevataInerzia: True gives A and False gives
    ''' B. CInt wraps IIf because IIf returns Object. Any unknown value gives D, as in every
    ''' _ToClasse function here.
    ''' </summary>
    Public Shared Function CONTROLLO_EMISSIONE_ToClasse(ByVal E As E_CONTROLLO_EMISSIONE_C, ByVal elevataInerzia As Boolean) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_EMISSIONE_C.Nessuno
                Return E_CLASSE_BACS.D
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoCentralizzato
                Return E_CLASSE_BACS.D
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoAmbiente
                Return E_CLASSE_BACS.C
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoAmbienteComunicazione
                ' Example: with ElevataInerziaTermica True, IIf picks E_CLASSE_BACS.A, so
                ' CLG_EMIS_CTRL_DEF reports A for this choice.
                Return CInt(IIf(elevataInerzia, E_CLASSE_BACS.A, E_CLASSE_BACS.B))
            Case E_CONTROLLO_EMISSIONE_C.AutomaticoAmbientePresenza
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' The texts follow the same order as the enum, so they line up with
    ''' GetListaCONTROLLO_EMISSIONE_TABS indexes.
    ''' </summary>
    Public Shared Function CONTROLLO_EMISSIONE_TABS_ToString(ByVal E As E_CONTROLLO_EMISSIONE_TABS_C) As String
        Select Case E
            Case E_CONTROLLO_EMISSIONE_TABS_C.Nessuno
                Return My.Resources.Nessun_controllo_automatico
            Case E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoCentralizzato
                Return "Controllo automatico centralizzato"
            Case E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoAvanzato
                Return "Controllo automatico centralizzato avanzato"
            Case E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoAvanzatoIntermittente
                Return "Controllo automatico centralizzato avanzato con funzionamento intermittente e/o controllo della temperatura ambiente con feedback"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' A straight one-to-one mapping, unaffected by Residenziale or inertia.
    ''' </summary>
    Public Shared Function CONTROLLO_EMISSIONE_TABS_ToClasse(ByVal E As E_CONTROLLO_EMISSIONE_TABS_C) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_EMISSIONE_TABS_C.Nessuno
                Return E_CLASSE_BACS.D
            Case E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoCentralizzato
                Return E_CLASSE_BACS.C
            Case E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoAvanzato
                Return E_CLASSE_BACS.B
            Case E_CONTROLLO_EMISSIONE_TABS_C.AutomaticoAvanzatoIntermittente
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' Unlike most other _ToString functions, no member here uses the resource text; all three are
    ''' literals.
    ''' </summary>
    Public Shared Function REGOLAZIONE_T_ACQUA_ToString(ByVal E As E_REGOLAZIONE_T_ACQUA_C) As String
        Select Case E
            Case E_REGOLAZIONE_T_ACQUA_C.Costante
                Return "Controllo a temperatura costante"
            Case E_REGOLAZIONE_T_ACQUA_C.Compensazione
                Return "Controllo con compensazione della temperatura esterna"
            Case E_REGOLAZIONE_T_ACQUA_C.Richiesta
                Return "Controllo in base alla richiesta"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' The classification jumps from C straight to A at Richiesta, and out-of-range input gives D.
    ''' </summary>
    Public Shared Function REGOLAZIONE_T_ACQUA_ToClasse(ByVal E As E_REGOLAZIONE_T_ACQUA_C) As E_CLASSE_BACS
        Select Case E
            Case E_REGOLAZIONE_T_ACQUA_C.Costante
                Return E_CLASSE_BACS.D
            Case E_REGOLAZIONE_T_ACQUA_C.Compensazione
                Return E_CLASSE_BACS.C
            Case E_REGOLAZIONE_T_ACQUA_C.Richiesta
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' The Variabile and VariabileEsterno texts differ only in sensor position; the classification
    ''' below treats them the same.
    ''' </summary>
    Public Shared Function CONTROLLO_POMPE_DISTRIBUZIONE_ToString(ByVal E As E_CONTROLLO_POMPE_DISTRIBUZIONE) As String
        Select Case E
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.Nessuno
                Return My.Resources.Nessun_controllo_automatico
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.OnOff
                Return "Controllo on/off"
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.Multistadio
                Return "Controllo multistadio"
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.Variabile
                Return "Controllo con pompa a velocità variabile su sensori interni (alla pompa)"
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.VariabileEsterno
                Return "Controllo con pompa a velocità variabile su sensori esterni (alla pompa)"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Both variable-speed choices return A, so the sensor position changes only the displayed
    ''' text, not the score.
    ''' </summary>
    Public Shared Function CONTROLLO_POMPE_DISTRIBUZIONE_ToClasse(ByVal E As E_CONTROLLO_POMPE_DISTRIBUZIONE) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.Nessuno
                Return E_CLASSE_BACS.D
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.OnOff
                Return E_CLASSE_BACS.C
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.Multistadio
                Return E_CLASSE_BACS.B
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.Variabile
                Return E_CLASSE_BACS.A
            Case E_CONTROLLO_POMPE_DISTRIBUZIONE.VariabileEsterno
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' Texts in the same order as the enum values 0 to 3.
    ''' </summary>
    Public Shared Function CONTROLLO_INTERMITTENTE_ToString(ByVal E As E_CONTROLLO_INTERMITTENTE_C) As String
        Select Case E
            Case E_CONTROLLO_INTERMITTENTE_C.Nessuno
                Return My.Resources.Nessun_controllo_automatico
            Case E_CONTROLLO_INTERMITTENTE_C.Fisso
                Return "Controllo automatico con programmazione a tempo fisso"
            Case E_CONTROLLO_INTERMITTENTE_C.Ottimizzato
                Return "Controllo automatico con sistema start/stop ottimizzato"
            Case E_CONTROLLO_INTERMITTENTE_C.Richiesta
                Return "Controllo automatico con valutazione della richiesta"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Each step up the enum raises the class by one letter, from D at 0 to A at 3.
    ''' </summary>
    Public Shared Function CONTROLLO_INTERMITTENTE_ToClasse(ByVal E As E_CONTROLLO_INTERMITTENTE_C) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_INTERMITTENTE_C.Nessuno
                Return E_CLASSE_BACS.D
            Case E_CONTROLLO_INTERMITTENTE_C.Fisso
                Return E_CLASSE_BACS.C
            Case E_CONTROLLO_INTERMITTENTE_C.Ottimizzato
                Return E_CLASSE_BACS.B
            Case E_CONTROLLO_INTERMITTENTE_C.Richiesta
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' The Totale text states non-simultaneous heating and cooling; Nessuna has its own literal
    ''' rather than the resource text.
    ''' </summary>
    Public Shared Function INTERLOCK_SISTEMI_ToString(ByVal E As E_INTERLOCK_SISTEMI) As String
        Select Case E
            Case E_INTERLOCK_SISTEMI.Nessuna
                Return "Nessuna interconnessione"
            Case E_INTERLOCK_SISTEMI.Parziale
                Return "Interconnessione parziale (in funzione del sistema HVAC)"
            Case E_INTERLOCK_SISTEMI.Totale
                Return "Interconnessione totale (garantisce il funzionamento non simultaneo di riscaldamento e raffrescamento)"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Parziale skips C and returns B directly.
    ''' </summary>
    Public Shared Function INTERLOCK_SISTEMI_ToClasse(ByVal E As E_INTERLOCK_SISTEMI) As E_CLASSE_BACS
        Select Case E
            Case E_INTERLOCK_SISTEMI.Nessuna
                Return E_CLASSE_BACS.D
            Case E_INTERLOCK_SISTEMI.Parziale
                Return E_CLASSE_BACS.B
            Case E_INTERLOCK_SISTEMI.Totale
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' Costante shares its literal text with E_REGOLAZIONE_T_ACQUA_C.Costante.
    ''' </summary>
    Public Shared Function CONTOLLO_GENERATORI_ToString(ByVal E As E_CONTOLLO_GENERATORI) As String
        Select Case E
            Case E_CONTOLLO_GENERATORI.Costante
                Return "Controllo a temperatura costante"
            Case E_CONTOLLO_GENERATORI.VariabileTesterna
                Return "Controllo a temperatura variabile in funzione della temperatura esterna"
            Case E_CONTOLLO_GENERATORI.VariabileCarico
                Return "Controllo a temperatura variabile in funzione del carico"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' VariabileTesterna returns B rather than C, which is why the C preset reads back as B for
    ''' this item.
    ''' </summary>
    Public Shared Function CONTOLLO_GENERATORI_ToClasse(ByVal E As E_CONTOLLO_GENERATORI) As E_CLASSE_BACS
        Select Case E
            Case E_CONTOLLO_GENERATORI.Costante
                Return E_CLASSE_BACS.D
            Case E_CONTOLLO_GENERATORI.VariabileTesterna
                Return E_CLASSE_BACS.B
            Case E_CONTOLLO_GENERATORI.VariabileCarico
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' Texts mirror the priority rule each member describes, in enum order.
    ''' </summary>
    Public Shared Function GESTIONE_GENERATORI_ToString(ByVal E As E_GESTIONE_GENERATORI_C) As String
        Select Case E
            Case E_GESTIONE_GENERATORI_C.Tempo
                Return "Priorità basata solo sul tempo di funzionamento"
            Case E_GESTIONE_GENERATORI_C.Carico
                Return "Priorità basata solo sul carico"
            Case E_GESTIONE_GENERATORI_C.Potenzialità
                Return "Priorità basata sul carico e sulla potenzialità del generatore"
            Case E_GESTIONE_GENERATORI_C.Efficienza
                Return "Priorità basata sull'efficienza del generatore"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' A straight one-to-one mapping from D at 0 to A at 3.
    ''' </summary>
    Public Shared Function GESTIONE_GENERATORI_ToClasse(ByVal E As E_GESTIONE_GENERATORI_C) As E_CLASSE_BACS
        Select Case E
            Case E_GESTIONE_GENERATORI_C.Tempo
                Return E_CLASSE_BACS.D
            Case E_GESTIONE_GENERATORI_C.Carico
                Return E_CLASSE_BACS.C
            Case E_GESTIONE_GENERATORI_C.Potenzialità
                Return E_CLASSE_BACS.B
            Case E_GESTIONE_GENERATORI_C.Efficienza
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' Three texts, one for each enum member.
    ''' </summary>
    Public Shared Function CONTROLLO_TES_ToString(ByVal E As E_CONTROLLO_TES_C) As String
        Select Case E
            Case E_CONTROLLO_TES_C.Continuo
                Return "Accumulo continuo"
            Case E_CONTROLLO_TES_C.Programmato
                Return "Accumulo a programmazione oraria"
            Case E_CONTROLLO_TES_C.Predizione
                Return "Sistema di accumulo basato sulla previsione di carico"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Programmato returns C and Predizione returns A, leaving no storage choice that yields B.
    ''' </summary>
    Public Shared Function CONTROLLO_TES_ToClasse(ByVal E As E_CONTROLLO_TES_C) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_TES_C.Continuo
                Return E_CLASSE_BACS.D
            Case E_CONTROLLO_TES_C.Programmato
                Return E_CLASSE_BACS.C
            Case E_CONTROLLO_TES_C.Predizione
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' Nessuno uses its own literal here rather than the resource text used by the control enums.
    ''' </summary>
    Public Shared Function DISTRIBUZIONE_BILANCIAMENTO_ToString(ByVal E As E_DISTRIBUZIONE_BILANCIAMENTO_C) As String
        Select Case E
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.Nessuno
                Return "Nessun bilanciamento"
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.Statico
                Return "Bilanciamento statico per emettitore, senza bilanciamento di gruppo"
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.StaticoGruppo
                Return "Bilanciamento statico per emettitore e bilanciamento statico del gruppo (ad es. con valvola di bilanciamento)"
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGruppo
                Return "Bilanciamento statico per emettitore e bilanciamento dinamico di gruppo (es. con differenziale controllo della pressione)"
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGocciolatore
                Return "Bilanciamento dinamico per gocciolatore (ad es. regolatori di pressione differenziale)"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Residential buildings score one class higher for Statico and StaticoGruppo (C instead of D)
    ''' and for DinamicoGruppo (B instead of C). Nessuno is always D and DinamicoGocciolatore always
    ''' A. Example: non-residential StaticoGruppo gives D.
    ''' </summary>
    Public Shared Function DISTRIBUZIONE_BILANCIAMENTO_ToClasse(ByVal E As E_DISTRIBUZIONE_BILANCIAMENTO_C, ByVal residenziale As Boolean) As E_CLASSE_BACS
        Select Case E
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.Nessuno
                Return E_CLASSE_BACS.D
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.Statico
                Return CInt(IIf(residenziale, E_CLASSE_BACS.C, E_CLASSE_BACS.D))
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.StaticoGruppo
                Return CInt(IIf(residenziale, E_CLASSE_BACS.C, E_CLASSE_BACS.D))
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGruppo
                Return CInt(IIf(residenziale, E_CLASSE_BACS.B, E_CLASSE_BACS.C))
            Case E_DISTRIBUZIONE_BILANCIAMENTO_C.DinamicoGocciolatore
                Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' Residenziale is XmlIgnore and is neither written by WriteXml nor read by ReadXml, so calling
    ''' code must set it after loading. It must be set before ImpostaClasse or before reading
    ''' CLG_DISTR_CTRL_HYDR.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Public Property Residenziale As Boolean
    ''' <summary>
    ''' Only CLG_EMIS_CTRL_DEF uses this flag. It is stored as c0 by XmlSerializer and as
    ''' CLG_ElevataInerzia by WriteXml.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("c0")> Public Property ElevataInerziaTermica As Boolean = False

    ''' <summary>
    ''' Each choice property below is paired with a read-only CLG_ property that is recomputed on
    ''' every read. The CLG_ property returns NC while the matching _Attivo flag is False, whatever
    ''' the stored choice.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("c1")> Public Property ControlloEmissione As E_CONTROLLO_EMISSIONE_C = E_CONTROLLO_EMISSIONE_C.Nessuno
    ''' <summary>
    ''' Passes ElevataInerziaTermica along with the choice, so changing the inertia flag alone can
    ''' move this result between B and A.
    ''' </summary>
    Public ReadOnly Property CLG_EMIS_CTRL_DEF As E_CLASSE_BACS
        Get
            If Not Me.ControlloEmissione_Attivo Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_EMISSIONE_ToClasse(ControlloEmissione, ElevataInerziaTermica)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c2")> Public Property ControlloEmissioneTABS As E_CONTROLLO_EMISSIONE_TABS_C = E_CONTROLLO_EMISSIONE_TABS_C.Nessuno '           E_CONTROLLO_EMISSIONE_TABS_C
    ''' <summary>
    ''' Unaffected by Residenziale or inertia; only the flag and the choice matter.
    ''' </summary>
    Public ReadOnly Property CLG_EMIS_CTRL_TABS As E_CLASSE_BACS
        Get
            If Not Me.ControlloEmissioneTABS_Attivo Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_EMISSIONE_TABS_ToClasse(ControlloEmissioneTABS)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c3")> Public Property RegolazioneTemperaturaAcqua As E_REGOLAZIONE_T_ACQUA_C = E_REGOLAZIONE_T_ACQUA_C.Costante '           E_REGOLAZIONE_T_ACQUA_C
    Public ReadOnly Property CLG_DISTR_CTRL_TMP As E_CLASSE_BACS
        Get
            If Not Me.RegolazioneTemperaturaAcqua_Attivo Then Return E_CLASSE_BACS.NC
            Return REGOLAZIONE_T_ACQUA_ToClasse(RegolazioneTemperaturaAcqua)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c4")> Public Property ControlloPompeDistribuzione As E_CONTROLLO_POMPE_DISTRIBUZIONE = E_CONTROLLO_POMPE_DISTRIBUZIONE.Nessuno '           E_CONTROLLO_POMPE_DISTRIBUZIONE
    Public ReadOnly Property CLG_DISTR_CTRL_PMP As E_CLASSE_BACS
        Get
            If Not Me.ControlloPompeDistribuzione_Attivo Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_POMPE_DISTRIBUZIONE_ToClasse(ControlloPompeDistribuzione)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c5")> Public Property ControlloIntermittenteDistribuzione As E_CONTROLLO_INTERMITTENTE_C = E_CONTROLLO_INTERMITTENTE_C.Nessuno '           E_CONTROLLO_INTERMITTENTE_C
    Public ReadOnly Property CLG_DISTR_CTRL As E_CLASSE_BACS
        Get
            If Not Me.ControlloIntermittenteDistribuzione_Attivo Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_INTERMITTENTE_ToClasse(ControlloIntermittenteDistribuzione)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c6")> Public Property InterlockSistemiHC As E_INTERLOCK_SISTEMI = E_INTERLOCK_SISTEMI.Nessuna '           E_INTERLOCK_SISTEMI
    Public ReadOnly Property CLG_GEN_CTRL_HC As E_CLASSE_BACS
        Get
            If Not Me.InterlockSistemiHC_Attivo Then Return E_CLASSE_BACS.NC
            Return INTERLOCK_SISTEMI_ToClasse(InterlockSistemiHC)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c7")> Public Property ControlloGeneratori As E_CONTOLLO_GENERATORI = E_CONTOLLO_GENERATORI.Costante '           E_CONTOLLO_GENERATORI
    ''' <summary>
    ''' VariabileTesterna yields B here, so the C and B presets report the same value for this item.
    ''' </summary>
    Public ReadOnly Property CLG_GEN_CTRL As E_CLASSE_BACS
        Get
            If Not Me.ControlloGeneratori_Attivo Then Return E_CLASSE_BACS.NC
            Return CONTOLLO_GENERATORI_ToClasse(ControlloGeneratori)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c8")> Public Property GestioneSequenzialeGeneratori As E_GESTIONE_GENERATORI_C = E_GESTIONE_GENERATORI_C.Tempo '           E_GESTIONE_GENERATORI_C
    Public ReadOnly Property CLG_GEN_CTRL_SEQ As E_CLASSE_BACS
        Get
            If Not Me.GestioneSequenzialeGeneratori_Attivo Then Return E_CLASSE_BACS.NC
            Return GESTIONE_GENERATORI_ToClasse(GestioneSequenzialeGeneratori)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c9")> Public Property ControlloAccumulatoreTES As E_CONTROLLO_TES_C = E_CONTROLLO_TES_C.Continuo '           E_CONTROLLO_TES_C
    Public ReadOnly Property CLG_TES_CTRL As E_CLASSE_BACS
        Get
            If Not Me.ControlloAccumulatoreTES_Attivo Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_TES_ToClasse(ControlloAccumulatoreTES)
        End Get
    End Property
    <Xml.Serialization.XmlAttribute("c10")> Public Property DistribuzioneBilanciamento As E_DISTRIBUZIONE_BILANCIAMENTO_C = E_DISTRIBUZIONE_BILANCIAMENTO_C.Nessuno '           E_DISTRIBUZIONE_BILANCIAMENTO_C
    ''' <summary>
    ''' The only classification that reads Residenziale, so its result can change when that property
    ''' changes even though the stored choice stays the same.
    ''' </summary>
    Public ReadOnly Property CLG_DISTR_CTRL_HYDR As E_CLASSE_BACS
        Get
            If Not Me.DistribuzioneBilanciamento_Attivo Then Return E_CLASSE_BACS.NC
            Return DISTRIBUZIONE_BILANCIAMENTO_ToClasse(DistribuzioneBilanciamento, Me.Residenziale)
        End Get
    End Property

    ''' <summary>
    ''' All flags start False, so a new instance classifies every item as NC. ControlliAttivi counts
    ''' these flags, and WriteXml writes only the choices whose flag is True.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("c101")> Public Property ControlloEmissione_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c102")> Public Property ControlloEmissioneTABS_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c103")> Public Property RegolazioneTemperaturaAcqua_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c104")> Public Property ControlloPompeDistribuzione_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c105")> Public Property ControlloIntermittenteDistribuzione_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c106")> Public Property InterlockSistemiHC_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c107")> Public Property ControlloGeneratori_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c108")> Public Property GestioneSequenzialeGeneratori_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c109")> Public Property ControlloAccumulatoreTES_Attivo As Boolean = False
    <Xml.Serialization.XmlAttribute("c110")> Public Property DistribuzioneBilanciamento_Attivo As Boolean = False

    ''' <summary>
    ''' Free-text fields the class never interprets. WriteXml always writes them, and ReadXml reads
    ''' them only when present.
    ''' </summary>
    <Xml.Serialization.XmlAttribute("c201")> Public Property FunzioniNonApplicabili As String = String.Empty
    <Xml.Serialization.XmlAttribute("c202")> Public Property FunzioniInstallate As String = String.Empty

    ''' <summary>
    ''' Reads the attributes of the current element. It clears all ten flags first, then each CLG_
    ''' attribute it finds sets both its flag and its choice, so an attribute's presence is what
    ''' marks the function active. A missing attribute leaves the flag False and keeps the previous
    ''' choice. ElevataInerziaTermica and the two F_ strings also keep their previous values when
    ''' absent.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        ' A failing conversion skips only its own line, so the remaining attributes are still
        ' read.
        On Error Resume Next
        Me.ControlloEmissione_Attivo = False
        Me.ControlloEmissioneTABS_Attivo = False
        Me.RegolazioneTemperaturaAcqua_Attivo = False
        Me.ControlloPompeDistribuzione_Attivo = False
        Me.ControlloIntermittenteDistribuzione_Attivo = False
        Me.InterlockSistemiHC_Attivo = False
        Me.ControlloGeneratori_Attivo = False
        Me.GestioneSequenzialeGeneratori_Attivo = False
        Me.ControlloAccumulatoreTES_Attivo = False
        Me.DistribuzioneBilanciamento_Attivo = False

        ' CBool parses the "True"/"False" text that WriteXml produces.
        If reader.MoveToAttribute("CLG_ElevataInerzia") Then Me.ElevataInerziaTermica = CBool(reader.GetAttribute("CLG_ElevataInerzia"))
        ' Both statements after Then belong to the single-line If. Val returns 0 for non-numeric
        ' text, which gives the member at index 0. CType does not check the range, so a stored 7
        ' is kept; it then classifies as D and displays as an empty string. Example: "3" gives
        ' AutomaticoAmbienteComunicazione with its flag True.
        If reader.MoveToAttribute("CLG_EMIS_CTRL_DEF") Then Me.ControlloEmissione_Attivo = True : Me.ControlloEmissione = CType(Val(reader.GetAttribute("CLG_EMIS_CTRL_DEF")), E_CONTROLLO_EMISSIONE_C)
        If reader.MoveToAttribute("CLG_EMIS_CTRL_TABS") Then Me.ControlloEmissioneTABS_Attivo = True : Me.ControlloEmissioneTABS = CType(Val(reader.GetAttribute("CLG_EMIS_CTRL_TABS")), E_CONTROLLO_EMISSIONE_TABS_C)
        If reader.MoveToAttribute("CLG_DISTR_CTRL_TMP") Then Me.RegolazioneTemperaturaAcqua_Attivo = True : Me.RegolazioneTemperaturaAcqua = CType(Val(reader.GetAttribute("CLG_DISTR_CTRL_TMP")), E_REGOLAZIONE_T_ACQUA_C)
        If reader.MoveToAttribute("CLG_DISTR_CTRL_PMP") Then Me.ControlloPompeDistribuzione_Attivo = True : Me.ControlloPompeDistribuzione = CType(Val(reader.GetAttribute("CLG_DISTR_CTRL_PMP")), E_CONTROLLO_POMPE_DISTRIBUZIONE)
        If reader.MoveToAttribute("CLG_DISTR_CTRL") Then Me.ControlloIntermittenteDistribuzione_Attivo = True : Me.ControlloIntermittenteDistribuzione = CType(Val(reader.GetAttribute("CLG_DISTR_CTRL")), E_CONTROLLO_INTERMITTENTE_C)
        If reader.MoveToAttribute("CLG_GEN_CTRL_HC") Then Me.InterlockSistemiHC_Attivo = True : Me.InterlockSistemiHC = CType(Val(reader.GetAttribute("CLG_GEN_CTRL_HC")), E_INTERLOCK_SISTEMI)
        If reader.MoveToAttribute("CLG_GEN_CTRL") Then Me.ControlloGeneratori_Attivo = True : Me.ControlloGeneratori = CType(Val(reader.GetAttribute("CLG_GEN_CTRL")), E_CONTOLLO_GENERATORI)
        If reader.MoveToAttribute("CLG_GEN_CTRL_SEQ") Then Me.GestioneSequenzialeGeneratori_Attivo = True : Me.GestioneSequenzialeGeneratori = CType(Val(reader.GetAttribute("CLG_GEN_CTRL_SEQ")), E_GESTIONE_GENERATORI_C)
        If reader.MoveToAttribute("CLG_TES_CTRL") Then Me.ControlloAccumulatoreTES_Attivo = True : Me.ControlloAccumulatoreTES = CType(Val(reader.GetAttribute("CLG_TES_CTRL")), E_CONTROLLO_TES_C)
        If reader.MoveToAttribute("CLG_DISTR_CTRL_HYDR") Then Me.DistribuzioneBilanciamento_Attivo = True : Me.DistribuzioneBilanciamento = CType(Val(reader.GetAttribute("CLG_DISTR_CTRL_HYDR")), E_DISTRIBUZIONE_BILANCIAMENTO_C)

        ' When absent, the previous text is kept rather than reset to empty.
        If reader.MoveToAttribute("F_NonApplicabili") Then Me.FunzioniNonApplicabili = reader.GetAttribute("F_NonApplicabili")
        If reader.MoveToAttribute("F_Installate") Then Me.FunzioniInstallate = reader.GetAttribute("F_Installate")

        ' Puts the reader back on the element node after the attribute moves, so the caller
        ' continues from the element itself.
        reader.MoveToElement()
    End Sub


    ''' <summary>
    ''' Writes attributes only, so the writer must already be inside an open element. Each choice is
    ''' written as its integer value and only when its flag is True, which mirrors how ReadXml
    ''' infers the flags from attribute presence. Resume Next lets a failing write skip to the next
    ''' attribute.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        ' Always written, as the "True"/"False" text of the Boolean.
        writer.WriteAttributeString("CLG_ElevataInerzia", CStr(Me.ElevataInerziaTermica))
        ' Example: an active ControlloEmissione set to AutomaticoAmbiente writes
        ' CLG_EMIS_CTRL_DEF="2". An inactive one omits the attribute, so ReadXml restores its flag
        ' as False.
        If Me.ControlloEmissione_Attivo Then writer.WriteAttributeString("CLG_EMIS_CTRL_DEF", CStr(CInt(Me.ControlloEmissione)))
        If Me.ControlloEmissioneTABS_Attivo Then writer.WriteAttributeString("CLG_EMIS_CTRL_TABS", CStr(CInt(Me.ControlloEmissioneTABS)))
        If Me.RegolazioneTemperaturaAcqua_Attivo Then writer.WriteAttributeString("CLG_DISTR_CTRL_TMP", CStr(CInt(Me.RegolazioneTemperaturaAcqua)))
        If Me.ControlloPompeDistribuzione_Attivo Then writer.WriteAttributeString("CLG_DISTR_CTRL_PMP", CStr(CInt(Me.ControlloPompeDistribuzione)))
        If Me.ControlloIntermittenteDistribuzione_Attivo Then writer.WriteAttributeString("CLG_DISTR_CTRL", CStr(CInt(Me.ControlloIntermittenteDistribuzione)))
        If Me.InterlockSistemiHC_Attivo Then writer.WriteAttributeString("CLG_GEN_CTRL_HC", CStr(CInt(Me.InterlockSistemiHC)))
        If Me.ControlloGeneratori_Attivo Then writer.WriteAttributeString("CLG_GEN_CTRL", CStr(CInt(Me.ControlloGeneratori)))
        If Me.GestioneSequenzialeGeneratori_Attivo Then writer.WriteAttributeString("CLG_GEN_CTRL_SEQ", CStr(CInt(Me.GestioneSequenzialeGeneratori)))
        If Me.ControlloAccumulatoreTES_Attivo Then writer.WriteAttributeString("CLG_TES_CTRL", CStr(CInt(Me.ControlloAccumulatoreTES)))
        If Me.DistribuzioneBilanciamento_Attivo Then writer.WriteAttributeString("CLG_DISTR_CTRL_HYDR", CStr(CInt(Me.DistribuzioneBilanciamento)))

        ' Both strings are always written, even when empty, so ReadXml finds them and overwrites
        ' its copies.
        writer.WriteAttributeString("F_NonApplicabili", Me.FunzioniNonApplicabili)
        writer.WriteAttributeString("F_Installate", Me.FunzioniInstallate)
    End Sub

    ''' <summary>
    ''' Returns whatever Serializzatore.Clone produces for this instance and the BACS_C type;
    ''' callers cast the Object result back to BACS_C.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Serializzatore.Clone(Me, GetType(BACS_C))
    End Function
End Class
End Namespace
