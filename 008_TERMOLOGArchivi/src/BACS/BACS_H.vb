' Models the heating-side automation of a building as eleven control functions, and rates each
' function on the BACS class scale from A to D. Each function has the same parts: an enum of
' options, a shared _ToString that gives its Italian display text, a shared _ToClasse that maps an
' option to a class, a persisted selection, an _Attivo flag, and a read-only class property that
' returns NC while the flag is off and the mapped class otherwise. PunteggioTotale and
' ControlliAttivi aggregate those eleven properties and flags, ImpostaClasse fills every selection
' from a target class, and the GetLista functions build the option lists. State is persisted
' either through the XmlSerializer attributes h0 to h202 or through ReadXml and WriteXml, which
' use a separate set of HEAT_* attribute names. Residenziale is stored by neither path, so it
' stays False unless the owner sets it.
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra.Serializzatore

Namespace BACS

	<Serializable()>
	<XmlRoot("BACS_H")>
	Public Class BACS_H
		Implements ICloneable

		''' <summary>
		''' Options range from no automation up to per-room control with presence detection. Members
		''' take the implicit values 0 to 4, and that number is what WriteXml stores and ReadXml
		''' parses back, so reordering or inserting members changes the meaning of saved data.
		''' </summary>
		Public Enum E_CONTROLLO_EMISSIONE_H
			Nessuno
			AutomaticoCentralizzato
			AutomaticoAmbiente
			AutomaticoAmbienteComunicazione
			AutomaticoAmbientePresenza
		End Enum
		''' <summary>
		''' Nessuno takes its text from the resource Nessun_controllo_automatico, which the other
		''' function lists also use; every other option uses a literal, and a value outside the enum
		''' yields an empty string.
		''' </summary>
		Public Shared Function CONTROLLO_EMISSIONE_ToString(ByVal E As E_CONTROLLO_EMISSIONE_H) As String
			Select Case E
				Case E_CONTROLLO_EMISSIONE_H.Nessuno : Return My.Resources.Nessun_controllo_automatico
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoCentralizzato : Return "Controllo automatico centralizzato"
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoAmbiente : Return "Controllo automatico per singolo ambiente"
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoAmbienteComunicazione : Return "Controllo di ogni ambiente con comunicazione tra controllori e HBSE/BACS"
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoAmbientePresenza : Return "Controllo di ogni ambiente con comunicazione e rilevazione di presenza di persone"
				Case Else : Return String.Empty
			End Select
		End Function
		''' <summary>
		''' Nessuno and AutomaticoCentralizzato both give D. elevataInerzia matters only for
		''' AutomaticoAmbienteComunicazione: True gives A and False gives B. IIf returns Object,
		''' which is converted back to the enum on return. Any value outside the enum falls back to
		''' D.
		''' </summary>
		Public Shared Function CONTROLLO_EMISSIONE_ToClasse(ByVal E As E_CONTROLLO_EMISSIONE_H, ByVal elevataInerzia As Boolean) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_CONTROLLO_EMISSIONE_H.Nessuno : Return BACS.E_CLASSE_BACS.D
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoCentralizzato : Return BACS.E_CLASSE_BACS.D
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoAmbiente : Return BACS.E_CLASSE_BACS.C
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoAmbienteComunicazione : Return IIf(elevataInerzia, BACS.E_CLASSE_BACS.A, BACS.E_CLASSE_BACS.B)
				Case E_CONTROLLO_EMISSIONE_H.AutomaticoAmbientePresenza : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' The four TABS options map one-to-one onto the classes, from Nessuno (D) up to
		''' AutomaticoAvanzatoIntermittente (A).
		''' </summary>
		Public Enum E_CONTROLLO_EMISSIONE_TABS_H
			Nessuno
			AutomaticoCentralizzato
			AutomaticoAvanzato
			AutomaticoAvanzatoIntermittente
		End Enum
		''' <summary>
		''' Follows the same pattern as CONTROLLO_EMISSIONE_ToString: resource text for Nessuno,
		''' literals for the rest, and an empty string for unknown values.
		''' </summary>
		Public Shared Function CONTROLLO_EMISSIONE_TABS_ToString(ByVal E As E_CONTROLLO_EMISSIONE_TABS_H) As String
			Select Case E
				Case E_CONTROLLO_EMISSIONE_TABS_H.Nessuno : Return My.Resources.Nessun_controllo_automatico
				Case E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoCentralizzato : Return "Controllo automatico centralizzato"
				Case E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoAvanzato : Return "Controllo automatico centralizzato avanzato"
				Case E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoAvanzatoIntermittente : Return "Controllo automatico centralizzato avanzato con funzionamento intermittente e/o controllo della temperatura ambiente con feedback"
				Case Else : Return String.Empty
			End Select
		End Function
		''' <summary>
		''' Needs no inputs besides the option. Values outside the enum are treated as D.
		''' </summary>
		Public Shared Function CONTROLLO_EMISSIONE_TABS_ToClasse(ByVal E As E_CONTROLLO_EMISSIONE_TABS_H) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_CONTROLLO_EMISSIONE_TABS_H.Nessuno : Return BACS.E_CLASSE_BACS.D
				Case E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoCentralizzato : Return BACS.E_CLASSE_BACS.C
				Case E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoAvanzato : Return BACS.E_CLASSE_BACS.B
				Case E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoAvanzatoIntermittente : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' This function has no option that maps to class B: Compensazione gives C and Richiesta
		''' jumps straight to A.
		''' </summary>
		Public Enum E_REGOLAZIONE_T_ACQUA_H
			Nessuno
			Compensazione
			Richiesta
		End Enum
		''' <summary>
		''' Nessuno shares the common resource text; any other unlisted value returns an empty
		''' string.
		''' </summary>
		Public Shared Function REGOLAZIONE_T_ACQUA_ToString(ByVal E As E_REGOLAZIONE_T_ACQUA_H) As String
			Select Case E
				Case E_REGOLAZIONE_T_ACQUA_H.Nessuno : Return My.Resources.Nessun_controllo_automatico
				Case E_REGOLAZIONE_T_ACQUA_H.Compensazione : Return "Controllo con compensazione della temperatura esterna"
				Case E_REGOLAZIONE_T_ACQUA_H.Richiesta : Return "Controllo in base alla richiesta"
				Case Else : Return String.Empty
			End Select
		End Function
		''' <summary>
		''' Nessuno gives D, Compensazione gives C, Richiesta gives A, and anything else gives D.
		''' </summary>
		Public Shared Function REGOLAZIONE_T_ACQUA_ToClasse(ByVal E As E_REGOLAZIONE_T_ACQUA_H) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_REGOLAZIONE_T_ACQUA_H.Nessuno : Return BACS.E_CLASSE_BACS.D
				Case E_REGOLAZIONE_T_ACQUA_H.Compensazione : Return BACS.E_CLASSE_BACS.C
				Case E_REGOLAZIONE_T_ACQUA_H.Richiesta : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' The two variable-speed options, with internal and with external sensors, both map to A,
		''' so the class cannot tell them apart.
		''' </summary>
		Public Enum E_CONTROLLO_POMPE_CIRCOLAZIONE_H
			Nessuno
			OnOff
			Multistadio
			Variabile
			VariabileEsterno
		End Enum
		Public Shared Function CONTROLLO_POMPE_CIRCOLAZIONE_ToString(ByVal E As E_CONTROLLO_POMPE_CIRCOLAZIONE_H) As String
			Select Case E
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Nessuno : Return My.Resources.Nessun_controllo_automatico
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.OnOff : Return "Controllo on/off"
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Multistadio : Return "Controllo multistadio"
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Variabile : Return "Controllo con pompa a velocità variabile su sensori interni (alla pompa)"
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.VariabileEsterno : Return "Controllo con pompa a velocità variabile su sensori esterni (alla pompa)"
				Case Else : Return String.Empty
			End Select
		End Function
		''' <summary>
		''' OnOff gives C and Multistadio gives B. Both Variabile options give A, and Nessuno or
		''' unknown values give D.
		''' </summary>
		Public Shared Function CONTROLLO_POMPE_CIRCOLAZIONE_ToClasse(ByVal E As E_CONTROLLO_POMPE_CIRCOLAZIONE_H) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Nessuno : Return BACS.E_CLASSE_BACS.D
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.OnOff : Return BACS.E_CLASSE_BACS.C
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Multistadio : Return BACS.E_CLASSE_BACS.B
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Variabile : Return BACS.E_CLASSE_BACS.A
				Case E_CONTROLLO_POMPE_CIRCOLAZIONE_H.VariabileEsterno : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' The four intermittent-distribution options map one-to-one onto D, C, B and A in
		''' declaration order.
		''' </summary>
		Public Enum E_CONTROLLO_INTERMITTENTE_H
			Nessuno
			Fisso
			Ottimizzato
			Richiesta
		End Enum
		Public Shared Function CONTROLLO_INTERMITTENTE_ToString(ByVal E As E_CONTROLLO_INTERMITTENTE_H) As String
			Select Case E
				Case E_CONTROLLO_INTERMITTENTE_H.Nessuno : Return My.Resources.Nessun_controllo_automatico
				Case E_CONTROLLO_INTERMITTENTE_H.Fisso : Return "Controllo automatico con programmazione a tempo fisso"
				Case E_CONTROLLO_INTERMITTENTE_H.Ottimizzato : Return "Controllo automatico con sistema start/stop ottimizzato"
				Case E_CONTROLLO_INTERMITTENTE_H.Richiesta : Return "Controllo automatico con valutazione della richiesta"
				Case Else : Return String.Empty
			End Select
		End Function
		Public Shared Function CONTROLLO_INTERMITTENTE_ToClasse(ByVal E As E_CONTROLLO_INTERMITTENTE_H) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_CONTROLLO_INTERMITTENTE_H.Nessuno : Return BACS.E_CLASSE_BACS.D
				Case E_CONTROLLO_INTERMITTENTE_H.Fisso : Return BACS.E_CLASSE_BACS.C
				Case E_CONTROLLO_INTERMITTENTE_H.Ottimizzato : Return BACS.E_CLASSE_BACS.B
				Case E_CONTROLLO_INTERMITTENTE_H.Richiesta : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' This enum has no Nessuno member. Costante is value 0, so it is both the property default
		''' and the D level.
		''' </summary>
		Public Enum E_GENERAZIONE_CALDAIE
			Costante
			VariabileTesterna
			VariabileCarico
		End Enum
		''' <summary>
		''' Its texts are identical to those of GENERAZIONE_PDC_ToString.
		''' </summary>
		Public Shared Function GENERAZIONE_CALDAIE_ToString(ByVal E As E_GENERAZIONE_CALDAIE) As String
			Select Case E
				Case E_GENERAZIONE_CALDAIE.Costante : Return "Controllo a temperatura costante"
				Case E_GENERAZIONE_CALDAIE.VariabileTesterna : Return "Controllo a temperatura variabile in funzione della temperatura esterna"
				Case E_GENERAZIONE_CALDAIE.VariabileCarico : Return "Controllo a temperatura variabile in funzione del carico"
				Case Else : Return String.Empty
			End Select
		End Function
		''' <summary>
		''' No option maps to B: VariabileCarico goes directly from C to A.
		''' </summary>
		Public Shared Function GENERAZIONE_CALDAIE_ToClasse(ByVal E As E_GENERAZIONE_CALDAIE) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_GENERAZIONE_CALDAIE.Costante : Return BACS.E_CLASSE_BACS.D
				Case E_GENERAZIONE_CALDAIE.VariabileTesterna : Return BACS.E_CLASSE_BACS.C
				Case E_GENERAZIONE_CALDAIE.VariabileCarico : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' Matches E_GENERAZIONE_CALDAIE member for member, with the same texts and classes. It is
		''' a separate type, so boilers and heat pumps are stored and rated independently.
		''' </summary>
		Public Enum E_GENERAZIONE_PDC
			Costante
			VariabileTesterna
			VariabileCarico
		End Enum
		Public Shared Function GENERAZIONE_PDC_ToString(ByVal E As E_GENERAZIONE_PDC) As String
			Select Case E
				Case E_GENERAZIONE_PDC.Costante : Return "Controllo a temperatura costante"
				Case E_GENERAZIONE_PDC.VariabileTesterna : Return "Controllo a temperatura variabile in funzione della temperatura esterna"
				Case E_GENERAZIONE_PDC.VariabileCarico : Return "Controllo a temperatura variabile in funzione del carico"
				Case Else : Return String.Empty
			End Select
		End Function
		Public Shared Function GENERAZIONE_PDC_ToClasse(ByVal E As E_GENERAZIONE_PDC) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_GENERAZIONE_PDC.Costante : Return BACS.E_CLASSE_BACS.D
				Case E_GENERAZIONE_PDC.VariabileTesterna : Return BACS.E_CLASSE_BACS.C
				Case E_GENERAZIONE_PDC.VariabileCarico : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' This enum has no C option: OnOff is D, PiuStadi is B and Variabile is A.
		''' </summary>
		Public Enum E_GENERAZIONE_UNITA
			OnOff
			PiuStadi
			Variabile
		End Enum
		Public Shared Function GENERAZIONE_UNITA_ToString(ByVal E As E_GENERAZIONE_UNITA) As String
			Select Case E
				Case E_GENERAZIONE_UNITA.OnOff : Return "Controllo on/off del generatore di calore"
				Case E_GENERAZIONE_UNITA.PiuStadi : Return "Controllo a più stadi della capacità del generatore di calore in base al carico o su richiesta"
				Case E_GENERAZIONE_UNITA.Variabile : Return "Controllo variabile della capacità del generatore di calore in base al carico o alla domanda"
				Case Else : Return String.Empty
			End Select
		End Function
		Public Shared Function GENERAZIONE_UNITA_ToClasse(ByVal E As E_GENERAZIONE_UNITA) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_GENERAZIONE_UNITA.OnOff : Return BACS.E_CLASSE_BACS.D
				Case E_GENERAZIONE_UNITA.PiuStadi : Return BACS.E_CLASSE_BACS.B
				Case E_GENERAZIONE_UNITA.Variabile : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' Sequencing priority for several generators. Tempo is value 0, so it is the default and
		''' the D level; each of the four options maps to its own class.
		''' </summary>
		Public Enum E_GESTIONE_GENERATORI_H
			Tempo
			Liste
			ListeDinamiche
			Predizione
		End Enum
		Public Shared Function GESTIONE_GENERATORI_ToString(ByVal E As E_GESTIONE_GENERATORI_H) As String
			Select Case E
				Case E_GESTIONE_GENERATORI_H.Tempo : Return "Priorità basata solo sul tempo di funzionamento"
				Case E_GESTIONE_GENERATORI_H.Liste : Return "Priorità basata su liste (es. priorità delle pompe di riscaldamento o dei bollitori di acqua calda)"
				Case E_GESTIONE_GENERATORI_H.ListeDinamiche : Return "Priorità basata solo su liste dinamiche (basate sull'efficienza corrente del generatore e cpacità di generazione)"
				Case E_GESTIONE_GENERATORI_H.Predizione : Return "Priorità basate su liste dinamiche e sulla predizione del carico"
				Case Else : Return String.Empty
			End Select
		End Function
		Public Shared Function GESTIONE_GENERATORI_ToClasse(ByVal E As E_GESTIONE_GENERATORI_H) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_GESTIONE_GENERATORI_H.Tempo : Return BACS.E_CLASSE_BACS.D
				Case E_GESTIONE_GENERATORI_H.Liste : Return BACS.E_CLASSE_BACS.C
				Case E_GESTIONE_GENERATORI_H.ListeDinamiche : Return BACS.E_CLASSE_BACS.B
				Case E_GESTIONE_GENERATORI_H.Predizione : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' Thermal storage control: Continuo is D, Sensori is C and Predizione is A, so no option
		''' reaches B.
		''' </summary>
		Public Enum E_CONTROLLO_TES
			Continuo
			Sensori
			Predizione
		End Enum
		Public Shared Function CONTROLLO_TES_ToString(ByVal E As E_CONTROLLO_TES) As String
			Select Case E
				Case E_CONTROLLO_TES.Continuo : Return "Accumulo continuo"
				Case E_CONTROLLO_TES.Sensori : Return "Accumulo a 2 sensori"
				Case E_CONTROLLO_TES.Predizione : Return "Sistema di accumulo basato sulla previsione di carico"
				Case Else : Return String.Empty
			End Select
		End Function
		Public Shared Function CONTROLLO_TES_ToClasse(ByVal E As E_CONTROLLO_TES) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_CONTROLLO_TES.Continuo : Return BACS.E_CLASSE_BACS.D
				Case E_CONTROLLO_TES.Sensori : Return BACS.E_CLASSE_BACS.C
				Case E_CONTROLLO_TES.Predizione : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' For the three middle options, the hydraulic balancing class depends on whether the
		''' building is residential.
		''' </summary>
		Public Enum E_DISTRIBUZIONE_BILANCIAMENTO
			Nessuno
			Statico
			StaticoGruppo
			DinamicoGruppo
			DinamicoGocciolatore
		End Enum
		Public Shared Function DISTRIBUZIONE_BILANCIAMENTO_ToString(ByVal E As E_DISTRIBUZIONE_BILANCIAMENTO) As String
			Select Case E
				Case E_DISTRIBUZIONE_BILANCIAMENTO.Nessuno : Return "Nessun bilanciamento"
				Case E_DISTRIBUZIONE_BILANCIAMENTO.Statico : Return "Bilanciamento statico per emettitore, senza bilanciamento di gruppo"
				Case E_DISTRIBUZIONE_BILANCIAMENTO.StaticoGruppo : Return "Bilanciamento statico per emettitore e bilanciamento statico del gruppo (ad es. con valvola di bilanciamento)"
				Case E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGruppo : Return "Bilanciamento statico per emettitore e bilanciamento dinamico di gruppo (es. con differenziale controllo della pressione)"
				Case E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGocciolatore : Return "Bilanciamento dinamico per gocciolatore (ad es. regolatori di pressione differenziale)"
				Case Else : Return String.Empty
			End Select
		End Function
		''' <summary>
		''' A residential building raises Statico and StaticoGruppo from D to C, and DinamicoGruppo
		''' from C to B. For example, DinamicoGruppo gives B when residenziale is True and C when it
		''' is False. Nessuno always gives D, and DinamicoGocciolatore always gives A.
		''' </summary>
		Public Shared Function DISTRIBUZIONE_BILANCIAMENTO_ToClasse(ByVal E As E_DISTRIBUZIONE_BILANCIAMENTO, ByVal residenziale As Boolean) As BACS.E_CLASSE_BACS
			Select Case E
				Case E_DISTRIBUZIONE_BILANCIAMENTO.Nessuno : Return BACS.E_CLASSE_BACS.D
				Case E_DISTRIBUZIONE_BILANCIAMENTO.Statico : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
				Case E_DISTRIBUZIONE_BILANCIAMENTO.StaticoGruppo : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
				Case E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGruppo : Return IIf(residenziale, BACS.E_CLASSE_BACS.B, BACS.E_CLASSE_BACS.C)
				Case E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGocciolatore : Return BACS.E_CLASSE_BACS.A
				Case Else : Return BACS.E_CLASSE_BACS.D
			End Select
		End Function

		''' <summary>
		''' Neither XmlSerializer (XmlIgnore) nor WriteXml stores this flag, so it is False after
		''' loading until the owner sets it. HEAT_DISTR_CTRL_HYDR and ImpostaClasse both read it.
		''' </summary>
		<XmlIgnore>
		Public Property Residenziale As Boolean

		''' <summary>
		''' XmlSerializer persists it as h0 and WriteXml as HEAT_ElevataInerzia. It only affects the
		''' class of ControlloEmissione.
		''' </summary>
		<XmlAttribute("h0")>
		Public Property ElevataInerziaTermica As Boolean = False

		''' <summary>
		''' This stores the selected option. The class derived from it is recomputed on every read
		''' and is never stored.
		''' </summary>
		<XmlAttribute("h1")>
		Public Property ControlloEmissione As E_CONTROLLO_EMISSIONE_H = E_CONTROLLO_EMISSIONE_H.Nessuno
		''' <summary>
		''' Returns NC while ControlloEmissione_Attivo is False; otherwise it delegates to
		''' CONTROLLO_EMISSIONE_ToClasse with the inertia flag. The ten class properties that follow
		''' use the same NC-then-map pattern with their own selection and flag.
		''' </summary>
		Public ReadOnly Property HEAT_EMIS_CTRL_DEF As BACS.E_CLASSE_BACS
			Get
				If Not ControlloEmissione_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return CONTROLLO_EMISSIONE_ToClasse(ControlloEmissione, ElevataInerziaTermica)
			End Get
		End Property

		''' <summary>
		''' The default Nessuno maps to D, but the property reports NC until
		''' ControlloEmissioneTABS_Attivo is set.
		''' </summary>
		<XmlAttribute("h2")>
		Public Property ControlloEmissioneTABS As E_CONTROLLO_EMISSIONE_TABS_H = E_CONTROLLO_EMISSIONE_TABS_H.Nessuno
		Public ReadOnly Property HEAT_EMIS_CTRL_TABS As BACS.E_CLASSE_BACS
			Get
				If Not ControlloEmissioneTABS_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return CONTROLLO_EMISSIONE_TABS_ToClasse(ControlloEmissioneTABS)
			End Get
		End Property

		<XmlAttribute("h3")>
		Public Property RegolazioneTemperaturaAcqua As E_REGOLAZIONE_T_ACQUA_H = E_REGOLAZIONE_T_ACQUA_H.Nessuno
		Public ReadOnly Property HEAT_DISTR_CTRL_TMP As BACS.E_CLASSE_BACS
			Get
				If Not RegolazioneTemperaturaAcqua_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return REGOLAZIONE_T_ACQUA_ToClasse(RegolazioneTemperaturaAcqua)
			End Get
		End Property

		<XmlAttribute("h4")>
		Public Property ControlloPompeCircolazione As E_CONTROLLO_POMPE_CIRCOLAZIONE_H = E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Nessuno
		''' <summary>
		''' Each _Attivo check comes before the mapping, so a stored selection has no effect on the
		''' class or on the score while its function is off.
		''' </summary>
		Public ReadOnly Property HEAT_DISTR_CTRL_PMP As BACS.E_CLASSE_BACS
			Get
				If Not ControlloPompeCircolazione_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return CONTROLLO_POMPE_CIRCOLAZIONE_ToClasse(ControlloPompeCircolazione)
			End Get
		End Property

		<XmlAttribute("h5")>
		Public Property ControlloIntermittenteDistribuzione As E_CONTROLLO_INTERMITTENTE_H = E_CONTROLLO_INTERMITTENTE_H.Nessuno
		Public ReadOnly Property HEAT_DISTR_CTRL As BACS.E_CLASSE_BACS
			Get
				If Not ControlloIntermittenteDistribuzione_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return CONTROLLO_INTERMITTENTE_ToClasse(ControlloIntermittenteDistribuzione)
			End Get
		End Property

		''' <summary>
		''' The generation selections default to their value-0 members (Costante, Costante, OnOff,
		''' Tempo, Continuo), and each of these maps to D.
		''' </summary>
		<XmlAttribute("h6")>
		Public Property ControlloGenerazioneCaldaie As E_GENERAZIONE_CALDAIE = E_GENERAZIONE_CALDAIE.Costante
		Public ReadOnly Property HEAT_GEN_CTRL_CD As BACS.E_CLASSE_BACS
			Get
				If Not ControlloGenerazioneCaldaie_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return GENERAZIONE_CALDAIE_ToClasse(ControlloGenerazioneCaldaie)
			End Get
		End Property

		<XmlAttribute("h7")>
		Public Property ControlloGenerazionePDC As E_GENERAZIONE_PDC = E_GENERAZIONE_PDC.Costante
		Public ReadOnly Property HEAT_GEN_CTRL_HP As BACS.E_CLASSE_BACS
			Get
				If Not ControlloGenerazionePDC_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return GENERAZIONE_PDC_ToClasse(ControlloGenerazionePDC)
			End Get
		End Property

		<XmlAttribute("h8")>
		Public Property ControlloGenerazioneUnita As E_GENERAZIONE_UNITA = E_GENERAZIONE_UNITA.OnOff
		Public ReadOnly Property HEAT_GEN_CTRL_OU As BACS.E_CLASSE_BACS
			Get
				If Not ControlloGenerazioneUnita_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return GENERAZIONE_UNITA_ToClasse(ControlloGenerazioneUnita)
			End Get
		End Property

		<XmlAttribute("h9")>
		Public Property GestioneSequenzialeGeneratori As E_GESTIONE_GENERATORI_H = E_GESTIONE_GENERATORI_H.Tempo
		Public ReadOnly Property HEAT_GEN_CTRL_SEQ As BACS.E_CLASSE_BACS
			Get
				If Not GestioneSequenzialeGeneratori_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return GESTIONE_GENERATORI_ToClasse(GestioneSequenzialeGeneratori)
			End Get
		End Property

		<XmlAttribute("h10")>
		Public Property ControlloAccumulatoreTES As E_CONTROLLO_TES = E_CONTROLLO_TES.Continuo
		Public ReadOnly Property HEAT_TES_CTRL As BACS.E_CLASSE_BACS
			Get
				If Not ControlloAccumulatoreTES_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return CONTROLLO_TES_ToClasse(ControlloAccumulatoreTES)
			End Get
		End Property

		<XmlAttribute("h11")>
		Public Property DistribuzioneBilanciamento As E_DISTRIBUZIONE_BILANCIAMENTO = E_DISTRIBUZIONE_BILANCIAMENTO.Nessuno
		''' <summary>
		''' Passes the current Residenziale value, so the same stored selection can give a different
		''' class if that flag is changed later.
		''' </summary>
		Public ReadOnly Property HEAT_DISTR_CTRL_HYDR As BACS.E_CLASSE_BACS
			Get
				If Not DistribuzioneBilanciamento_Attivo Then Return BACS.E_CLASSE_BACS.NC
				Return DISTRIBUZIONE_BILANCIAMENTO_ToClasse(DistribuzioneBilanciamento, Residenziale)
			End Get
		End Property


		''' <summary>
		''' There is one activation flag per function, h101 to h111, and each defaults to False, so
		''' a new instance has no active functions. While a flag is False, its class property
		''' returns NC and WriteXml leaves out its attribute.
		''' </summary>
		<XmlAttribute("h101")>
		Public Property ControlloEmissione_Attivo As Boolean = False

		<XmlAttribute("h102")>
		Public Property ControlloEmissioneTABS_Attivo As Boolean = False

		<XmlAttribute("h103")>
		Public Property RegolazioneTemperaturaAcqua_Attivo As Boolean = False

		<XmlAttribute("h104")>
		Public Property ControlloPompeCircolazione_Attivo As Boolean = False

		<XmlAttribute("h105")>
		Public Property ControlloIntermittenteDistribuzione_Attivo As Boolean = False

		<XmlAttribute("h106")>
		Public Property ControlloGenerazioneCaldaie_Attivo As Boolean = False

		<XmlAttribute("h107")>
		Public Property ControlloGenerazionePDC_Attivo As Boolean = False

		<XmlAttribute("h108")>
		Public Property ControlloGenerazioneUnita_Attivo As Boolean = False

		<XmlAttribute("h109")>
		Public Property GestioneSequenzialeGeneratori_Attivo As Boolean = False


		<XmlAttribute("h110")>
		Public Property ControlloAccumulatoreTES_Attivo As Boolean = False

		<XmlAttribute("h111")>
		Public Property DistribuzioneBilanciamento_Attivo As Boolean = False


		''' <summary>
		''' Both serialization paths write and read this text verbatim, and nothing in this class
		''' interprets its contents.
		''' </summary>
		<XmlAttribute("h201")>
		Public Property FunzioniNonApplicabili As String = String.Empty

		<XmlAttribute("h202")>
		Public Property FunzioniInstallate As String = String.Empty


		''' <summary>
		''' Sets each of the eleven selections to the option listed for the requested class. It
		''' leaves the _Attivo flags and ElevataInerziaTermica untouched, so inactive functions
		''' still report NC afterwards. Any class other than D, C, B and A, such as NC, matches no
		''' case and changes nothing.
		''' </summary>
		Public Sub ImpostaClasse(ByVal classe As BACS.E_CLASSE_BACS)
			On Error Resume Next
			Select Case classe
				Case BACS.E_CLASSE_BACS.D
					' For D every selection goes back to its value-0 member, which is also its
					' property default.
					ControlloEmissione = E_CONTROLLO_EMISSIONE_H.Nessuno
					ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_H.Nessuno
					RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_H.Nessuno
					ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Nessuno
					ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_H.Nessuno
					ControlloGenerazioneCaldaie = E_GENERAZIONE_CALDAIE.Costante
					ControlloGenerazionePDC = E_GENERAZIONE_PDC.Costante
					ControlloGenerazioneUnita = E_GENERAZIONE_UNITA.OnOff
					GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_H.Tempo
					ControlloAccumulatoreTES = E_CONTROLLO_TES.Continuo
					DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO.Nessuno

				' For C, residential buildings get StaticoGruppo and other buildings get
				' DinamicoGruppo; DISTRIBUZIONE_BILANCIAMENTO_ToClasse rates each of these as C
				' for its building type.
				Case BACS.E_CLASSE_BACS.C
					ControlloEmissione = E_CONTROLLO_EMISSIONE_H.AutomaticoAmbiente
					ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoCentralizzato
					RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_H.Compensazione
					ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_H.OnOff
					ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_H.Fisso
					ControlloGenerazioneCaldaie = E_GENERAZIONE_CALDAIE.VariabileTesterna
					ControlloGenerazionePDC = E_GENERAZIONE_PDC.VariabileTesterna
					' E_GENERAZIONE_UNITA has no C option, so this picks PiuStadi, which
					' GENERAZIONE_UNITA_ToClasse rates as B.
					ControlloGenerazioneUnita = E_GENERAZIONE_UNITA.PiuStadi
					GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_H.Liste
					ControlloAccumulatoreTES = E_CONTROLLO_TES.Sensori
					If Residenziale Then DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO.StaticoGruppo Else DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGruppo

				' For B, the enums without a B option take their A-rated option (Richiesta,
				' VariabileCarico). AutomaticoAmbienteComunicazione rates B only while
				' ElevataInerziaTermica is False. For balancing, residential DinamicoGruppo rates
				' B, while the non-residential choice DinamicoGocciolatore rates A.
				Case BACS.E_CLASSE_BACS.B
					ControlloEmissione = E_CONTROLLO_EMISSIONE_H.AutomaticoAmbienteComunicazione
					ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoAvanzato
					RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_H.Richiesta
					ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_H.Multistadio
					ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_H.Ottimizzato
					ControlloGenerazioneCaldaie = E_GENERAZIONE_CALDAIE.VariabileCarico
					ControlloGenerazionePDC = E_GENERAZIONE_PDC.VariabileCarico
					ControlloGenerazioneUnita = E_GENERAZIONE_UNITA.PiuStadi
					GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_H.ListeDinamiche
					ControlloAccumulatoreTES = E_CONTROLLO_TES.Sensori
					If Residenziale Then DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGruppo Else DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGocciolatore

				' For A, every assigned option is rated A: AutomaticoAmbientePresenza regardless
				' of inertia, and DinamicoGocciolatore regardless of Residenziale.
				Case BACS.E_CLASSE_BACS.A
					ControlloEmissione = E_CONTROLLO_EMISSIONE_H.AutomaticoAmbientePresenza
					ControlloEmissioneTABS = E_CONTROLLO_EMISSIONE_TABS_H.AutomaticoAvanzatoIntermittente
					RegolazioneTemperaturaAcqua = E_REGOLAZIONE_T_ACQUA_H.Richiesta
					ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_H.VariabileEsterno
					ControlloIntermittenteDistribuzione = E_CONTROLLO_INTERMITTENTE_H.Richiesta
					ControlloGenerazioneCaldaie = E_GENERAZIONE_CALDAIE.VariabileCarico
					ControlloGenerazionePDC = E_GENERAZIONE_PDC.VariabileCarico
					ControlloGenerazioneUnita = E_GENERAZIONE_UNITA.Variabile
					GestioneSequenzialeGeneratori = E_GESTIONE_GENERATORI_H.Predizione
					ControlloAccumulatoreTES = E_CONTROLLO_TES.Predizione
					DistribuzioneBilanciamento = E_DISTRIBUZIONE_BILANCIAMENTO.DinamicoGocciolatore
			End Select
		End Sub


		''' <summary>
		''' Adds BACS.CLASSE_BACS_ToPunteggio for each of the eleven class properties, starting from
		''' 0 in the function's own return variable, so an inactive function contributes whatever
		''' that conversion returns for NC. A new function must be added here and also in
		''' ControlliAttivi, AttivaTuttiIControlli, ImpostaClasse, ReadXml and WriteXml.
		''' </summary>
		Public Function PunteggioTotale() As Integer
			On Error Resume Next
			PunteggioTotale = 0
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_EMIS_CTRL_DEF)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_EMIS_CTRL_TABS)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_DISTR_CTRL_TMP)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_DISTR_CTRL_PMP)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_DISTR_CTRL)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_GEN_CTRL_CD)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_GEN_CTRL_HP)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_GEN_CTRL_OU)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_GEN_CTRL_SEQ)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_TES_CTRL)
			PunteggioTotale += BACS.CLASSE_BACS_ToPunteggio(HEAT_DISTR_CTRL_HYDR)
		End Function

		''' <summary>
		''' Counts the _Attivo flags that are True, giving a result from 0 to 11 that ignores the
		''' selected options.
		''' </summary>
		Public Function ControlliAttivi() As Integer
			On Error Resume Next
			ControlliAttivi = 0
			If ControlloEmissione_Attivo Then ControlliAttivi += 1
			If ControlloEmissioneTABS_Attivo Then ControlliAttivi += 1
			If RegolazioneTemperaturaAcqua_Attivo Then ControlliAttivi += 1
			If ControlloPompeCircolazione_Attivo Then ControlliAttivi += 1
			If ControlloIntermittenteDistribuzione_Attivo Then ControlliAttivi += 1
			If ControlloGenerazioneCaldaie_Attivo Then ControlliAttivi += 1
			If ControlloGenerazionePDC_Attivo Then ControlliAttivi += 1
			If ControlloGenerazioneUnita_Attivo Then ControlliAttivi += 1
			If GestioneSequenzialeGeneratori_Attivo Then ControlliAttivi += 1
			If ControlloAccumulatoreTES_Attivo Then ControlliAttivi += 1
			If DistribuzioneBilanciamento_Attivo Then ControlliAttivi += 1
		End Function

		''' <summary>
		''' Switches every function on without changing any selection, so afterwards each class
		''' property reports its mapped class instead of NC.
		''' </summary>
		Public Sub AttivaTuttiIControlli()
			ControlloEmissione_Attivo = True
			ControlloEmissioneTABS_Attivo = True
			RegolazioneTemperaturaAcqua_Attivo = True
			ControlloPompeCircolazione_Attivo = True
			ControlloIntermittenteDistribuzione_Attivo = True
			ControlloGenerazioneCaldaie_Attivo = True
			ControlloGenerazionePDC_Attivo = True
			ControlloGenerazioneUnita_Attivo = True
			GestioneSequenzialeGeneratori_Attivo = True
			ControlloAccumulatoreTES_Attivo = True
			DistribuzioneBilanciamento_Attivo = True
		End Sub


		''' <summary>
		''' [Enum].GetValues returns the members sorted by value, and the members are numbered
		''' implicitly from 0, so each list index equals the enum value and can be converted
		''' straight back. The GetLista functions below rely on the same property of their enums.
		''' </summary>
		Public Shared Function GetListaCONTROLLO_EMISSIONE() As List(Of String)
			On Error Resume Next
			GetListaCONTROLLO_EMISSIONE = New List(Of String)
			For Each t As E_CONTROLLO_EMISSIONE_H In [Enum].GetValues(GetType(E_CONTROLLO_EMISSIONE_H))
				GetListaCONTROLLO_EMISSIONE.Add(CONTROLLO_EMISSIONE_ToString(t))
			Next
		End Function
		Public Shared Function GetListaCONTROLLO_EMISSIONE_TABS() As List(Of String)
			On Error Resume Next
			GetListaCONTROLLO_EMISSIONE_TABS = New List(Of String)
			For Each t As E_CONTROLLO_EMISSIONE_TABS_H In [Enum].GetValues(GetType(E_CONTROLLO_EMISSIONE_TABS_H))
				GetListaCONTROLLO_EMISSIONE_TABS.Add(CONTROLLO_EMISSIONE_TABS_ToString(t))
			Next
		End Function
		Public Shared Function GetListaREGOLAZIONE_T_ACQUA() As List(Of String)
			On Error Resume Next
			GetListaREGOLAZIONE_T_ACQUA = New List(Of String)
			For Each t As E_REGOLAZIONE_T_ACQUA_H In [Enum].GetValues(GetType(E_REGOLAZIONE_T_ACQUA_H))
				GetListaREGOLAZIONE_T_ACQUA.Add(REGOLAZIONE_T_ACQUA_ToString(t))
			Next
		End Function
		Public Shared Function GetListaCONTROLLO_POMPE_CIRCOLAZIONE() As List(Of String)
			On Error Resume Next
			GetListaCONTROLLO_POMPE_CIRCOLAZIONE = New List(Of String)
			For Each t As E_CONTROLLO_POMPE_CIRCOLAZIONE_H In [Enum].GetValues(GetType(E_CONTROLLO_POMPE_CIRCOLAZIONE_H))
				GetListaCONTROLLO_POMPE_CIRCOLAZIONE.Add(CONTROLLO_POMPE_CIRCOLAZIONE_ToString(t))
			Next
		End Function
		Public Shared Function GetListaCONTROLLO_INTERMITTENTE() As List(Of String)
			On Error Resume Next
			GetListaCONTROLLO_INTERMITTENTE = New List(Of String)
			For Each t As E_CONTROLLO_INTERMITTENTE_H In [Enum].GetValues(GetType(E_CONTROLLO_INTERMITTENTE_H))
				GetListaCONTROLLO_INTERMITTENTE.Add(CONTROLLO_INTERMITTENTE_ToString(t))
			Next
		End Function
		''' <summary>
		''' The generation enums start at Costante or OnOff rather than Nessuno, so index 0 of these
		''' lists is a real control option and not the resource text.
		''' </summary>
		Public Shared Function GetListaGENERAZIONE_CALDAIE() As List(Of String)
			On Error Resume Next
			GetListaGENERAZIONE_CALDAIE = New List(Of String)
			For Each t As E_GENERAZIONE_CALDAIE In [Enum].GetValues(GetType(E_GENERAZIONE_CALDAIE))
				GetListaGENERAZIONE_CALDAIE.Add(GENERAZIONE_CALDAIE_ToString(t))
			Next
		End Function
		Public Shared Function GetListaGENERAZIONE_PDC() As List(Of String)
			On Error Resume Next
			GetListaGENERAZIONE_PDC = New List(Of String)
			For Each t As E_GENERAZIONE_PDC In [Enum].GetValues(GetType(E_GENERAZIONE_PDC))
				GetListaGENERAZIONE_PDC.Add(GENERAZIONE_PDC_ToString(t))
			Next
		End Function
		Public Shared Function GetListaGENERAZIONE_UNITA() As List(Of String)
			On Error Resume Next
			GetListaGENERAZIONE_UNITA = New List(Of String)
			For Each t As E_GENERAZIONE_UNITA In [Enum].GetValues(GetType(E_GENERAZIONE_UNITA))
				GetListaGENERAZIONE_UNITA.Add(GENERAZIONE_UNITA_ToString(t))
			Next
		End Function
		Public Shared Function GetListaGESTIONE_GENERATORI() As List(Of String)
			On Error Resume Next
			GetListaGESTIONE_GENERATORI = New List(Of String)
			For Each t As E_GESTIONE_GENERATORI_H In [Enum].GetValues(GetType(E_GESTIONE_GENERATORI_H))
				GetListaGESTIONE_GENERATORI.Add(GESTIONE_GENERATORI_ToString(t))
			Next
		End Function
		Public Shared Function GetListaCONTROLLO_TES() As List(Of String)
			On Error Resume Next
			GetListaCONTROLLO_TES = New List(Of String)
			For Each t As E_CONTROLLO_TES In [Enum].GetValues(GetType(E_CONTROLLO_TES))
				GetListaCONTROLLO_TES.Add(CONTROLLO_TES_ToString(t))
			Next
		End Function
		''' <summary>
		''' Its five entries line up with the E_DISTRIBUZIONE_BILANCIAMENTO values 0 to 4, and
		''' Nessuno uses a literal here rather than the resource text.
		''' </summary>
		Public Shared Function GetListaDISTRIBUZIONE_BILANCIAMENTO() As List(Of String)
			On Error Resume Next
			GetListaDISTRIBUZIONE_BILANCIAMENTO = New List(Of String)
			For Each t As E_DISTRIBUZIONE_BILANCIAMENTO In [Enum].GetValues(GetType(E_DISTRIBUZIONE_BILANCIAMENTO))
				GetListaDISTRIBUZIONE_BILANCIAMENTO.Add(DISTRIBUZIONE_BILANCIAMENTO_ToString(t))
			Next
		End Function

		''' <summary>
		''' Loads the HEAT_* attribute format written by WriteXml. All flags are cleared first
		''' because the presence of an attribute is what marks a function active; without this
		''' reset, a function that was active before the call would stay active even when its
		''' attribute is missing. Selections are not reset, so a function with no attribute keeps
		''' its previous option.
		''' </summary>
		Public Sub ReadXml(reader As XmlReader)
			On Error Resume Next

			ControlloEmissione_Attivo = False
			ControlloEmissioneTABS_Attivo = False
			RegolazioneTemperaturaAcqua_Attivo = False
			ControlloPompeCircolazione_Attivo = False
			ControlloIntermittenteDistribuzione_Attivo = False
			ControlloGenerazioneCaldaie_Attivo = False
			ControlloGenerazionePDC_Attivo = False
			ControlloGenerazioneUnita_Attivo = False
			GestioneSequenzialeGeneratori_Attivo = False
			ControlloAccumulatoreTES_Attivo = False
			DistribuzioneBilanciamento_Attivo = False

			' The attribute text is "True" or "False" as WriteXml produces it, and it is converted
			' implicitly to Boolean. If the attribute is absent, the current value is kept.
			If reader.MoveToAttribute("HEAT_ElevataInerzia") Then ElevataInerziaTermica = reader.GetAttribute("HEAT_ElevataInerzia")
			' Each line first sets the flag and then parses the number with Val. Non-numeric text
			' gives 0, the first member; a number outside the enum is kept as it is, so the
			' matching _ToString returns empty and _ToClasse returns D. For example,
			' HEAT_DISTR_CTRL_PMP="3" activates pump control with Variabile, which is rated A.
			If reader.MoveToAttribute("HEAT_EMIS_CTRL_DEF") Then ControlloEmissione_Attivo = True : ControlloEmissione = Val(reader.GetAttribute("HEAT_EMIS_CTRL_DEF"))
			If reader.MoveToAttribute("HEAT_EMIS_CTRL_TABS") Then ControlloEmissioneTABS_Attivo = True : ControlloEmissioneTABS = Val(reader.GetAttribute("HEAT_EMIS_CTRL_TABS"))
			If reader.MoveToAttribute("HEAT_DISTR_CTRL_TMP") Then RegolazioneTemperaturaAcqua_Attivo = True : RegolazioneTemperaturaAcqua = Val(reader.GetAttribute("HEAT_DISTR_CTRL_TMP"))
			If reader.MoveToAttribute("HEAT_DISTR_CTRL_PMP") Then ControlloPompeCircolazione_Attivo = True : ControlloPompeCircolazione = Val(reader.GetAttribute("HEAT_DISTR_CTRL_PMP"))
			If reader.MoveToAttribute("HEAT_DISTR_CTRL") Then ControlloIntermittenteDistribuzione_Attivo = True : ControlloIntermittenteDistribuzione = Val(reader.GetAttribute("HEAT_DISTR_CTRL"))
			If reader.MoveToAttribute("HEAT_GEN_CTRL_CD") Then ControlloGenerazioneCaldaie_Attivo = True : ControlloGenerazioneCaldaie = Val(reader.GetAttribute("HEAT_GEN_CTRL_CD"))
			If reader.MoveToAttribute("HEAT_GEN_CTRL_HP") Then ControlloGenerazionePDC_Attivo = True : ControlloGenerazionePDC = Val(reader.GetAttribute("HEAT_GEN_CTRL_HP"))
			If reader.MoveToAttribute("HEAT_GEN_CTRL_OU") Then ControlloGenerazioneUnita_Attivo = True : ControlloGenerazioneUnita = Val(reader.GetAttribute("HEAT_GEN_CTRL_OU"))
			If reader.MoveToAttribute("HEAT_GEN_CTRL_SEQ") Then GestioneSequenzialeGeneratori_Attivo = True : GestioneSequenzialeGeneratori = Val(reader.GetAttribute("HEAT_GEN_CTRL_SEQ"))
			If reader.MoveToAttribute("HEAT_TES_CTRL") Then ControlloAccumulatoreTES_Attivo = True : ControlloAccumulatoreTES = Val(reader.GetAttribute("HEAT_TES_CTRL"))
			If reader.MoveToAttribute("HEAT_DISTR_CTRL_HYDR") Then DistribuzioneBilanciamento_Attivo = True : DistribuzioneBilanciamento = Val(reader.GetAttribute("HEAT_DISTR_CTRL_HYDR"))

			' If these attributes are absent, the two free-text values keep whatever they held
			' before the call.
			If reader.MoveToAttribute("F_NonApplicabili") Then FunzioniNonApplicabili = reader.GetAttribute("F_NonApplicabili")
			If reader.MoveToAttribute("F_Installate") Then FunzioniInstallate = reader.GetAttribute("F_Installate")

			' Moves the reader from the last attribute it visited back to the owning element, so
			' the caller continues reading from the element.
			reader.MoveToElement()
		End Sub
		''' <summary>
		''' Writes the format that ReadXml expects. Enum selections are converted implicitly to
		''' their numeric text, which matches the Val parsing on load. The attribute of an inactive
		''' function is left out entirely, so its selection is not saved.
		''' </summary>
		Public Sub WriteXml(writer As XmlWriter)
			On Error Resume Next

			' The inertia flag and the two free-text values are always written, even when they are
			' False or empty, while Residenziale is never written.
			writer.WriteAttributeString("HEAT_ElevataInerzia", ElevataInerziaTermica)
			If ControlloEmissione_Attivo Then writer.WriteAttributeString("HEAT_EMIS_CTRL_DEF", ControlloEmissione)
			If ControlloEmissioneTABS_Attivo Then writer.WriteAttributeString("HEAT_EMIS_CTRL_TABS", ControlloEmissioneTABS)
			If RegolazioneTemperaturaAcqua_Attivo Then writer.WriteAttributeString("HEAT_DISTR_CTRL_TMP", RegolazioneTemperaturaAcqua)
			If ControlloPompeCircolazione_Attivo Then writer.WriteAttributeString("HEAT_DISTR_CTRL_PMP", ControlloPompeCircolazione)
			If ControlloIntermittenteDistribuzione_Attivo Then writer.WriteAttributeString("HEAT_DISTR_CTRL", ControlloIntermittenteDistribuzione)
			If ControlloGenerazioneCaldaie_Attivo Then writer.WriteAttributeString("HEAT_GEN_CTRL_CD", ControlloGenerazioneCaldaie)
			If ControlloGenerazionePDC_Attivo Then writer.WriteAttributeString("HEAT_GEN_CTRL_HP", ControlloGenerazionePDC)
			If ControlloGenerazioneUnita_Attivo Then writer.WriteAttributeString("HEAT_GEN_CTRL_OU", ControlloGenerazioneUnita)
			If GestioneSequenzialeGeneratori_Attivo Then writer.WriteAttributeString("HEAT_GEN_CTRL_SEQ", GestioneSequenzialeGeneratori)
			If ControlloAccumulatoreTES_Attivo Then writer.WriteAttributeString("HEAT_TES_CTRL", ControlloAccumulatoreTES)
			If DistribuzioneBilanciamento_Attivo Then writer.WriteAttributeString("HEAT_DISTR_CTRL_HYDR", DistribuzioneBilanciamento)

			writer.WriteAttributeString("F_NonApplicabili", FunzioniNonApplicabili)
			writer.WriteAttributeString("F_Installate", FunzioniInstallate)
		End Sub

		''' <summary>
		''' Delegates the copy to Serializzatore.Clone and passes BACS_H as the type to rebuild.
		''' </summary>
		Public Function Clone() As Object Implements ICloneable.Clone
			Return Serializzatore.Clone(Me, GetType(BACS_H))
		End Function

	End Class

End Namespace
