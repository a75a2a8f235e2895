' Rates a building's automation on window and blind control plus seven building-management
' functions, each chosen from a small enum of levels and mapped to a BACS class. Each level pairs
' with an _Attivo flag; the read-only class properties return NC when their flag is off, and
' otherwise call the matching ToClasse mapping, passing Residenziale to the four that depend on
' it. The point totals and active counts add these properties and flags in two groups: Fin, which
' holds only the blind control, and TBM, which holds the other seven. ImpostaClasse fills all
' levels from a target class, and Residenziale should be set before calling it or reading any
' class. ReadXml and WriteXml save the flags and levels as attributes.
Imports System.Xml.Serialization

Namespace BACS
  ''' <summary>
  ''' The XmlRoot and the short a-numbered attribute names are what XmlSerializer uses for this
  ''' type; ReadXml and WriteXml below use a separate naming (BLIND_CTRL, BMS_*) for the same data.
  ''' </summary>
  <Serializable(), XmlRoot("BACS_Altro")>
  Public Class BACS_Altro
    Implements ICloneable
#Region "Enumerazioni"

    ''' <summary>
    ''' The numeric values matter: WriteXml stores them as numbers, ReadXml reads them back with
    ''' Val, and the GetLista functions return labels whose index equals the value, because the
    ''' values run 0 to 3 without gaps.
    ''' </summary>
    Public Enum E_CONTROLLO_APERTURE
      Manuale = 0
      MotorizzatoManuale = 1
      MotorizzatoAutomatico = 2
      Presenza = 3
    End Enum

    ''' <summary>
    ''' Returns the display label for a level; a value outside the enum returns an empty string, so
    ''' a list built from it can hold blank entries only for values that are not declared.
    ''' </summary>
    Public Shared Function CONTROLLO_APERTURE_ToString(E As BACS_Altro.E_CONTROLLO_APERTURE) As String
      Select Case E
        Case BACS_Altro.E_CONTROLLO_APERTURE.Manuale : Return "Manuale"
        Case BACS_Altro.E_CONTROLLO_APERTURE.MotorizzatoManuale : Return "Motorizzato con controllo manuale"
        Case BACS_Altro.E_CONTROLLO_APERTURE.MotorizzatoAutomatico : Return "Motorizzato con controllo automatico"
        Case BACS_Altro.E_CONTROLLO_APERTURE.Presenza : Return "Regolazione combinata illuminazione/schermature/HVAC con rilevazione di presenza"
        Case Else : Return String.Empty
      End Select
    End Function

    ''' <summary>
    ''' Maps a level to a class, where the two motorized levels depend on the residential flag: for
    ''' example, MotorizzatoAutomatico gives B when residenziale is True and C when it is False. IIf
    ''' evaluates both branches and returns Object, which is converted back to the enum; this works
    ''' because both branches are constants. Undeclared values fall to D.
    ''' </summary>
    Public Shared Function CONTROLLO_APERTURE_ToClasse(E As BACS_Altro.E_CONTROLLO_APERTURE, residenziale As Boolean) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_CONTROLLO_APERTURE.Manuale : Return BACS.E_CLASSE_BACS.D
        Case BACS_Altro.E_CONTROLLO_APERTURE.MotorizzatoManuale : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
        Case BACS_Altro.E_CONTROLLO_APERTURE.MotorizzatoAutomatico : Return IIf(residenziale, BACS.E_CLASSE_BACS.B, BACS.E_CLASSE_BACS.C)
        Case BACS_Altro.E_CONTROLLO_APERTURE.Presenza : Return BACS.E_CLASSE_BACS.A
        Case Else : Return BACS.E_CLASSE_BACS.D
      End Select
    End Function

    ''' <summary>
    ''' Values 0 to 3 are contiguous, so they match the list index used by
    ''' GetListaGESTIONE_SETPOINT.
    ''' </summary>
    Public Enum E_GESTIONE_SETPOINT
      Manuale = 0
      Decentralizzato = 1
      Centrale = 2
      InputUtente = 3
    End Enum

    Public Shared Function GESTIONE_SETPOINT_ToString(E As BACS_Altro.E_GESTIONE_SETPOINT) As String
      Select Case E
        Case BACS_Altro.E_GESTIONE_SETPOINT.Manuale : Return "Impostazione manuale per singolo locale"
        Case BACS_Altro.E_GESTIONE_SETPOINT.Decentralizzato : Return "Impostazione solo da locali tecnici distribuiti / decentralizzati"
        Case BACS_Altro.E_GESTIONE_SETPOINT.Centrale : Return "Impostazione da una sala di monitoraggio centrale"
        Case BACS_Altro.E_GESTIONE_SETPOINT.InputUtente : Return "Impostazione da sala di monitoraggio centrale con frequenti modifiche degli input utente"
        Case Else : Return String.Empty
      End Select
    End Function

    ''' <summary>
    ''' Every level except InputUtente drops one class for non-residential buildings: Centrale gives
    ''' A when residential and B when not. An undeclared value gives C rather than D.
    ''' </summary>
    Public Shared Function GESTIONE_SETPOINT_ToClasse(E As BACS_Altro.E_GESTIONE_SETPOINT, residenziale As Boolean) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_GESTIONE_SETPOINT.Manuale : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
        Case BACS_Altro.E_GESTIONE_SETPOINT.Decentralizzato : Return IIf(residenziale, BACS.E_CLASSE_BACS.B, BACS.E_CLASSE_BACS.C)
        Case BACS_Altro.E_GESTIONE_SETPOINT.Centrale : Return IIf(residenziale, BACS.E_CLASSE_BACS.A, BACS.E_CLASSE_BACS.B)
        Case BACS_Altro.E_GESTIONE_SETPOINT.InputUtente : Return BACS.E_CLASSE_BACS.A
        Case Else : Return BACS.E_CLASSE_BACS.C
      End Select
    End Function


    Public Enum E_GESTIONE_T_EXE
      Manuale = 0
      Fisso = 1
      Adattato = 2
    End Enum

    ''' <summary>
    ''' Unknown values give an empty label, the same as the other ToString mappings.
    ''' </summary>
    Public Shared Function GESTIONE_T_EXE_ToString(E As BACS_Altro.E_GESTIONE_T_EXE) As String
      Select Case E
        Case BACS_Altro.E_GESTIONE_T_EXE.Manuale : Return "Impostazione manuale"
        Case BACS_Altro.E_GESTIONE_T_EXE.Fisso : Return "Impostazione individuale secondo un programma predefinito fisso"
        Case BACS_Altro.E_GESTIONE_T_EXE.Adattato : Return "Impostazione individuale secondo un programma orario predefinito con adattamento da sala centrale"
        Case Else : Return String.Empty
      End Select
    End Function

    ''' <summary>
    ''' Adattato gives A for both building types; Manuale gives C or D, and Fisso gives B or C,
    ''' depending on the residential flag. An undeclared value gives C.
    ''' </summary>
    Public Shared Function GESTIONE_T_EXE_ToClasse(E As BACS_Altro.E_GESTIONE_T_EXE, residenziale As Boolean) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_GESTIONE_T_EXE.Manuale : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
        Case BACS_Altro.E_GESTIONE_T_EXE.Fisso : Return IIf(residenziale, BACS.E_CLASSE_BACS.B, BACS.E_CLASSE_BACS.C)
        Case BACS_Altro.E_GESTIONE_T_EXE.Adattato : Return BACS.E_CLASSE_BACS.A
        Case Else : Return BACS.E_CLASSE_BACS.C
      End Select
    End Function

    Public Enum E_RILEVAMENTO_GUASTI
      Nessuno = 0
      Centrale = 1
      Diagnosi = 2
    End Enum

    Public Shared Function RILEVAMENTO_GUASTI_ToString(E As BACS_Altro.E_RILEVAMENTO_GUASTI) As String
      Select Case E
        Case BACS_Altro.E_RILEVAMENTO_GUASTI.Nessuno : Return "Nessuna indicazione centrale di guasti e allarmi rilevati"
        Case BACS_Altro.E_RILEVAMENTO_GUASTI.Centrale : Return "Con indicazione centrale di guasti e allarmi rilevati"
        Case BACS_Altro.E_RILEVAMENTO_GUASTI.Diagnosi : Return "Con indicazione centrale di guasti e allarmi rilevati, compresa la diagnosi funzioni"
        Case Else : Return String.Empty
      End Select
    End Function

    ''' <summary>
    ''' Diagnosi is the only level that reaches A regardless of building type. An undeclared value
    ''' gives C, the same as Nessuno for residential buildings.
    ''' </summary>
    Public Shared Function RILEVAMENTO_GUASTI_ToClasse(E As BACS_Altro.E_RILEVAMENTO_GUASTI, residenziale As Boolean) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_RILEVAMENTO_GUASTI.Nessuno : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
        Case BACS_Altro.E_RILEVAMENTO_GUASTI.Centrale : Return IIf(residenziale, BACS.E_CLASSE_BACS.B, BACS.E_CLASSE_BACS.C)
        Case BACS_Altro.E_RILEVAMENTO_GUASTI.Diagnosi : Return BACS.E_CLASSE_BACS.A
        Case Else : Return BACS.E_CLASSE_BACS.C
      End Select
    End Function

    Public Enum E_REPORT_CONSUMI
      Indicazione = 0
      ValConsumi = 1
      AnalisiComparativa = 2
    End Enum

    Public Shared Function REPORT_CONSUMI_ToString(E As BACS_Altro.E_REPORT_CONSUMI) As String
      Select Case E
        Case BACS_Altro.E_REPORT_CONSUMI.Indicazione : Return "Indicazione solo dei valori effettivi (ad es. temperature, valori del misuratore)"
        Case BACS_Altro.E_REPORT_CONSUMI.ValConsumi : Return "Analisi dei trend e valutazione dei consumi"
        Case BACS_Altro.E_REPORT_CONSUMI.AnalisiComparativa : Return "Analisi, valutazione delle prestazioni e analisi comparativa"
        Case Else : Return String.Empty
      End Select
    End Function

    ''' <summary>
    ''' Takes no residential flag, so the class is the same for both building types: for example,
    ''' ValConsumi always gives B.
    ''' </summary>
    Public Shared Function REPORT_CONSUMI_ToClasse(E As BACS_Altro.E_REPORT_CONSUMI) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_REPORT_CONSUMI.Indicazione : Return BACS.E_CLASSE_BACS.C
        Case BACS_Altro.E_REPORT_CONSUMI.ValConsumi : Return BACS.E_CLASSE_BACS.B
        Case BACS_Altro.E_REPORT_CONSUMI.AnalisiComparativa : Return BACS.E_CLASSE_BACS.A
        Case Else : Return BACS.E_CLASSE_BACS.C
      End Select
    End Function

    Public Enum E_PRODUZIONE_ENERGIA
      Incontrollata = 0
      Ottimizzata = 1
    End Enum

    ''' <summary>
    ''' The Select has no Case Else, so an undeclared value falls through to the final Return and
    ''' yields an empty string.
    ''' </summary>
    Public Shared Function PRODUZIONE_ENERGIA_ToString(E As BACS_Altro.E_PRODUZIONE_ENERGIA) As String
      Select Case E
        Case BACS_Altro.E_PRODUZIONE_ENERGIA.Incontrollata : Return "Generazione incontrollata sulla base della disponibilità di FER e/o della produzione da cogenerazione; la sovrapproduzione verrà immessa in rete"
        Case BACS_Altro.E_PRODUZIONE_ENERGIA.Ottimizzata : Return "Coordinamento delle FER locali e della cogenerazione in relazione al profilo della domanda energetica locale, compresa la gestione dell'accumulo di energia; ottimizzazione del proprio consumo"
      End Select
      Return String.Empty
    End Function

    ''' <summary>
    ''' Ottimizzata jumps straight from C to A, with no level giving B; an undeclared value gives D.
    ''' </summary>
    Public Shared Function PRODUZIONE_ENERGIA_ToClasse(E As BACS_Altro.E_PRODUZIONE_ENERGIA) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_PRODUZIONE_ENERGIA.Incontrollata : Return BACS.E_CLASSE_BACS.C
        Case BACS_Altro.E_PRODUZIONE_ENERGIA.Ottimizzata : Return BACS.E_CLASSE_BACS.A
      End Select
      Return BACS.E_CLASSE_BACS.D
    End Function

    Public Enum E_RECUPERO_CALORE
      UsoIstantaneo = 0
      Gestione = 1
    End Enum

    Public Shared Function RECUPERO_CALORE_ToString(E As BACS_Altro.E_RECUPERO_CALORE) As String
      Select Case E
        Case BACS_Altro.E_RECUPERO_CALORE.UsoIstantaneo : Return "Uso istantaneo di calore di scarto o trasferimento del calore"
        Case BACS_Altro.E_RECUPERO_CALORE.Gestione : Return "Gestione del calore di scarto o trasferimento del calore"
      End Select
      Return String.Empty
    End Function

    ''' <summary>
    ''' UsoIstantaneo and any undeclared value both give D, so only Gestione raises the class, to A.
    ''' </summary>
    Public Shared Function RECUPERO_CALORE_ToClasse(E As BACS_Altro.E_RECUPERO_CALORE) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_RECUPERO_CALORE.UsoIstantaneo : Return BACS.E_CLASSE_BACS.D
        Case BACS_Altro.E_RECUPERO_CALORE.Gestione : Return BACS.E_CLASSE_BACS.A
      End Select
      Return BACS.E_CLASSE_BACS.D
    End Function

    Public Enum E_SMARTGRID
      Nessuno = 0
      Gestito = 1
    End Enum

    Public Shared Function SMARTGRID_ToString(E As BACS_Altro.E_SMARTGRID) As String
      Select Case E
        Case BACS_Altro.E_SMARTGRID.Nessuno : Return "Nessuna armonizzazione tra rete e sistemi energetici degli edifici"
        Case BACS_Altro.E_SMARTGRID.Gestito : Return "I sistemi energetici degli edifici sono gestiti e utilizzati in base al carico della rete"
      End Select
      Return String.Empty
    End Function

    ''' <summary>
    ''' An undeclared value gives C, the same as Nessuno.
    ''' </summary>
    Public Shared Function SMARTGRID_ToClasse(E As BACS_Altro.E_SMARTGRID) As BACS.E_CLASSE_BACS
      Select Case E
        Case BACS_Altro.E_SMARTGRID.Nessuno : Return BACS.E_CLASSE_BACS.C
        Case BACS_Altro.E_SMARTGRID.Gestito : Return BACS.E_CLASSE_BACS.A
      End Select
      Return BACS.E_CLASSE_BACS.C
    End Function

#End Region
#Region "Attributi Base"

    ''' <summary>
    ''' Carries no XML attribute, and ReadXml and WriteXml neither read nor write it, so the owner
    ''' must set it after loading. It changes the results of BLIND_CTRL, BMS_SP, BMS_RT and BMS_FD
    ''' and the choices made by ImpostaClasse.
    ''' </summary>
    <XmlIgnore()> Property Residenziale As Boolean

    <XmlAttribute("a1")> Property ControlloAperture As E_CONTROLLO_APERTURE = E_CONTROLLO_APERTURE.Manuale
    ''' <summary>
    ''' Returns NC when the function is not active, ignoring the stored level; otherwise the class
    ''' comes from the level and Residenziale. The other BMS_* properties below follow the same
    ''' pattern.
    ''' </summary>
    ReadOnly Property BLIND_CTRL As BACS.E_CLASSE_BACS
      Get
        If Not ControlloAperture_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return CONTROLLO_APERTURE_ToClasse(ControlloAperture, Residenziale)
      End Get
    End Property

    <XmlAttribute("a2")> Property GestioneSetpoint As E_GESTIONE_SETPOINT = E_GESTIONE_SETPOINT.Manuale
    ReadOnly Property BMS_SP As BACS.E_CLASSE_BACS
      Get
        If Not GestioneSetpoint_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return GESTIONE_SETPOINT_ToClasse(GestioneSetpoint, Residenziale)
      End Get
    End Property

    <XmlAttribute("a3")> Property GestioneTempoEsecuzione As E_GESTIONE_T_EXE = E_GESTIONE_T_EXE.Manuale
    ReadOnly Property BMS_RT As BACS.E_CLASSE_BACS
      Get
        If Not GestioneTempoEsecuzione_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return GESTIONE_T_EXE_ToClasse(GestioneTempoEsecuzione, Residenziale)
      End Get
    End Property

    <XmlAttribute("a4")> Property RilevamentoGuasti As E_RILEVAMENTO_GUASTI = E_RILEVAMENTO_GUASTI.Nessuno
    ReadOnly Property BMS_FD As BACS.E_CLASSE_BACS
      Get
        If Not RilevamentoGuasti_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return RILEVAMENTO_GUASTI_ToClasse(RilevamentoGuasti, Residenziale)
      End Get
    End Property

    <XmlAttribute("a5")> Property ReportConsumi As E_REPORT_CONSUMI = E_REPORT_CONSUMI.Indicazione
    ''' <summary>
    ''' Unlike the four properties above, this one and the three after it ignore Residenziale,
    ''' because their mappings take no residential flag.
    ''' </summary>
    ReadOnly Property BMS_RPR As BACS.E_CLASSE_BACS
      Get
        If Not ReportConsumi_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return REPORT_CONSUMI_ToClasse(ReportConsumi)
      End Get
    End Property

    <XmlAttribute("a6")> Property ProduzioneEnergia As E_PRODUZIONE_ENERGIA = E_PRODUZIONE_ENERGIA.Incontrollata
    ReadOnly Property BMS_RES As BACS.E_CLASSE_BACS
      Get
        If Not ProduzioneEnergia_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return PRODUZIONE_ENERGIA_ToClasse(ProduzioneEnergia)
      End Get
    End Property

    <XmlAttribute("a7")> Property RecuperoCalore As E_RECUPERO_CALORE = E_RECUPERO_CALORE.UsoIstantaneo
    ReadOnly Property BMS_HRC As BACS.E_CLASSE_BACS
      Get
        If Not RecuperoCalore_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return RECUPERO_CALORE_ToClasse(RecuperoCalore)
      End Get
    End Property

    <XmlAttribute("a8")> Property SmartGrid As E_SMARTGRID = E_SMARTGRID.Nessuno
    ReadOnly Property BMS_SG As BACS.E_CLASSE_BACS
      Get
        If Not SmartGrid_Attivo Then Return BACS.E_CLASSE_BACS.NC
        Return SMARTGRID_ToClasse(SmartGrid)
      End Get
    End Property

    ''' <summary>
    ''' The active flags decide whether a function counts at all. A False flag turns its class
    ''' property into NC, leaves it out of the active counts, and in WriteXml drops its attribute.
    ''' All eight start False.
    ''' </summary>
    <XmlAttribute("a101")> Property ControlloAperture_Attivo As Boolean = False
    <XmlAttribute("a102")> Property GestioneSetpoint_Attivo As Boolean = False
    <XmlAttribute("a103")> Property GestioneTempoEsecuzione_Attivo As Boolean = False
    <XmlAttribute("a104")> Property RilevamentoGuasti_Attivo As Boolean = False
    <XmlAttribute("a105")> Property ReportConsumi_Attivo As Boolean = False
    <XmlAttribute("a106")> Property ProduzioneEnergia_Attivo As Boolean = False
    <XmlAttribute("a107")> Property RecuperoCalore_Attivo As Boolean = False
    <XmlAttribute("a108")> Property SmartGrid_Attivo As Boolean = False

#End Region
#Region "Eventuale allegato di spiegazioni in prosa"

    ''' <summary>
    ''' Free-text notes attached to each group, Fin for blind control and TBM for the rest. They
    ''' start as empty strings and WriteXml always writes them, even when empty.
    ''' </summary>
    <XmlAttribute("a201")> Property FunzioniNonApplicabiliFin As String = String.Empty
    <XmlAttribute("a202")> Property FunzioniInstallateFin As String = String.Empty
    <XmlAttribute("a203")> Property FunzioniNonApplicabiliTBM As String = String.Empty
    <XmlAttribute("a204")> Property FunzioniInstallateTBM As String = String.Empty

#End Region
#Region "Metodi"

    ''' <summary>
    ''' Sets every level to a preset for the requested class, choosing between residential and
    ''' non-residential presets for the first four functions in classes C and B. The active flags
    ''' are not touched, so an inactive function still reports NC. A class not listed here, such as
    ''' NC, leaves all levels as they were.
    ''' </summary>
    Public Sub ImpostaClasse(classe As BACS.E_CLASSE_BACS)
      ' With Resume Next, a failing assignment is skipped and the remaining ones still run.
      On Error Resume Next

      Select Case classe
        Case BACS.E_CLASSE_BACS.D
          ControlloAperture = BACS_Altro.E_CONTROLLO_APERTURE.Manuale
          GestioneSetpoint = BACS_Altro.E_GESTIONE_SETPOINT.Manuale
          GestioneTempoEsecuzione = BACS_Altro.E_GESTIONE_T_EXE.Manuale
          RilevamentoGuasti = BACS_Altro.E_RILEVAMENTO_GUASTI.Nessuno
          ReportConsumi = BACS_Altro.E_REPORT_CONSUMI.Indicazione
          ProduzioneEnergia = BACS_Altro.E_PRODUZIONE_ENERGIA.Incontrollata
          RecuperoCalore = BACS_Altro.E_RECUPERO_CALORE.UsoIstantaneo
          SmartGrid = BACS_Altro.E_SMARTGRID.Nessuno

        ' The levels chosen here do not all map back to C: RecuperoCalore is set to Gestione,
        ' which RECUPERO_CALORE_ToClasse maps to A.
        Case BACS.E_CLASSE_BACS.C
          If Residenziale Then
            ControlloAperture = BACS_Altro.E_CONTROLLO_APERTURE.MotorizzatoManuale
          Else
            ControlloAperture = BACS_Altro.E_CONTROLLO_APERTURE.MotorizzatoAutomatico
          End If
          If Residenziale Then
            GestioneSetpoint = BACS_Altro.E_GESTIONE_SETPOINT.Manuale
          Else
            GestioneSetpoint = BACS_Altro.E_GESTIONE_SETPOINT.Decentralizzato
          End If
          If Residenziale Then
            GestioneTempoEsecuzione = BACS_Altro.E_GESTIONE_T_EXE.Manuale
          Else
            GestioneTempoEsecuzione = BACS_Altro.E_GESTIONE_T_EXE.Fisso
          End If
          If Residenziale Then
            RilevamentoGuasti = BACS_Altro.E_RILEVAMENTO_GUASTI.Nessuno
          Else
            RilevamentoGuasti = BACS_Altro.E_RILEVAMENTO_GUASTI.Centrale
          End If
          ReportConsumi = BACS_Altro.E_REPORT_CONSUMI.Indicazione
          ProduzioneEnergia = BACS_Altro.E_PRODUZIONE_ENERGIA.Incontrollata
          RecuperoCalore = BACS_Altro.E_RECUPERO_CALORE.Gestione
          SmartGrid = BACS_Altro.E_SMARTGRID.Nessuno

        ' Non-residential buildings get the next level up for the first four functions, for
        ' example Presenza instead of MotorizzatoAutomatico for the window control.
        Case BACS.E_CLASSE_BACS.B
          If Residenziale Then
            ControlloAperture = BACS_Altro.E_CONTROLLO_APERTURE.MotorizzatoAutomatico
          Else
            ControlloAperture = BACS_Altro.E_CONTROLLO_APERTURE.Presenza
          End If
          If Residenziale Then
            GestioneSetpoint = BACS_Altro.E_GESTIONE_SETPOINT.Decentralizzato
          Else
            GestioneSetpoint = BACS_Altro.E_GESTIONE_SETPOINT.Centrale
          End If
          If Residenziale Then
            GestioneTempoEsecuzione = BACS_Altro.E_GESTIONE_T_EXE.Fisso
          Else
            GestioneTempoEsecuzione = BACS_Altro.E_GESTIONE_T_EXE.Adattato
          End If
          If Residenziale Then
            RilevamentoGuasti = BACS_Altro.E_RILEVAMENTO_GUASTI.Centrale
          Else
            RilevamentoGuasti = BACS_Altro.E_RILEVAMENTO_GUASTI.Diagnosi
          End If
          ReportConsumi = BACS_Altro.E_REPORT_CONSUMI.ValConsumi
          ProduzioneEnergia = BACS_Altro.E_PRODUZIONE_ENERGIA.Ottimizzata
          RecuperoCalore = BACS_Altro.E_RECUPERO_CALORE.Gestione
          SmartGrid = BACS_Altro.E_SMARTGRID.Gestito

        ' Class A uses one preset for both building types, since each chosen level maps to A
        ' regardless of Residenziale.
        Case BACS.E_CLASSE_BACS.A
          ControlloAperture = BACS_Altro.E_CONTROLLO_APERTURE.Presenza
          GestioneSetpoint = BACS_Altro.E_GESTIONE_SETPOINT.InputUtente
          GestioneTempoEsecuzione = BACS_Altro.E_GESTIONE_T_EXE.Adattato
          RilevamentoGuasti = BACS_Altro.E_RILEVAMENTO_GUASTI.Diagnosi
          ReportConsumi = BACS_Altro.E_REPORT_CONSUMI.AnalisiComparativa
          ProduzioneEnergia = BACS_Altro.E_PRODUZIONE_ENERGIA.Ottimizzata
          RecuperoCalore = BACS_Altro.E_RECUPERO_CALORE.Gestione
          SmartGrid = BACS_Altro.E_SMARTGRID.Gestito

      End Select

    End Sub

    ''' <summary>
    ''' Score of the Fin group, which contains only BLIND_CTRL. The points for a class, including NC
    ''' for an inactive function, come from BACS.CLASSE_BACS_ToPunteggio.
    ''' </summary>
    Public Function PunteggioTotaleFin() As Integer

      On Error Resume Next

      Dim S As Integer = 0

      S += BACS.CLASSE_BACS_ToPunteggio(BLIND_CTRL)

      Return S

    End Function

    ''' <summary>
    ''' Adds the points of the seven TBM class properties in turn. Inactive functions contribute
    ''' whatever BACS.CLASSE_BACS_ToPunteggio gives for NC.
    ''' </summary>
    Public Function PunteggioTotaleTBM() As Integer

      On Error Resume Next

      Dim S As Integer = 0

      S += BACS.CLASSE_BACS_ToPunteggio(BMS_SP)
      S += BACS.CLASSE_BACS_ToPunteggio(BMS_RT)
      S += BACS.CLASSE_BACS_ToPunteggio(BMS_FD)
      S += BACS.CLASSE_BACS_ToPunteggio(BMS_RPR)
      S += BACS.CLASSE_BACS_ToPunteggio(BMS_RES)
      S += BACS.CLASSE_BACS_ToPunteggio(BMS_HRC)
      S += BACS.CLASSE_BACS_ToPunteggio(BMS_SG)

      Return S

    End Function

    ''' <summary>
    ''' Counts active Fin functions, so the result is 0 or 1.
    ''' </summary>
    Public Function ControlliAttiviFin() As Integer

      On Error Resume Next

      Dim S As Integer = 0

      If ControlloAperture_Attivo Then S += 1

      Return S

    End Function

    ''' <summary>
    ''' Counts active TBM functions, from 0 to 7: for example, with only the setpoint, fault
    ''' detection and smart-grid flags set, the result is 3.
    ''' </summary>
    Public Function ControlliAttiviTBM() As Integer

      On Error Resume Next

      Dim S As Integer = 0

      If GestioneSetpoint_Attivo Then S += 1
      If GestioneTempoEsecuzione_Attivo Then S += 1
      If RilevamentoGuasti_Attivo Then S += 1
      If ReportConsumi_Attivo Then S += 1
      If ProduzioneEnergia_Attivo Then S += 1
      If RecuperoCalore_Attivo Then S += 1
      If SmartGrid_Attivo Then S += 1

      Return S

    End Function

    ''' <summary>
    ''' Switches on the seven TBM functions only; ControlloAperture_Attivo keeps its current value.
    ''' </summary>
    Public Sub AttivaTuttiIControlli()

      GestioneSetpoint_Attivo = True
      GestioneTempoEsecuzione_Attivo = True
      RilevamentoGuasti_Attivo = True
      ReportConsumi_Attivo = True
      ProduzioneEnergia_Attivo = True
      RecuperoCalore_Attivo = True
      SmartGrid_Attivo = True

    End Sub

#End Region
#Region "Liste"

    ''' <summary>
    ''' Enum.GetValues returns the values sorted by their numeric value, so list index i holds the
    ''' label of level i. This lets a combo box's selected index be cast straight to the enum.
    ''' </summary>
    Public Shared Function GetListaCONTROLLO_APERTURE() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      ' Resume Next means a failing label call skips only that Add, which would shift the
      ' following indexes.
      For Each E As BACS_Altro.E_CONTROLLO_APERTURE In [Enum].GetValues(GetType(BACS_Altro.E_CONTROLLO_APERTURE))
        L.Add(CONTROLLO_APERTURE_ToString(E))
      Next

      Return L

    End Function

    Public Shared Function GetListaGESTIONE_SETPOINT() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      For Each E As BACS_Altro.E_GESTIONE_SETPOINT In [Enum].GetValues(GetType(BACS_Altro.E_GESTIONE_SETPOINT))
        L.Add(GESTIONE_SETPOINT_ToString(E))
      Next

      Return L

    End Function

    Public Shared Function GetListaGESTIONE_T_EXE() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      For Each E As BACS_Altro.E_GESTIONE_T_EXE In [Enum].GetValues(GetType(BACS_Altro.E_GESTIONE_T_EXE))
        L.Add(GESTIONE_T_EXE_ToString(E))
      Next

      Return L

    End Function

    Public Shared Function GetListaRILEVAMENTO_GUASTI() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      For Each E As BACS_Altro.E_RILEVAMENTO_GUASTI In [Enum].GetValues(GetType(BACS_Altro.E_RILEVAMENTO_GUASTI))
        L.Add(RILEVAMENTO_GUASTI_ToString(E))
      Next

      Return L

    End Function

    Public Shared Function GetListaREPORT_CONSUMI() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      For Each E As BACS_Altro.E_REPORT_CONSUMI In [Enum].GetValues(GetType(BACS_Altro.E_REPORT_CONSUMI))
        L.Add(REPORT_CONSUMI_ToString(E))
      Next

      Return L

    End Function

    Public Shared Function GetListaPRODUZIONE_ENERGIA() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      For Each E As BACS_Altro.E_PRODUZIONE_ENERGIA In [Enum].GetValues(GetType(BACS_Altro.E_PRODUZIONE_ENERGIA))
        L.Add(PRODUZIONE_ENERGIA_ToString(E))
      Next

      Return L

    End Function

    Public Shared Function GetListaRECUPERO_CALORE() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      For Each E As BACS_Altro.E_RECUPERO_CALORE In [Enum].GetValues(GetType(BACS_Altro.E_RECUPERO_CALORE))
        L.Add(RECUPERO_CALORE_ToString(E))
      Next

      Return L

    End Function

    Public Shared Function GetListaSMARTGRID() As List(Of String)

      On Error Resume Next

      Dim L As New List(Of String)

      For Each E As BACS_Altro.E_SMARTGRID In [Enum].GetValues(GetType(BACS_Altro.E_SMARTGRID))
        L.Add(SMARTGRID_ToString(E))
      Next

      Return L

    End Function

#End Region
#Region "reader"

    ''' <summary>
    ''' Reads the flags and levels from the reader's current element. The presence of an attribute
    ''' marks its function active, and the attribute's value gives the level. The reader is moved
    ''' back to the element at the end.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)

      On Error Resume Next

      ' Clear every flag first, so any function whose attribute is missing ends up inactive, even
      ' if the object was active before this call.
      ControlloAperture_Attivo = False
      GestioneSetpoint_Attivo = False
      GestioneTempoEsecuzione_Attivo = False
      RilevamentoGuasti_Attivo = False
      ReportConsumi_Attivo = False
      ProduzioneEnergia_Attivo = False
      RecuperoCalore_Attivo = False
      SmartGrid_Attivo = False

      If reader.MoveToAttribute("BLIND_CTRL") Then
        ControlloAperture_Attivo = True
        ' Val parses the leading number and the result is converted to the enum: "2" gives
        ' MotorizzatoAutomatico. A non-numeric or empty value gives 0, the first level, and the
        ' flag is still set to True.
        ControlloAperture = Val(reader.GetAttribute("BLIND_CTRL"))
      End If
      If reader.MoveToAttribute("BMS_SP") Then
        GestioneSetpoint_Attivo = True
        GestioneSetpoint = Val(reader.GetAttribute("BMS_SP"))
      End If
      If reader.MoveToAttribute("BMS_RT") Then
        GestioneTempoEsecuzione_Attivo = True
        GestioneTempoEsecuzione = Val(reader.GetAttribute("BMS_RT"))
      End If
      If reader.MoveToAttribute("BMS_FD") Then
        RilevamentoGuasti_Attivo = True
        RilevamentoGuasti = Val(reader.GetAttribute("BMS_FD"))
      End If
      If reader.MoveToAttribute("BMS_RPR") Then
        ReportConsumi_Attivo = True
        ReportConsumi = Val(reader.GetAttribute("BMS_RPR"))
      End If
      If reader.MoveToAttribute("BMS_RES") Then
        ProduzioneEnergia_Attivo = True
        ProduzioneEnergia = Val(reader.GetAttribute("BMS_RES"))
      End If
      If reader.MoveToAttribute("BMS_HRC") Then
        RecuperoCalore_Attivo = True
        RecuperoCalore = Val(reader.GetAttribute("BMS_HRC"))
      End If
      If reader.MoveToAttribute("BMS_SG") Then
        SmartGrid_Attivo = True
        SmartGrid = Val(reader.GetAttribute("BMS_SG"))
      End If

      ' The text notes are replaced only when their attribute is present; when absent, they keep
      ' their current values rather than being reset.
      If reader.MoveToAttribute("BLIND_F_NonApplicabili") Then FunzioniNonApplicabiliFin = reader.GetAttribute("BLIND_F_NonApplicabili")
      If reader.MoveToAttribute("BLIND_F_Installate") Then FunzioniInstallateFin = reader.GetAttribute("BLIND_F_Installate")
      If reader.MoveToAttribute("BMS_F_NonApplicabili") Then FunzioniNonApplicabiliTBM = reader.GetAttribute("BMS_F_NonApplicabili")
      If reader.MoveToAttribute("BMS_F_Installate") Then FunzioniInstallateTBM = reader.GetAttribute("BMS_F_Installate")

      ' Returns the reader from the last attribute visited to the element node, so the caller can
      ' continue reading from the element.
      reader.MoveToElement()

    End Sub

#End Region
#Region "writer"

    ''' <summary>
    ''' Writes attributes onto an element the caller has already opened, so it must be called after
    ''' WriteStartElement and before any child content.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

      On Error Resume Next

      ' Only active functions are written, which is how ReadXml later rebuilds the flags. The enum
      ' is converted to its numeric string (for example "1"), which Val reads back.
      If ControlloAperture_Attivo Then writer.WriteAttributeString("BLIND_CTRL", ControlloAperture)
      If GestioneSetpoint_Attivo Then writer.WriteAttributeString("BMS_SP", GestioneSetpoint)
      If GestioneTempoEsecuzione_Attivo Then writer.WriteAttributeString("BMS_RT", GestioneTempoEsecuzione)
      If RilevamentoGuasti_Attivo Then writer.WriteAttributeString("BMS_FD", RilevamentoGuasti)
      If ReportConsumi_Attivo Then writer.WriteAttributeString("BMS_RPR", ReportConsumi)
      If ProduzioneEnergia_Attivo Then writer.WriteAttributeString("BMS_RES", ProduzioneEnergia)
      If RecuperoCalore_Attivo Then writer.WriteAttributeString("BMS_HRC", RecuperoCalore)
      If SmartGrid_Attivo Then writer.WriteAttributeString("BMS_SG", SmartGrid)

      ' The four notes are written unconditionally, so a saved element always carries them, empty
      ' or not.
      writer.WriteAttributeString("BLIND_F_NonApplicabili", FunzioniNonApplicabiliFin)
      writer.WriteAttributeString("BLIND_F_Installate", FunzioniInstallateFin)
      writer.WriteAttributeString("BMS_F_NonApplicabili", FunzioniNonApplicabiliTBM)
      writer.WriteAttributeString("BMS_F_Installate", FunzioniInstallateTBM)

    End Sub

#End Region
#Region "clone"

    ''' <summary>
    ''' Copies the object through the project's serializer helper, so the copy holds only the state
    ''' that helper carries across.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

      Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(BACS_Altro))

    End Function

#End Region

  End Class

End Namespace
