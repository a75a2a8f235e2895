' Holds one improvement measure of an energy-certification scenario: its kind (Tipo), the
' structure or plant it acts on, its costs, the settings specific to each kind, and the labels
' shown to the user. The XML form comes from WriteXml, which emits a fixed sequence of elements,
' some of them only when they differ from their default or only for certain kinds. ReadXml walks
' the same sequence in the same order and tests reader.Name before each optional element, so every
' change to one method must be mirrored in the other. Clone copies the measure and clones its
' nested objects. The shared helpers remove or duplicate the building objects and temporary files
' a measure brings with it, and SostituisciUnaStruttura looks up the replacement structure's data
' and applies the swap forwards or backwards.
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.BACS

Namespace Certificazione
''' <summary>
''' One measure of a scenario. Tipo decides which of the many properties matter, which label
''' TestoSostituzione and TipoITA produce, and which kind-specific element blocks ReadXml and
''' WriteXml handle.
''' </summary>
Public Class Sostituzione
    Implements ICloneable, IXmlSerializable
    ''' <summary>
    ''' Restituisce i tipi di sostituzione ordinati secondo il grado di interazione
    ''' </summary>
    Public Shared ReadOnly Property TIPO_SOSTITUZIONE_Ordinati() As Sostituzione.E_TIPO_SOSTITUZIONES()
        Get
            ' Builds a new array on each call. It holds each of the twenty kinds numbered 0 to 19
            ' exactly once, in display order rather than numeric order, and leaves out NESSUNO and
            ' every explicitly numbered member from 20 upward.
            Return {E_TIPO_SOSTITUZIONES.E_STRUTTURA _
                    , E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE _
                    , E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR _
                    , E_TIPO_SOSTITUZIONES.E_PELLICOLE _
                    , E_TIPO_SOSTITUZIONES.E_SCHERMATURE _
                    , E_TIPO_SOSTITUZIONES.E_CHIUSURE _
                    , E_TIPO_SOSTITUZIONES.E_GENERATORE _
                    , E_TIPO_SOSTITUZIONES.E_VALVOLE _
                    , E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE _
                    , E_TIPO_SOSTITUZIONES.E_UTA _
                    , E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE _
                    , E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA _
                    , E_TIPO_SOSTITUZIONES.RELAMPING _
                    , E_TIPO_SOSTITUZIONES.E_BACS _
                    , E_TIPO_SOSTITUZIONES.E_COLONNINA _
                    , E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE _
                    , E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO _
                    , E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI _
                    , E_TIPO_SOSTITUZIONES.SCHEDULING _
                    , E_TIPO_SOSTITUZIONES.E_VARIANTE}
        End Get
    End Property
    ''' <summary>
    ''' Tipo is saved as the member's integer value, so the implicit members must keep their
    ''' positions: E_STRUTTURA is 0 and E_CHIUSURE is 19. Inserting a member among them would change
    ''' the meaning of saved measures.
    ''' </summary>
    Public Enum E_TIPO_SOSTITUZIONES
        E_STRUTTURA
        E_GENERATORE
        E_SOLARETERMICO_FOTOVOLTAICO
        E_VALVOLE
        E_VENTILAZIONE_MECCANICA
        E_ELIMINAZIONE_SERRESOLARI
        RELAMPING
        SCHEDULING
        E_POMPE_CIRCOLAZIONE
        E_PELLICOLE
        E_SCHERMATURE
        E_CONTABILIZZAZIONE
        E_UTA
        E_RIQUALIFICAZIONE
        E_BACS
        E_COLONNINA
        E_VARIANTE
        E_ELIMINAZIONE_BARRIERE
        E_STRUTTURA_ZNR
        E_CHIUSURE
        ''' <summary>
        ''' The explicit 20 follows straight after E_CHIUSURE (19), so the explicit values cannot
        ''' collide with the implicit ones.
        ''' </summary>
        NESSUNO = 20
        ' named by part 016 (IG)
        CAMBIO_REGIME = 21
        ' named by part 021 (the spending-cap page lists these works: building-wide Superbonus works, and the
        ' renovation-bonus works shown only with the Superbonus option)
        SUPERBONUS = 22
        SUPERBONUS_CHANGE = 23
        SUPERBONUS_CONDOMINIALE = 24
        SUPERBONUS_MONO = 25
        SUPERBONUS_SISMA = 26
        AMMODERNAMENTO = 27
        RINNOVO_POMPE_CALORE = 28
        INTERVENTI_CIVILI = 29
        SICUREZZA = 30
        ' named by 021's check of the share of the envelope a renovation replaces (clCongruitàIntervento)
        SOSTITUZIONE = 31
        SOSTITUZIONE_VETRO_PACCHETTO_INTERNO = 32
        ' named by 021's scenario list (ctrTabConfrontaNew): an electric generator added to supply all the electricity
        GEN_AggiuntaGeneratoreElettricoADaTuttaLEnergiaElettrica = 33
        ' used by 021 clStampaAsseverazione.PortaleEneaUI.vb, ctrConfrontaIntervento.InitForm.vb
        bollitorepompa = 34
        confermainvariato = 35
        SOSTITUZIONE_DI_UNA_COPERTURA_DI_SOTTOTETTI_NON_RISCALDATI = 36
    End Enum

    ''' <summary>
    ''' TipoStruttura is saved as an integer. The implicit members run from 0 (E_OPACA_nonusare) to
    ''' 10 (E_SOFFITTO), and Serramento = 11 continues directly after them.
    ''' </summary>
    Public Enum E_TIPO_STRUTTURAS
        ''' <summary>
        ''' Strutture opache orizzontali e verticali
        ''' </summary>
        E_OPACA_nonusare
        E_FINESTRA
        E_PONTE
        ''' <summary>
        ''' Strutture opache precalcolate
        ''' </summary>
        E_PRECALCOLATA_nonusare
        E_STRU_VERSO_TERRENO
        E_PARETE
        E_COPERTURA
        E_PORTA
        E_PAVIMENTO
        E_CASSONETTO
        E_SOFFITTO
        ' named by part 016 (IG)
        Serramento = 11
        ' named by part 021 (the tax-bonus table of the law paragraphs: no structure chosen)
        Tutte = 12
        ' named by 021's check of the share of the envelope a renovation replaces (clCongruitàIntervento)
        MURATURE_VERTICALI = 13
        FINESTRE_VERTICALI = 14
        VETRATE_VERTICALI = 15
        FINESTRE_ORIZZONTALI = 16
        VETRATE_ORIZZONTALI3 = 17
        ' named by 021's unheated-zone panel (ctrConfrontaZNR): kinds with no member above
        TRANSSOLARI = 18
        PARETI_RIENTRANTI = 19
        SERRAMENTICONT = 20
        SERRAMENTI_DEFAULT = 21
        SERRAMENTICM = 22
        SERRAMENTI_PERIMETRO = 23
        PARETI_PILASTRI = 24
        ' used by 021 clStampaAsseverazione.PortaleEneaUI.vb
        tetto = 25
        zanzariera = 26
    End Enum

    ''' <summary>
    ''' Identifica il tipo di strutture disperdenti che possono intervenire in relazione al tipo di intervento
    ''' Estensione=0 tutti gli oggetti del tipo possono intervenire
    ''' Estensione=1 solo quelli esposti alla direzine indicata
    ''' Estensione=2 solo singolarmente
    ''' Estensione=3 solo singolarmente a specificata esposizione
    ''' </summary>
    Public Property Estensione() As List(Of String)

    ''' <summary>
    ''' Saved unconditionally as the integer element "tes". When ReadXml finds no "tes", it sets
    ''' this back to Tutto, so a measure saved without it covers every object of its kind.
    ''' </summary>
    Public Property EstensioneIntervento() As E_AZIONE_INTERVENTO
    ''' <summary>
    ''' The implicit members run from Tutto = 0 to Colore = 4, and SCHERMO = 5 continues directly
    ''' after them. The value goes to clCollezioneDispersioni_11300.Sostituisci as it stands.
    ''' </summary>
    Public Enum E_AZIONE_INTERVENTO
        ''' <summary>
        ''' Sostituisce tutto
        ''' </summary>
        Tutto
        ''' <summary>
        ''' change all the surfaces with a certain orientation
        ''' </summary>
        Esposizione
        ''' <summary>
        ''' change the selected surfaces
        ''' </summary>
        Gruppo
        ''' <summary>
        ''' change only one specselected surface.
        ''' </summary>
        Selezione
        ''' <summary>
        ''' Change the colore of the faces
        ''' </summary>
        Colore
        ' named by part 016 (IG)
        SCHERMO = 5
        SINGOLO = 6
        SPECIFICO = 7
        STRUTTURA = 8
    End Enum

    ''' <summary>
    ''' The constructor gives each new measure a fresh GUID. ReadXml replaces it with the saved one
    ''' when present, and Clone copies it. ControllaCostoCIC uses it to build the name of its
    ''' temporary file, and RemoveAccessori_Scheduling's callers can pass it as the measure key.
    ''' </summary>
    Public Property GUID() As String
    ''' <summary>
    ''' Saved as the pair "LimitaT" then "LimitaTValore". ReadXml reads the value only after it
    ''' finds the flag.
    ''' </summary>
    Public Property LimitaT() As Boolean
    Public Property LimitaTValore() As Double
    ''' <summary>
    ''' Identifica il tipo di strutture disperdenti che possono intervenire in relazione al tipo di intervento
    ''' TipoStru=-1 tutti gli oggetti del tipo possono intervenire
    ''' </summary>
    Public Property TipoStru() As Integer
    ''' <summary>
    ''' The constructor sets this to an empty string. It is saved unconditionally and read back only
    ''' when the element is present.
    ''' </summary>
    Public Property GUID_Madre() As String
    ''' <summary>
    ''' Builds the long label, which ToString also returns. For structure kinds it shows before and
    ''' after. For example, DescPrima "Muro A", DescDopo "Muro B", CambiaColore True and NuovoColore
    ''' 2 give "[Muro A] → [Muro B] [colore scuro]".
    ''' </summary>
    Public ReadOnly Property TestoSostituzione() As String
        Get
            Select Case Me.Tipo
                Case E_TIPO_SOSTITUZIONES.E_STRUTTURA, E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE, E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    Dim res As String
                    ' IdDopo 0 is the removal case that Azione also reports. The default -1 does
                    ' not take this branch: it falls through to the before/after text.
                    If Me.IdDopo = 0 Then
                        res = String.Format("[{0}] eliminata dalle strutture disperdenti", Me.DescPrima)
                    Else
                        ' Both descriptions are needed for the arrow form. If either is empty or
                        ' Nothing, which VB compares equal to "", the generic wording is used.
                        If Me.DescPrima <> "" AndAlso Me.DescDopo <> "" Then
                            res = String.Format("[{0}] {1} [{2}]", Me.DescPrima, ChrW(8594), Me.DescDopo)
                        Else
                            res = "Sostituzione strutture disperdenti"
                        End If
                    End If
                    If Me.CambiaColore = True Then
                        ' Choose is 1-based, hence the +1. NuovoColore 0 gives "chiaro]", 1 gives
                        ' "medio]" and 2 gives "scuro]".
                        res &= " [colore " & Choose(Me.NuovoColore + 1, "chiaro]", "medio]", "scuro]")
                    End If
                    Return res
                Case E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    Dim res As String = "Installazione di pannelli solari "
                    ' NonAssegnato and SolareFotoTermo both fall to Case Else and get the combined
                    ' wording.
                    Select Case Me.SottoTipo
                        Case E_SOTTOTIPO.SolareTermo
                            res &= "termici"
                        Case E_SOTTOTIPO.SolareFoto
                            res &= "fotovoltaici"
                        Case Else
                            res &= "termici e/o fotovoltaici"
                    End Select
                    If Me.DescDopo <> "" Then
                        res &= " " & Me.DescDopo
                    End If
                    Return res
                Case E_TIPO_SOSTITUZIONES.E_VALVOLE
                    Return "Installazione valvole di termoregolazione"
                Case E_TIPO_SOSTITUZIONES.E_GENERATORE
                    If Me.DescPrima <> "" AndAlso Me.DescDopo <> "" Then
                        Return String.Format("[{0}] {1} [{2}]", Me.DescPrima, ChrW(8594), Me.DescDopo)
                    Else
                        Return "Sostituzione generatori di calore"
                    End If

                Case E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    Return "Installazione di impianto di ventilazione meccanica controllata"
                Case E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                    Return "Valutazione della prestazione energetica dell'edificio senza serra solare"
                Case E_TIPO_SOSTITUZIONES.RELAMPING
                    Return "Relamping dell'impianto di illuminazione"
                Case E_TIPO_SOSTITUZIONES.SCHEDULING
                    ' For usage profiles, DescDopo carries a custom title, with a fixed fallback
                    ' when it is empty.
                    If Me.DescDopo = "" Then
                        Return "Profili di uso"
                    Else
                        Return Me.DescDopo
                    End If
                Case E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                    ' DescPrima is appended as is. When it is empty, the label ends with the
                    ' trailing space.
                    Return "Sostituzione pompa di circolazione " & Me.DescPrima
                Case E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    Return "Installazione di pellicole solari"
                Case E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                    Return "Sostituzione delle schermature mobili"
                Case E_TIPO_SOSTITUZIONES.E_CHIUSURE
                    Return "Sostituzione delle chiusure oscuranti"
                Case E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                    Return "Installazione sistema di contabilizzazione"
                Case E_TIPO_SOSTITUZIONES.E_UTA
                    If Me.DescPrima <> "" AndAlso Me.DescDopo <> "" Then
                        Return String.Format("[{0}] {1} [{2}]", Me.DescPrima, ChrW(8594), Me.DescDopo)
                    Else
                        Return "Sostituzione UTA"
                    End If
                Case E_TIPO_SOSTITUZIONES.E_BACS
                    Return "Installazione sistemi BACS"
                Case E_TIPO_SOSTITUZIONES.E_COLONNINA
                    Return "Installazione colonnina di ricarica"
                Case E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                    Return "Eliminazione barriere architettoniche"
                Case E_TIPO_SOSTITUZIONES.E_VARIANTE
                    ' For a variant, the whole label is DescDopo, which may be Nothing for a
                    ' measure that has never been described.
                    Return Me.DescDopo
                Case Else
                    ' NESSUNO and every explicitly numbered kind from 21 upward have no label
                    ' here.
                    Return String.Empty
            End Select
        End Get
    End Property

    ''' <summary>
    ''' ReadXml reads Tipo before any kind-specific block, and those blocks test it. Changing Tipo
    ''' after loading does not bring back the settings that were skipped while reading.
    ''' </summary>
    Public Property Tipo() As E_TIPO_SOSTITUZIONES
    ''' <summary>
    ''' Short category name, without the before and after descriptions that TestoSostituzione adds.
    ''' For a variant it is an empty string, while TestoSostituzione returns DescDopo.
    ''' </summary>
    Public ReadOnly Property TipoITA() As String
        Get
            Select Case Me.Tipo
                Case E_TIPO_SOSTITUZIONES.E_STRUTTURA, E_TIPO_SOSTITUZIONES.E_RIQUALIFICAZIONE, E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    Return "Strutture"
                Case E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    Dim res As String = "Pannelli solari "
                    Select Case Me.SottoTipo
                        Case E_SOTTOTIPO.SolareTermo
                            res &= "termici"
                        Case E_SOTTOTIPO.SolareFoto
                            res &= "fotovoltaici"
                        Case Else
                            res &= "termici e/o fotovoltaici"
                    End Select
                    Return res
                Case E_TIPO_SOSTITUZIONES.E_VALVOLE
                    Return "Valvole di termoregolazione"
                Case E_TIPO_SOSTITUZIONES.E_GENERATORE
                    Return "Generatori di calore"
                Case E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                    Return "Impianto di ventilazione meccanica controllata"
                Case E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI
                    Return "Valutazione della prestazione energetica dell'edificio senza serra solare"
                Case E_TIPO_SOSTITUZIONES.RELAMPING
                    Return "Relamping dell'impianto di illuminazione"
                Case E_TIPO_SOSTITUZIONES.SCHEDULING
                    If Me.DescDopo = "" Then
                        Return "Profili di uso"
                    Else
                        Return Me.DescDopo
                    End If
                Case E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                    Return "Pompa di circolazione"
                Case E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    Return "Pellicole solari"
                Case E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                    Return "Schermature mobili"
                Case E_TIPO_SOSTITUZIONES.E_CHIUSURE
                    Return "Chiusure oscuranti"
                Case E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                    Return "Sistema di contabilizzazione"
                Case E_TIPO_SOSTITUZIONES.E_UTA
                    Return "UTA"
                Case E_TIPO_SOSTITUZIONES.E_BACS
                    Return "Sistemi BACS"
                Case E_TIPO_SOSTITUZIONES.E_COLONNINA
                    Return "Colonnina di ricarica"
                Case E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                    Return "Barriere architettoniche"
                Case E_TIPO_SOSTITUZIONES.E_VARIANTE
                    Return ""
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property
    ''' <summary>
    ''' A state key. The generator-removal helper uses it to delete generator records and matching
    ''' accumulators, and falls back to the plant's own Stato when this is empty.
    ''' </summary>
    Public Property StatoGeneratori() As String = ""
    ''' <summary>
    ''' in caso di sostituzione pannelli solari indica se effettuata con pannello fotovoltaico o termico
    ''' </summary>
    Public Enum E_SOTTOTIPO
        NonAssegnato = 0
        SolareFotoTermo = 1
        SolareTermo = 2
        SolareFoto = 3
    End Enum
    ''' <summary>
    ''' Saved as "st" only when it differs from NonAssegnato. For solar measures, ReadXml ignores
    ''' the saved value at the end and derives the subtype from which solar GUIDs are filled.
    ''' </summary>
    Public Property SottoTipo() As E_SOTTOTIPO = E_SOTTOTIPO.NonAssegnato
    ' used by 021 ctrDispersioni.UsoElencoGenerico.vb: its bonus-fiscali list (Select Case on Tipo) shows as child nodes the measures
    ' that install no product of their own, i.e. Tipo 0 (E_STRUTTURA): the structure replacements that ctrDispersioni.BonusFiscaliEnum
    ' creates and InterventiBonusFiscali edits.
    Public Enum E_TIPO_PRODOTTO
        nessuna = 0
    End Enum

    ''' <summary>
    ''' SolareFotoTermo counts as both thermal and photovoltaic, so this and isSolareFotovoltaico
    ''' can both be True.
    ''' </summary>
    Public ReadOnly Property isSolareTermico() As Boolean
        Get
            Return SottoTipo = E_SOTTOTIPO.SolareFotoTermo OrElse SottoTipo = E_SOTTOTIPO.SolareTermo
        End Get
    End Property
    Public ReadOnly Property isSolareFotovoltaico() As Boolean
        Get
            Return SottoTipo = E_SOTTOTIPO.SolareFotoTermo OrElse SottoTipo = E_SOTTOTIPO.SolareFoto
        End Get
    End Property
    ''' <summary>
    ''' State key for solar installations. It goes into the solar file names and is compared with
    ''' accumulator Stato values. DuplicaAccessori_InstallazioneSolareTermicoFotovoltaico_2013
    ''' replaces it with a fresh GUID.
    ''' </summary>
    Public Property StatoImpianto() As String = ""
    ''' <summary>
    ''' Full path of the valve data file. RemoveAccessori_InstallazioneValvole deletes it, and
    ''' DuplicaAccessori_InstallazioneValvole points the copy at a newly named file.
    ''' </summary>
    Public Property fileValvoleRegolazione() As String = ""

    ''' <summary>
    ''' Saved as "cc" = "1" only when True. ReadXml resets it to False when the element is absent.
    ''' SostituisciUnaStruttura clears its own copy of the flag when the replacement is a window,
    ''' ground structure or thermal bridge.
    ''' </summary>
    Public Property CambiaColore() As Boolean
    ''' <summary>
    ''' Index 0, 1 or 2 into the chiaro/medio/scuro wording of TestoSostituzione. It is saved
    ''' unconditionally as "nc".
    ''' </summary>
    Public Property NuovoColore() As Integer
    Public Property CambiaArea() As Boolean
    ''' <summary>
    ''' SostituisciUnaStruttura divides this by 100 to get the value it passes as angolo. For
    ''' example, 45 becomes 0.45. It is saved as "nw" only when nonzero.
    ''' </summary>
    Public Property NuovaArea() As Double

    ''' <summary>
    ''' Saved as "ci" = "1" only when True and passed straight through to Sostituisci.
    ''' </summary>
    Public Property CappottoInterno() As Boolean

    ''' <summary>
    ''' Saved as "va" only when nonzero. ReadXml resets it to 0 when the element is absent.
    ''' </summary>
    Public Property VariazioneSupUtile() As Double

    ''' <summary>
    ''' Sign convention used by SostituisciUnaStruttura. A positive value is looked up as an opaque
    ''' structure, a negative one as a precalculated structure by its absolute value, and 0 means no
    ''' structure on that side. The default -1 marks an unset value.
    ''' </summary>
    Public Property IdPrima() As Long = -1
    Public Property IdDopo() As Long = -1
    ''' <summary>
    ''' Neither WriteXml nor ReadXml touches this, so it is lost on a save and reload and comes back
    ''' False. Only Clone carries it over.
    ''' </summary>
    Public Property SostituzioneDaDefinire() As Boolean

    ' used by 021 FrmStampaAutomatica.AllegatiRelazione.vb, which collects the structures a structure measure leaves in place
    ''' <summary>
    ''' What a structure measure does to the structure IdPrima, as the data of the measure tell it: IdDopo 0 removes
    ''' it with no replacement (ctrConfrontaIntervento's "elimina struttura"), any other IdDopo replaces it (a negative
    ''' one with a precalculated structure). A measure still to be defined, or with no IdDopo chosen (IdDopo left at
    ''' -1, as frmInserisciStruttura creates it), names no structure after the works and is not relevant.
    ''' </summary>
    Public Enum E_AZIONE
        NON_RILEVANTE
        SOSTITUZIONE
        ELIMINAZIONE
    End Enum
    Public ReadOnly Property Azione() As E_AZIONE
        Get
            ' The pending check comes first. A measure still to be defined is therefore
            ' NON_RILEVANTE even when IdDopo is 0. Traced: pending False with IdDopo 0 gives
            ' ELIMINAZIONE, and IdDopo 7 gives SOSTITUZIONE.
            If Me.SostituzioneDaDefinire OrElse Me.IdDopo = -1 Then Return E_AZIONE.NON_RILEVANTE
            If Me.IdDopo = 0 Then Return E_AZIONE.ELIMINAZIONE
            Return E_AZIONE.SOSTITUZIONE
        End Get
    End Property

    ''' <summary>
    ''' Text for the before and after sides used in the labels. DescDopo also serves as the whole
    ''' label for usage profiles and variants.
    ''' </summary>
    Public Property DescPrima() As String
    Public Property DescDopo() As String
    Public Property Descrizione() As String
    ''' <summary>
    ''' Written only when True. When the element is absent, ReadXml leaves the value untouched,
    ''' which is False on a new instance. This differs from the short flags, which ReadXml resets
    ''' explicitly.
    ''' </summary>
    Public Property Attiva() As Boolean



    ''' <summary>
    ''' Uses the same optional pattern as Attiva: written only when True and read only if present.
    ''' </summary>
    Public Property SostituzioneValida() As Boolean
    Public Property TipoStruttura() As E_TIPO_STRUTTURAS

    ''' <summary>
    ''' Gives a plural label for the nine concrete structure kinds. The two "nonusare" members and
    ''' every explicitly numbered kind from 11 upward give an empty string.
    ''' </summary>
    Public ReadOnly Property TipoStrutturaITA() As String
        Get
            Select Case Me.TipoStruttura
                Case E_TIPO_STRUTTURAS.E_CASSONETTO
                    Return "Cassonetti"
                Case E_TIPO_STRUTTURAS.E_COPERTURA
                    Return "Coperture"
                Case E_TIPO_STRUTTURAS.E_FINESTRA
                    Return "Serramenti" 'Finestre 
                Case E_TIPO_STRUTTURAS.E_PARETE
                    Return "Pareti"
                Case E_TIPO_STRUTTURAS.E_PAVIMENTO
                    Return "Pavimenti"
                Case E_TIPO_STRUTTURAS.E_PONTE
                    Return "Ponti termici"
                Case E_TIPO_STRUTTURAS.E_PORTA
                    Return "Porte"
                Case E_TIPO_STRUTTURAS.E_SOFFITTO
                    Return "Soffitti"
                Case E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                    Return "Strutture verso terreno"
                Case Else
                    Return ""
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Lives on the measure, not on CostoIntervento, but is saved inside the cost block, between
    ''' "Costo" and "CostoFisso".
    ''' </summary>
    Public Property CostoOutput As Single
    ''' <summary>
    ''' ReadXml replaces this with a new instance before filling it, so nothing from an earlier load
    ''' survives. Clone gives the copy its own clone.
    ''' </summary>
    Public Property CostoIntervento() As New clCostoIntervento
    Public Property Area() As Single
    ''' <summary>
    ''' Serve per memorizzare la trasmittanza termica utile di uno scenario nel caso l'intervento riguardi un solo tipo di struttura
    ''' per scopi grafici
    ''' </summary>
    Public Property Uprima() As Single
    Public Property Udopo() As Single
    ''' <summary>
    ''' Saved unconditionally as "Numero". NumeroBatterie ("numb") and NumeroColonnine ("numc") are
    ''' saved only when greater than 0, so they read back as 0 when the element is missing.
    ''' </summary>
    Public Property NumeroFinestre() As Integer
    Public Property NumeroBatterie() As Integer
    Public Property NumeroColonnine() As Integer
    ''' <summary>
    ''' Read as a pair: ReadXml reads GUIDCentraleNuova straight after finding this element.
    ''' </summary>
    Public Property GUIDCentraleDaSostuire() As String
    ''' <summary>
    ''' The constructor fills this with a fresh GUID. The removal helpers use it to find the plant,
    ''' or the UTA, that the measure added.
    ''' </summary>
    Public Property GUIDCentraleNuova() As String
    ''' <summary>
    ''' Read as a pair after "GUIDSolareFoto". At the end of ReadXml, which of the two is filled
    ''' decides SottoTipo for solar measures.
    ''' </summary>
    Public Property GUIDSolareTermico() As String
    Public Property GUIDSolareFoto() As String
    Public Property GUIDAccumulo() As String
    Public Property Note() As String


    ''' <summary>
    ''' Saved through Str as the member's number and read back through Val, so the member order is
    ''' part of the saved format.
    ''' </summary>
    Public Enum E_TIPOLOGIA_RELAMPING
        INCANDESCENZA
        ALOGENE
        FLUORESCENIT
        MERCURIO
        IODURI
        SODIO_BASSA_PRESSIONE
        SODIO_ALTA_PRESSIONE
        INDUZIONE
        LED
    End Enum

    Public Property Relamping_Interno() As Boolean
    ''' <summary>
    ''' Indica lo stato di fatto 
    ''' </summary>
    Public Property Relamping_Interno_StatoDiFatto() As E_TIPOLOGIA_RELAMPING
    Public Property Relamping_Interno_New() As E_TIPOLOGIA_RELAMPING
    ''' <summary>
    ''' Indica la configurazione dopo la sostituzione
    ''' 0-non rilevabile
    ''' 1=piantone,2 plafoniera,3 faretto,4 binario a sospensione,5 controsoffitto, 6 proiettore
    ''' </summary>
    Public Property Relamping_Interno_Efficienza_Prima() As Double
    Public Property Relamping_Interno_Efficienza_Dopo() As Double
    Public Property Relamping_Esterno() As Boolean
    Public Property Relamping_Esterno_StatoDiFatto() As E_TIPOLOGIA_RELAMPING
    Public Property Relamping_Esterno_New() As E_TIPOLOGIA_RELAMPING
    Public Property Relamping_Esterno_Efficienza_Prima() As Double
    Public Property Relamping_Esterno_Efficienza_Dopo() As Double
    Public Property Relamping_SistemaControllo_IlluminazioneArtificiale_Interno() As Integer
    Public Property Relamping_SistemaControlloPresenza_Interno() As Integer
    Public Property GUIDZONA() As String
    ''' <summary>
    ''' Scenario calculation inputs. They are saved only when Tipo is SCHEDULING, but the object is
    ''' always allocated and cloned.
    ''' </summary>
    Public Property inEN_ISO_DIS_52016() As New clZR_INPUT_EN_ISO_DIS_52016
    ''' <summary>
    ''' These four pump settings are saved only for E_POMPE_CIRCOLAZIONE, the two GUIDs under the
    ''' short names "SIH" and "SIC".
    ''' </summary>
    Public Property GUIDSI_H_DaSostituire() As String
    Public Property GUIDSI_C_DaSostituire() As String
    Public Property Ausiliari_Funzionamento() As Integer
    Public Property Ausiliari_Potenza() As Double
    ''' <summary>
    ''' The kind-specific objects are created with the instance, so ReadXml can fill their fields
    ''' directly. Clone gives each copy its own instance.
    ''' </summary>
    Public Property Pellicola() As New ApplicazionePellicola
    Public Property Schermatura() As New SostituzioneSchermatura
    Public Property Chiusura() As New SostituzioneChiusura
    Public Property VentilazioneGenerale() As String = ""
    ''' <summary>
    ''' Reads and writes its own elements inline in the measure's element, between the ventilation
    ''' and variant blocks.
    ''' </summary>
    Public Property BACS() As New BACS.BACS
    ''' <summary>
    ''' Contiene il nome del file di progetto che lo descrive
    ''' </summary>
    Public Property FileProgetto() As String = ""
    ''' <summary>
    ''' Saved unconditionally. It is the first condition checked by ControllaCostoCIC.
    ''' </summary>
    Public Property computoDettagliato() As Boolean = False
    ''' <summary>
    ''' Used for E_STRUTTURA_ZNR, where it is saved as repeated "btrx" blocks. ReadXml replaces it
    ''' with a new collection for that kind.
    ''' </summary>
    Public Property BtrxZNR() As New SostituzioniBtrx

    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        ' Returning Nothing is the usual IXmlSerializable answer. The format is defined only by
        ' the element sequence of ReadXml and WriteXml.
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the elements strictly in the order WriteXml writes them. Elements that are always
    ''' written are read unconditionally. Optional ones are read only when reader.Name already shows
    ''' them, and the kind-specific blocks are read only when the Tipo already loaded matches.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' With Resume Next, a conversion or name mismatch skips only the failing statement. The
        ' property keeps its previous value and reading goes on with the next statement.
        On Error Resume Next
        Me.Descrizione = reader.ReadElementString("Descrizione")
        If reader.Name = "Attiva" Then
            ' WriteXml turns the Boolean into "True", and the implicit conversion turns that text
            ' back into a Boolean.
            Me.Attiva = reader.ReadElementString("Attiva")
        End If

        Me.IdPrima = reader.ReadElementString("IdPrima")
        Me.IdDopo = reader.ReadElementString("IdDopo")
        Me.DescPrima = reader.ReadElementString("DescPrima")
        Me.DescDopo = reader.ReadElementString("DescDopo")
        ' Read before every kind-specific branch below, as the integer text of the enum value.
        Me.Tipo = reader.ReadElementString("Tipo")
        Me.TipoStruttura = reader.ReadElementString("TipoStruttura")
        If reader.Name = "st" Then
            ' Absent when the measure was saved with NonAssegnato.
            Me.SottoTipo = Val(reader.ReadElementString("st"))
        End If

        ' Starting from a new cost object keeps values from an earlier read out of this one.
        Me.CostoIntervento = New clCostoIntervento

        With Me.CostoIntervento
            ' Str writes a "." decimal with a leading space for non-negative values, and Val
            ' ignores the space and always reads "." as the decimal. For example, " 12.5" reads
            ' back as 12.5 whatever the culture.
            .CostoUnitario = Val(reader.ReadElementString("Costo"))
            If reader.Name = "CostoOutput" Then
                ' Inside the With block, but it sets the measure's own CostoOutput.
                Me.CostoOutput = Val(reader.ReadElementString("CostoOutput"))
            End If
            If reader.Name = "CostoFisso" Then
                .CostoAggiuntivo = Val(reader.ReadElementString("CostoFisso"))
            End If
            If reader.Name = "CostoFisso2" Then
                .CostoElemento = Val(reader.ReadElementString("CostoFisso2"))
            End If
            If reader.Name = "Quantita" Then
                .Quantita = Val(reader.ReadElementString("Quantita"))
                ' A quantity of 0 is stored as 1. If the element is missing, Quantita keeps the
                ' default of the new cost object.
                If .Quantita = 0 Then
                    .Quantita = 1
                End If
            End If
            If reader.Name = "CategoriaMiTE" Then
                .CategoriaMiTE = reader.ReadElementString("CategoriaMiTE")
            End If
            If reader.Name = "CostoNonMiTE" Then
                .CostoNonMiTE = Val(reader.ReadElementString("CostoNonMiTE"))
            End If
            If reader.Name = "IVA" Then
                .IVA = Val(reader.ReadElementString("IVA"))
            End If

        End With

        If reader.Name = "Area" Then
            Me.Area = Val(reader.ReadElementString("Area"))
        End If
        If reader.Name = "Numero" Then
            Me.NumeroFinestre = reader.ReadElementString("Numero")
        End If
        If reader.Name = "numb" Then
            Me.NumeroBatterie = reader.ReadElementString
        End If
        If reader.Name = "numc" Then
            Me.NumeroColonnine = reader.ReadElementString
        End If
        ' These elements are read only to move the reader past them. Their values are discarded,
        ' and WriteXml does not produce them.
        If reader.Name = "AlMetroQuadro" Then
            reader.ReadElementString("AlMetroQuadro")
        End If
        If reader.Name = "CostoFissoPerSingoloSerramento" Then
            reader.ReadElementString("CostoFissoPerSingoloSerramento")
        End If

        If reader.Name = "SostituzioneValida" Then
            Me.SostituzioneValida = reader.ReadElementString("SostituzioneValida")
        End If
        If reader.Name = "Uprima" Then
            Me.Uprima = Val(reader.ReadElementString("Uprima"))
        End If
        If reader.Name = "Udopo" Then
            Me.Udopo = Val(reader.ReadElementString("Udopo"))
        End If
        ' Read only to move the reader past them, like the cost flags above. The loops consume any
        ' number of repeated GUID elements.
        If reader.Name = "PNprima" Then
            reader.ReadElementString("PNprima")
        End If
        If reader.Name = "PNdopo" Then
            reader.ReadElementString("PNdopo")
        End If
        While reader.Name = "GUID_XML_RISC"
            reader.ReadElementString("GUID_XML_RISC")
        End While
        While reader.Name = "GUID_XML_ACS"
            reader.ReadElementString("GUID_XML_ACS")
        End While
        If reader.Name = "StatoGeneratori" Then
            Me.StatoGeneratori = reader.ReadElementString("StatoGeneratori")
        End If
        If reader.Name = "StatoImpianto" Then
            Me.StatoImpianto = reader.ReadElementString("StatoImpianto")
        End If
        If reader.Name = "fileValvoleRegolazione" Then
            Me.fileValvoleRegolazione = reader.ReadElementString("fileValvoleRegolazione")
        End If

        If reader.Name = "GUIDCentraleDaSostuire" Then
            Me.GUIDCentraleDaSostuire = reader.ReadElementString("GUIDCentraleDaSostuire")
            ' Read without a presence check. A missing "GUIDCentraleNuova" makes this call fail,
            ' and the property keeps its constructor GUID.
            Me.GUIDCentraleNuova = reader.ReadElementString("GUIDCentraleNuova")
        End If
        If reader.Name = "GUIDSolareFoto" Then
            Me.GUIDSolareFoto = reader.ReadElementString("GUIDSolareFoto")
            Me.GUIDSolareTermico = reader.ReadElementString("GUIDSolareTermico")
        End If
        If reader.Name = "GUIDAccumulo" Then
            Me.GUIDAccumulo = reader.ReadElementString("GUIDAccumulo")
        End If
        If reader.Name = "Note" Then
            Me.Note = reader.ReadElementString("Note")

        End If
        If reader.Name = "CostoManutenzione" Then
            reader.ReadElementString("CostoManutenzione")
        End If


        ' The whole lighting block is keyed on its first element. Its twelve elements follow in
        ' the fixed order WriteXml uses: seven for the interior, then five for the exterior.
        If reader.Name = "Relamping_Interno_Efficienza_Prima" Then
            Me.Relamping_Interno_Efficienza_Prima = Val(reader.ReadElementString("Relamping_Interno_Efficienza_Prima"))
            Me.Relamping_Interno_Efficienza_Dopo = Val(reader.ReadElementString("Relamping_Interno_Efficienza_Dopo"))
            ' Enum values come back through Val because WriteXml wrote them with Str as numbers.
            Me.Relamping_Interno_New = Val(reader.ReadElementString("Relamping_Interno_New"))
            Me.Relamping_Interno_StatoDiFatto = Val(reader.ReadElementString("Relamping_Interno_StatoDiFatto"))
            Me.Relamping_Interno = reader.ReadElementString("Relamping_Interno")
            Me.Relamping_SistemaControlloPresenza_Interno = reader.ReadElementString("Relamping_SistemaControlloPresenza_Interno")
            Me.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno = reader.ReadElementString("Relamping_SistemaControllo_IlluminazioneArtificiale_Interno")

            Me.Relamping_Esterno_Efficienza_Prima = Val(reader.ReadElementString("Relamping_Esterno_Efficienza_Prima"))
            Me.Relamping_Esterno_Efficienza_Dopo = Val(reader.ReadElementString("Relamping_Esterno_Efficienza_Dopo"))
            Me.Relamping_Esterno_New = Val(reader.ReadElementString("Relamping_Esterno_New"))
            Me.Relamping_Esterno_StatoDiFatto = Val(reader.ReadElementString("Relamping_Esterno_StatoDiFatto"))
            Me.Relamping_Esterno = reader.ReadElementString("Relamping_Esterno")
        End If

        If reader.Name = "GUID_Madre" Then
            Me.GUID_Madre = reader.ReadElementString("GUID_Madre")
        End If
        If reader.Name = "LimitaT" Then
            Me.LimitaT = reader.ReadElementString("LimitaT")
            ' Read only after LimitaT, because WriteXml writes the two together.
            Me.LimitaTValore = Val(reader.ReadElementString("LimitaTValore"))
        End If
        If reader.Name = "GUID" Then
            Me.GUID = reader.ReadElementString("GUID")
        End If
        If reader.Name = "GUIDZ" Then
            Me.GUIDZONA = reader.ReadElementString("GUIDZ")
        End If
        If reader.Name = "cc" Then
            ' Short flags are written only as "1" when set. Here absence explicitly resets the
            ' flag to False, so reading into a reused instance cannot keep an old True.
            Me.CambiaColore = reader.ReadElementString("cc") = "1"
        Else
            Me.CambiaColore = False
        End If
        If reader.Name = "nc" Then
            ' Written unconditionally, even when "cc" is absent.
            Me.NuovoColore = reader.ReadElementString("nc")
        End If

        If reader.Name = "na" Then
            ' "na" holds the CambiaArea flag and "nw" holds the NuovaArea value. Both are reset
            ' when absent, to False and 0.
            Me.CambiaArea = reader.ReadElementString = "1"
        Else
            Me.CambiaArea = False
        End If
        If reader.Name = "nw" Then
            Me.NuovaArea = Val(reader.ReadElementString())
        Else
            Me.NuovaArea = 0
        End If
        If reader.Name = "ci" Then
            Me.CappottoInterno = reader.ReadElementString() = "1"
        Else
            Me.CappottoInterno = False
        End If
        If reader.Name = "va" Then
            Me.VariazioneSupUtile = Val(reader.ReadElementString())
        Else
            Me.VariazioneSupUtile = 0
        End If
        ' Each kind-specific block mirrors the one in WriteXml and is read only for that kind.
        ' Inside a block every element is optional.
        If Me.Tipo = E_TIPO_SOSTITUZIONES.SCHEDULING Then
            If reader.Name = "dt" Then
                Me.inEN_ISO_DIS_52016.boolDatiTailored = reader.ReadElementString("dt")
            End If
            If reader.Name = "k_int" Then
                Me.inEN_ISO_DIS_52016.k_int = Val(reader.ReadElementString("k_int"))
            End If
            If reader.Name = "Fiset_min" Then
                Me.inEN_ISO_DIS_52016.Fiset_min = Val(reader.ReadElementString("Fiset_min"))
            End If
            If reader.Name = "Fiset_max" Then
                Me.inEN_ISO_DIS_52016.Fiset_max = Val(reader.ReadElementString("Fiset_max"))
            End If
            If reader.Name = "f_int" Then
                Me.inEN_ISO_DIS_52016.f_int_c = Val(reader.ReadElementString("f_int"))
            End If
            If reader.Name = "f_sol" Then
                Me.inEN_ISO_DIS_52016.f_sol_c = Val(reader.ReadElementString("f_sol"))
            End If
            If reader.Name = "f_H" Then
                Me.inEN_ISO_DIS_52016.f_H_c = Val(reader.ReadElementString("f_H"))
            End If
            If reader.Name = "f_C" Then
                Me.inEN_ISO_DIS_52016.f_C_c = Val(reader.ReadElementString("f_C"))
            End If

            If reader.Name = "ffV" Then
                Me.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = Val(reader.ReadElementString("ffV"))
            End If
            If reader.Name = "ffVum" Then
                ' WriteXml writes the unit fields without Str, but Val reads an integer text the
                ' same way.
                Me.inEN_ISO_DIS_52016.UMVent = Val(reader.ReadElementString("ffVum"))
            End If
            If reader.Name = "ffG" Then
                Me.inEN_ISO_DIS_52016.FreeFloatingIGains_w = Val(reader.ReadElementString("ffG"))
            End If
            If reader.Name = "ffGum" Then
                Me.inEN_ISO_DIS_52016.UMIGains = Val(reader.ReadElementString("ffGum"))
            End If
            If reader.Name = "ffM" Then
                Me.inEN_ISO_DIS_52016.FreeFloatingMoisture = Val(reader.ReadElementString("ffM"))
            End If
            If reader.Name = "auto" Then
                Me.inEN_ISO_DIS_52016.CalcoloAutomatico = reader.ReadElementString("auto")
            End If
        End If
        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
            If reader.Name = "SIH" Then
                Me.GUIDSI_H_DaSostituire = reader.ReadElementString("SIH")
            End If

            If reader.Name = "SIC" Then
                Me.GUIDSI_C_DaSostituire = reader.ReadElementString("SIC")
            End If
            If reader.Name = "Ausiliari_Funzionamento" Then
                Me.Ausiliari_Funzionamento = Val(reader.ReadElementString("Ausiliari_Funzionamento"))
            End If
            If reader.Name = "Ausiliari_Potenza" Then
                Me.Ausiliari_Potenza = Val(reader.ReadElementString("Ausiliari_Potenza"))
            End If
        End If
        If Tipo = E_TIPO_SOSTITUZIONES.E_PELLICOLE Then
            If reader.Name = "Ggln_Fisso" Then
                Me.Pellicola.Ggln_Fisso = reader.ReadElementString("Ggln_Fisso")
            End If
            If reader.Name = "Ggln" Then
                Me.Pellicola.Ggln = Val(reader.ReadElementString("Ggln"))
            End If
            If reader.Name = "Ggln_Perc" Then
                Me.Pellicola.Ggln_Percentuale = Val(reader.ReadElementString("Ggln_Perc"))
            End If
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then
            If reader.Name = "TipoSchermatura" Then
                Me.Schermatura.TipoSchermatura = Val(reader.ReadElementString("TipoSchermatura"))
            End If
            If reader.Name = "TipoTenda" Then
                Me.Schermatura.TipoTenda = Val(reader.ReadElementString("TipoTenda"))
            End If
            If reader.Name = "PosizioneTenda" Then
                Me.Schermatura.PosizioneTenda = Val(reader.ReadElementString("PosizioneTenda"))
            End If
            If reader.Name = "CoefficienteTrasmissione" Then
                Me.Schermatura.CoefficienteTrasmissione = Val(reader.ReadElementString("CoefficienteTrasmissione"))
            End If
            If reader.Name = "PosizioneSchermatura" Then
                Me.Schermatura.PosizioneSchermatura = Val(reader.ReadElementString("PosizioneSchermatura"))
            End If
            If reader.Name = "Colore" Then
                Me.Schermatura.Colore = Val(reader.ReadElementString("Colore"))
            End If
            If reader.Name = "Trasparenza" Then
                Me.Schermatura.Trasparenza = Val(reader.ReadElementString("Trasparenza"))
            End If
            If reader.Name = "ControlloSchermatura" Then
                Me.Schermatura.ControlloSchermatura = reader.ReadElementString("ControlloSchermatura")
            End If
        End If
        If Me.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE Then
            If reader.Name = "TipoTapparella" Then
                Me.Chiusura.TipoTapparella = Val(reader.ReadElementString("TipoTapparella"))
            End If
            If reader.Name = "Permeabilita" Then
                Me.Chiusura.Permeabilita = Val(reader.ReadElementString("Permeabilita"))
            End If

            If reader.Name = "Fshut" Then
                Me.Chiusura.Fshut = Val(reader.ReadElementString("Fshut"))
            End If


            If reader.Name = "DR" Then
                Me.Chiusura.DR = Val(reader.ReadElementString("DR"))
            End If

        End If
        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA Then
            If reader.Name = "VentilazioneGenerale" Then
                Me.VentilazioneGenerale = reader.ReadElementString("VentilazioneGenerale")
            End If
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_BACS Then
            ' Must stay at this position, because BACS.ReadXml consumes its own elements from the
            ' current reader position.
            Me.BACS.ReadXml(reader)
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_VARIANTE Then
            If reader.Name = "FileProgetto" Then
                Me.FileProgetto = reader.ReadElementString("FileProgetto")
            End If
        End If

        If reader.Name = "tes" Then
            ' ReadElementString without a name reads whatever element is current, which was just
            ' checked to be "tes".
            Me.EstensioneIntervento = reader.ReadElementString
        Else
            Me.EstensioneIntervento = E_AZIONE_INTERVENTO.Tutto
        End If
        ' A wrapper "es" with one "s" child per string. WriteXml omits it for an empty or missing
        ' list, so an empty Estensione comes back unchanged, which is Nothing on a new instance.
        If reader.Name = "es" Then
            Me.Estensione = New List(Of String)
            reader.ReadStartElement("es")
            While reader.Name = "s"
                Me.Estensione.Add(reader.ReadElementString)
            End While
            reader.ReadEndElement()
        End If

        If reader.Name = "computoDettagliato" Then
            Me.computoDettagliato = reader.ReadElementString("computoDettagliato")
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
            Me.BtrxZNR = New SostituzioniBtrx
            ' Each "btrx" block holds exactly "i", "a" and "b" in that order. The loop stops at
            ' the first element with another name.
            While reader.Name = "btrx"
                reader.ReadStartElement("btrx")
                Dim sos As New SostituzioneBtrx
                sos.IDZona = reader.ReadElementString("i")
                sos.listindexAmbienteConfinante = reader.ReadElementString("a")
                sos.Btr_x_input = Val(reader.ReadElementString("b"))
                Me.BtrxZNR.Add(sos)
                reader.ReadEndElement()

            End While
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then
            ' Overrides any saved "st". Both GUIDs filled gives SolareFotoTermo, only the thermal
            ' one gives SolareTermo, and only the photovoltaic one gives SolareFoto. When neither
            ' is filled, whether empty or missing, the result is also SolareFotoTermo.
            If Me.GUIDSolareTermico <> "" AndAlso Me.GUIDSolareFoto <> "" Then
                Me.SottoTipo = E_SOTTOTIPO.SolareFotoTermo
            Else
                If Me.GUIDSolareTermico <> "" AndAlso Me.GUIDSolareFoto = "" Then
                    Me.SottoTipo = E_SOTTOTIPO.SolareTermo
                Else
                    If Me.GUIDSolareTermico = "" AndAlso Me.GUIDSolareFoto <> "" Then
                        Me.SottoTipo = E_SOTTOTIPO.SolareFoto
                    Else
                        Me.SottoTipo = E_SOTTOTIPO.SolareFotoTermo
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' Writes the fixed element sequence that ReadXml expects. Adding, removing or reordering an
    ''' element here needs the same change in ReadXml, or every element after it will be missed on
    ''' reading.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        ' A failing write skips only that element and the rest are still written.
        On Error Resume Next

        writer.WriteElementString("Descrizione", Me.Descrizione)
        If Me.Attiva Then
            writer.WriteElementString("Attiva", Me.Attiva)
        End If
        writer.WriteElementString("IdPrima", Me.IdPrima)
        writer.WriteElementString("IdDopo", Me.IdDopo)
        writer.WriteElementString("DescPrima", Me.DescPrima)
        writer.WriteElementString("DescDopo", Me.DescDopo)
        ' Tipo and TipoStruttura are written as their integer values through implicit conversion.
        writer.WriteElementString("Tipo", Me.Tipo)
        writer.WriteElementString("TipoStruttura", Me.TipoStruttura)
        If Me.SottoTipo <> E_SOTTOTIPO.NonAssegnato Then
            ' Omitted for NonAssegnato. For solar measures ReadXml derives the subtype anyway.
            writer.WriteElementString("st", CInt(Me.SottoTipo).ToString)
        End If


        With Me.CostoIntervento
            ' Str keeps the text culture-independent, with a "." decimal and a leading space for
            ' values of 0 or more. For example, Str(12.5) gives " 12.5", and Val reads it back.
            writer.WriteElementString("Costo", Str(.CostoUnitario))
            writer.WriteElementString("CostoOutput", Str(Me.CostoOutput))
            writer.WriteElementString("CostoFisso", Str(.CostoAggiuntivo))
            writer.WriteElementString("CostoFisso2", Str(.CostoElemento))
            writer.WriteElementString("Quantita", Str(.Quantita))
            ' Written as an integer. ReadXml assigns the text back through implicit conversion.
            writer.WriteElementString("CategoriaMiTE", CInt(.CategoriaMiTE))
            writer.WriteElementString("CostoNonMiTE", Str(.CostoNonMiTE))
            writer.WriteElementString("IVA", Str(.IVA))
        End With

        writer.WriteElementString("Area", Str(Me.Area))
        writer.WriteElementString("Numero", Me.NumeroFinestre)
        ' The counts of batteries and charging points are written only when positive, so ReadXml
        ' leaves them at 0 when they are missing.
        If Me.NumeroBatterie > 0 Then
            writer.WriteElementString("numb", Me.NumeroBatterie)
        End If
        If Me.NumeroColonnine > 0 Then
            writer.WriteElementString("numc", Me.NumeroColonnine)
        End If

        If Me.SostituzioneValida Then
            writer.WriteElementString("SostituzioneValida", Me.SostituzioneValida)
        End If
        writer.WriteElementString("Uprima", Str(Me.Uprima))
        writer.WriteElementString("Udopo", Str(Me.Udopo))
        writer.WriteElementString("StatoGeneratori", Me.StatoGeneratori)
        writer.WriteElementString("StatoImpianto", Me.StatoImpianto)
        writer.WriteElementString("fileValvoleRegolazione", Me.fileValvoleRegolazione)

        ' GUIDCentraleNuova must immediately follow GUIDCentraleDaSostuire, because ReadXml reads
        ' it as the second element of the pair.
        writer.WriteElementString("GUIDCentraleDaSostuire", Me.GUIDCentraleDaSostuire)
        writer.WriteElementString("GUIDCentraleNuova", Me.GUIDCentraleNuova)
        writer.WriteElementString("GUIDSolareFoto", Me.GUIDSolareFoto)
        writer.WriteElementString("GUIDSolareTermico", Me.GUIDSolareTermico)
        writer.WriteElementString("GUIDAccumulo", Me.GUIDAccumulo)
        writer.WriteElementString("Note", Me.Note)
        ' The twelve lighting elements are written unconditionally for every kind. Their order
        ' must match the fixed sequence in ReadXml.
        writer.WriteElementString("Relamping_Interno_Efficienza_Prima", Str(Me.Relamping_Interno_Efficienza_Prima))
        writer.WriteElementString("Relamping_Interno_Efficienza_Dopo", Str(Me.Relamping_Interno_Efficienza_Dopo))
        writer.WriteElementString("Relamping_Interno_New", Str(Me.Relamping_Interno_New))
        writer.WriteElementString("Relamping_Interno_StatoDiFatto", Str(Me.Relamping_Interno_StatoDiFatto))
        writer.WriteElementString("Relamping_Interno", Me.Relamping_Interno)
        writer.WriteElementString("Relamping_SistemaControlloPresenza_Interno", Me.Relamping_SistemaControlloPresenza_Interno)
        writer.WriteElementString("Relamping_SistemaControllo_IlluminazioneArtificiale_Interno", Me.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno)

        writer.WriteElementString("Relamping_Esterno_Efficienza_Prima", Str(Me.Relamping_Esterno_Efficienza_Prima))
        writer.WriteElementString("Relamping_Esterno_Efficienza_Dopo", Str(Me.Relamping_Esterno_Efficienza_Dopo))
        writer.WriteElementString("Relamping_Esterno_New", Str(Me.Relamping_Esterno_New))
        writer.WriteElementString("Relamping_Esterno_StatoDiFatto", Str(Me.Relamping_Esterno_StatoDiFatto))
        writer.WriteElementString("Relamping_Esterno", Me.Relamping_Esterno)
        writer.WriteElementString("GUID_Madre", Me.GUID_Madre)
        writer.WriteElementString("LimitaT", Me.LimitaT)
        ' Trim removes the leading space that Str adds. Val would accept either form.
        writer.WriteElementString("LimitaTValore", Str(Me.LimitaTValore).Trim)
        writer.WriteElementString("GUID", Me.GUID)
        writer.WriteElementString("GUIDZ", Me.GUIDZONA)
        ' The flags "cc", "na" and "ci" appear only when set, and the values "nw" and "va" only
        ' when nonzero. ReadXml treats each missing one as False or 0.
        If Me.CambiaColore Then
            writer.WriteElementString("cc", "1")
        End If
        writer.WriteElementString("nc", Me.NuovoColore.ToString)

        If Me.CambiaArea Then
            writer.WriteElementString("na", "1")
        End If
        If Me.NuovaArea <> 0 Then
            writer.WriteElementString("nw", Str(Me.NuovaArea).Trim)
        End If
        If Me.CappottoInterno Then
            writer.WriteElementString("ci", "1")
        End If
        If Me.VariazioneSupUtile <> 0 Then
            writer.WriteElementString("va", Str(Me.VariazioneSupUtile).Trim)
        End If
        ' Written only for SCHEDULING and in the same order ReadXml checks. The unit fields are
        ' written without Str.
        If Me.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING Then
            writer.WriteElementString("dt", Me.inEN_ISO_DIS_52016.boolDatiTailored)
            writer.WriteElementString("k_int", Str(Me.inEN_ISO_DIS_52016.k_int))
            writer.WriteElementString("Fiset_min", Str(Me.inEN_ISO_DIS_52016.Fiset_min))
            writer.WriteElementString("Fiset_max", Str(Me.inEN_ISO_DIS_52016.Fiset_max))
            writer.WriteElementString("f_int", Str(Me.inEN_ISO_DIS_52016.f_int_c))
            writer.WriteElementString("f_sol", Str(Me.inEN_ISO_DIS_52016.f_sol_c))
            writer.WriteElementString("f_H", Str(Me.inEN_ISO_DIS_52016.f_H_c))
            writer.WriteElementString("f_C", Str(Me.inEN_ISO_DIS_52016.f_C_c))
            writer.WriteElementString("ffV", Str(Me.inEN_ISO_DIS_52016.FreeFloatingVent_m3))
            writer.WriteElementString("ffVum", Me.inEN_ISO_DIS_52016.UMVent)
            writer.WriteElementString("ffG", Str(Me.inEN_ISO_DIS_52016.FreeFloatingIGains_w))
            writer.WriteElementString("ffGum", Me.inEN_ISO_DIS_52016.UMIGains)
            writer.WriteElementString("ffM", Str(Me.inEN_ISO_DIS_52016.FreeFloatingMoisture))
            writer.WriteElementString("auto", Str(Me.inEN_ISO_DIS_52016.CalcoloAutomatico))
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE Then
            writer.WriteElementString("SIH", Me.GUIDSI_H_DaSostituire)
            writer.WriteElementString("SIC", Me.GUIDSI_C_DaSostituire)
            writer.WriteElementString("Ausiliari_Funzionamento", Str(Me.Ausiliari_Funzionamento))
            writer.WriteElementString("Ausiliari_Potenza", Str(Me.Ausiliari_Potenza))
        End If
        If Me.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE Then
            writer.WriteElementString("Ggln_Fisso", Me.Pellicola.Ggln_Fisso)
            writer.WriteElementString("Ggln", Str(Me.Pellicola.Ggln))
            writer.WriteElementString("Ggln_Perc", Str(Me.Pellicola.Ggln_Percentuale))
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_SCHERMATURE Then
            writer.WriteElementString("TipoSchermatura", Str(Me.Schermatura.TipoSchermatura))
            writer.WriteElementString("TipoTenda", Str(Me.Schermatura.TipoTenda))
            writer.WriteElementString("PosizioneTenda", Str(Me.Schermatura.PosizioneTenda))
            writer.WriteElementString("CoefficienteTrasmissione", Str(Me.Schermatura.CoefficienteTrasmissione))
            writer.WriteElementString("PosizioneSchermatura", Str(Me.Schermatura.PosizioneSchermatura))
            writer.WriteElementString("Colore", Str(Me.Schermatura.Colore))
            writer.WriteElementString("Trasparenza", Str(Me.Schermatura.Trasparenza))
            writer.WriteElementString("ControlloSchermatura", Me.Schermatura.ControlloSchermatura)
        End If
        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_CHIUSURE Then
            writer.WriteElementString("TipoTapparella", Str(Me.Chiusura.TipoTapparella))
            writer.WriteElementString("Permeabilita", Str(Me.Chiusura.Permeabilita))
            writer.WriteElementString("Fshut", Str(Me.Chiusura.Fshut))
            writer.WriteElementString("DR", Str(Me.Chiusura.DR))
        End If
        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA Then
            writer.WriteElementString("VentilazioneGenerale", Me.VentilazioneGenerale)
        End If
        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_BACS Then
            ' Writes the BACS elements inline, between the ventilation and variant blocks.
            Me.BACS.WriteXml(writer)
        End If

        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_VARIANTE Then
            writer.WriteElementString("FileProgetto", Me.FileProgetto)
        End If
        ' Written unconditionally as an integer. The "es" list follows only when it has at least
        ' one entry.
        writer.WriteElementString("tes", Me.EstensioneIntervento)
        If Me.Estensione IsNot Nothing AndAlso Me.Estensione.Count > 0 Then
            writer.WriteStartElement("es")
            For Each el As String In Me.Estensione
                writer.WriteElementString("s", el)
            Next
            writer.WriteEndElement()
        End If

        writer.WriteElementString("computoDettagliato", Me.computoDettagliato)
        If Me.Tipo = E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
            ' One "btrx" element per entry, each holding "i", "a" and "b" in the order ReadXml
            ' reads them.
            For Each br As SostituzioneBtrx In Me.BtrxZNR
                writer.WriteStartElement("btrx")
                writer.WriteElementString("i", br.IDZona)
                writer.WriteElementString("a", br.listindexAmbienteConfinante)
                writer.WriteElementString("b", Str(br.Btr_x_input))
                writer.WriteEndElement()
            Next
        End If
    End Sub

    Public Overrides Function ToString() As String
        ' Returns the same long label as TestoSostituzione.
        Return Me.TestoSostituzione
    End Function

    ''' <summary>
    ''' Builds a new measure and copies the properties listed here. Cost, calculation inputs, film,
    ''' shading, closure, BACS and BtrxZNR are cloned through their own Clone, so editing the copy
    ''' does not change the source. The GUID is copied too, which replaces the fresh one the
    ''' constructor gave the copy.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        ' If one nested Clone fails, that member keeps the fresh instance the constructor created
        ' and copying continues.
        On Error Resume Next
        Dim sos As New Sostituzione
        sos.GUIDZONA = Me.GUIDZONA
        sos.GUID = Me.GUID
        sos.Descrizione = Me.Descrizione
        sos.Attiva = Me.Attiva

        sos.IdPrima = Me.IdPrima
        sos.IdDopo = Me.IdDopo

        sos.DescPrima = Me.DescPrima
        sos.DescDopo = Me.DescDopo
        sos.Tipo = Me.Tipo
        sos.TipoStruttura = Me.TipoStruttura
        sos.SottoTipo = Me.SottoTipo

        sos.CostoIntervento = CType(Me.CostoIntervento.Clone, clCostoIntervento)
        sos.CostoOutput = Me.CostoOutput
        sos.Area = Me.Area
        sos.NumeroFinestre = Me.NumeroFinestre
        sos.NumeroBatterie = Me.NumeroBatterie
        sos.NumeroColonnine = Me.NumeroColonnine
        sos.SostituzioneValida = Me.SostituzioneValida
        sos.Uprima = Me.Uprima
        sos.Udopo = Me.Udopo
        sos.StatoGeneratori = Me.StatoGeneratori
        sos.StatoImpianto = Me.StatoImpianto
        sos.fileValvoleRegolazione = Me.fileValvoleRegolazione

        sos.GUIDCentraleDaSostuire = Me.GUIDCentraleDaSostuire
        sos.GUIDCentraleNuova = Me.GUIDCentraleNuova
        sos.GUIDSolareFoto = Me.GUIDSolareFoto
        sos.GUIDSolareTermico = Me.GUIDSolareTermico
        sos.GUIDAccumulo = Me.GUIDAccumulo
        sos.Note = Me.Note

        sos.Relamping_Esterno = Me.Relamping_Esterno
        sos.Relamping_Esterno_Efficienza_Dopo = Me.Relamping_Esterno_Efficienza_Dopo
        sos.Relamping_Esterno_Efficienza_Prima = Me.Relamping_Esterno_Efficienza_Prima
        sos.Relamping_Esterno_New = Me.Relamping_Esterno_New
        sos.Relamping_Esterno_StatoDiFatto = Me.Relamping_Esterno_StatoDiFatto

        sos.Relamping_Interno = Me.Relamping_Interno
        sos.Relamping_Interno_Efficienza_Dopo = Me.Relamping_Interno_Efficienza_Dopo
        sos.Relamping_Interno_Efficienza_Prima = Me.Relamping_Interno_Efficienza_Prima
        sos.Relamping_Interno_New = Me.Relamping_Interno_New
        sos.Relamping_Interno_StatoDiFatto = Me.Relamping_Interno_StatoDiFatto
        sos.Relamping_SistemaControlloPresenza_Interno = Me.Relamping_SistemaControlloPresenza_Interno
        sos.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno = Me.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno

        sos.CambiaColore = Me.CambiaColore
        sos.NuovoColore = Me.NuovoColore
        sos.CambiaArea = Me.CambiaArea
        sos.NuovaArea = Me.NuovaArea
        sos.CappottoInterno = Me.CappottoInterno

        sos.VariazioneSupUtile = Me.VariazioneSupUtile
        sos.inEN_ISO_DIS_52016 = CType(Me.inEN_ISO_DIS_52016.Clone, clZR_INPUT_EN_ISO_DIS_52016)
        sos.GUIDSI_H_DaSostituire = Me.GUIDSI_H_DaSostituire
        sos.GUIDSI_C_DaSostituire = Me.GUIDSI_C_DaSostituire
        sos.Ausiliari_Funzionamento = Me.Ausiliari_Funzionamento
        sos.Ausiliari_Potenza = Me.Ausiliari_Potenza

        sos.Pellicola = CType(Me.Pellicola.Clone, ApplicazionePellicola)
        sos.Schermatura = CType(Me.Schermatura.Clone, SostituzioneSchermatura)
        sos.Chiusura = CType(Me.Chiusura.Clone, SostituzioneChiusura)

        sos.VentilazioneGenerale = Me.VentilazioneGenerale

        sos.BACS = CType(Me.BACS.Clone, BACS.BACS)


        sos.FileProgetto = Me.FileProgetto

        sos.SostituzioneDaDefinire = Me.SostituzioneDaDefinire

        sos.EstensioneIntervento = Me.EstensioneIntervento
        sos.computoDettagliato = Me.computoDettagliato

        ' A missing list stays Nothing, while an empty list becomes a new empty list. Otherwise
        ' the copy gets its own list holding the same strings.
        If Me.Estensione IsNot Nothing Then
            sos.Estensione = New List(Of String)
            If Me.Estensione.Count > 0 Then
                sos.Estensione.AddRange(Me.Estensione.ToArray)
            End If
        End If

        sos.BtrxZNR = CType(Me.BtrxZNR.Clone, SostituzioniBtrx)

        Return sos
    End Function

    ''' <summary>
    ''' Fills the cost from a detailed estimate. This runs only when computoDettagliato is set and
    ''' IVA is not yet positive, so once IVA holds a positive value later calls change nothing.
    ''' </summary>
    Public Sub ControllaCostoCIC()
        On Error Resume Next
        If Not Me.computoDettagliato Then Exit Sub
        If Me.CostoIntervento.IVA > 0 Then Exit Sub
        ' The estimate is looked for as "prev_" plus the measure's GUID plus ".xml" in the global
        ' temporary folder. Without that file, nothing changes.
        Dim percorso As String = IO.Path.Combine(ClGlobal.folderTemp, "prev_" & Me.GUID & ".xml")
        Dim IVA As Double = 0.0
        If IO.File.Exists(percorso) Then
            Dim totale As Double = Computi.ComputiCloud.HelperComputi.calcolaTotale(Me.GUID, ClGlobal.folderTemp, IVA)
            Me.CostoIntervento.CostoAggiuntivo = totale
            ' IVA is set to the IVA variable after calculaTotale minus the total. For example, a
            ' total of 1000 with the variable at 1220 after the call gives CostoAggiuntivo 1000
            ' and IVA 220.
            Me.CostoIntervento.IVA = IVA - totale
        End If
    End Sub

    ''' <summary>
    ''' Undoes a generator replacement. It finds the plant whose GUID is GUIDCentraleNuova, deletes
    ''' that plant's generators through clCollezioneGeneratore_DB, removes a linked hybrid plant
    ''' through the overload below, and removes the plant. It then removes every accumulator whose
    ''' Stato matches either state of the measure.
    ''' </summary>
    Public Shared Sub RemoveAccessori_SostituzioneGeneratori_2013(ByVal folderTemp As String, ByVal sostituzione As Sostituzione, ByVal Edificio As Archivi.Edificio.Edificio)
        On Error Resume Next
        For i As Integer = 0 To Edificio.CentraliTermiche.Count - 1
            If Edificio.CentraliTermiche(i).GUID = sostituzione.GUIDCentraleNuova Then

                Dim stat As String = sostituzione.StatoGeneratori
                ' An empty generator state on the measure falls back to the plant's own Stato, for
                ' both deletions.
                If stat = "" Then stat = Edificio.CentraliTermiche(i).Stato
                clCollezioneGeneratore_DB.CancellaTuttiIGeneratoridiEI_RecordDB_FileXML(Programma.Nome_dbRelazioneCorrente(folderTemp), Edificio.CentraliTermiche(i).GUID, folderTemp, False, stat)
                Dim guidCentrale As String = Edificio.CentraliTermiche(i).GUID
                If Edificio.CentraliTermiche(i).Ibrida Then
                    ' The linked plant is deleted first, by its GuidIbrida, with the same state.
                    RemoveAccessori_SostituzioneGeneratori_2013(folderTemp, Edificio.CentraliTermiche(i).GuidIbrida, stat, Edificio)
                    ' The linked central may have been before this one, shifting it down by one.
                    If i >= Edificio.CentraliTermiche.Count OrElse Edificio.CentraliTermiche(i).GUID <> guidCentrale Then
                        i -= 1
                    End If
                End If
                Edificio.CentraliTermiche.RemoveAt(i)

                ' Only the first plant with a matching GUID is handled.
                Exit For
            End If
        Next


        ' Walks backwards so that RemoveAt does not shift elements that have not been checked yet,
        ' which lets every matching accumulator be removed.
        For i As Integer = Edificio.Accumuli.Count - 1 To 0 Step -1
            If Edificio.Accumuli(i).Stato = sostituzione.StatoImpianto OrElse Edificio.Accumuli(i).Stato = sostituzione.StatoGeneratori Then
                Edificio.Accumuli.RemoveAt(i)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Deletes the generators of the first plant with the given GUID using the given state, then
    ''' removes that plant from the list.
    ''' </summary>
    Public Shared Sub RemoveAccessori_SostituzioneGeneratori_2013(ByVal folderTemp As String, ByVal GUIDCentraleDaEliminare As String, ByVal StatoGen As String, ByVal Edificio As Archivi.Edificio.Edificio)
        On Error Resume Next
        For i As Integer = 0 To Edificio.CentraliTermiche.Count - 1
            If Edificio.CentraliTermiche(i).GUID = GUIDCentraleDaEliminare Then
                clCollezioneGeneratore_DB.CancellaTuttiIGeneratoridiEI_RecordDB_FileXML(Programma.Nome_dbRelazioneCorrente(folderTemp), Edificio.CentraliTermiche(i).GUID, folderTemp, False, StatoGen)
                Edificio.CentraliTermiche.RemoveAt(i)
                Exit For
            End If
        Next


    End Sub

    ''' <summary>
    ''' Removes only the first UTA whose GUID equals the measure's GUIDCentraleNuova. That field
    ''' therefore also identifies an added air-handling unit.
    ''' </summary>
    Public Shared Sub RemoveAccessori_SostituzioneUTA(ByVal sostituzione As Sostituzione, ByVal Edificio As Archivi.Edificio.Edificio)
        On Error Resume Next
        For i As Integer = 0 To Edificio.UTA.Count - 1
            If Edificio.UTA(i).GUID = sostituzione.GUIDCentraleNuova Then
                Edificio.UTA.RemoveAt(i)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes the first solar thermal and the first photovoltaic installation that match the
    ''' measure's GUIDs, together with their files, and the first accumulator whose Stato equals
    ''' StatoImpianto.
    ''' </summary>
    Public Shared Sub RemoveAccessori_InstallazioneSolareTermicoFotovoltaico_2013(ByVal folderTemp As String, ByVal sostituzione As Sostituzione, ByVal edificio As Archivi.Edificio.Edificio)
        On Error Resume Next
        For i As Integer = 0 To edificio.SolariTermici.Count - 1
            If edificio.SolariTermici(i).GUID = sostituzione.GUIDSolareTermico Then
                ' The file name is built before RemoveAt, because it needs the installation's GUID
                ' and the measure's StatoImpianto.
                Dim nomefileSolare As String = Solare.NomiFile.nomeFileSlrX_2012(folderTemp, edificio.SolariTermici(i).GUID, sostituzione.StatoImpianto)
                edificio.SolariTermici.RemoveAt(i)
                If IO.File.Exists(nomefileSolare) Then
                    IO.File.Delete(nomefileSolare)
                End If
                Exit For
            End If
        Next
        For i As Integer = 0 To edificio.Accumuli.Count - 1
            If edificio.Accumuli(i).Stato = sostituzione.StatoImpianto Then
                edificio.Accumuli.RemoveAt(i)
                ' Exit For means at most one accumulator goes here, while the generator helper
                ' removes every accumulator that matches.
                Exit For
            End If
        Next

        For i As Integer = 0 To edificio.SolariFotovoltaici.Count - 1
            If edificio.SolariFotovoltaici(i).GUID = sostituzione.GUIDSolareFoto Then
                Dim nomefileSolare As String = Solare.NomiFile.nomeFileSlrY_2012(folderTemp, edificio.SolariFotovoltaici(i).GUID, sostituzione.StatoImpianto)
                edificio.SolariFotovoltaici.RemoveAt(i)
                If IO.File.Exists(nomefileSolare) Then
                    IO.File.Delete(nomefileSolare)
                End If
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Prepares a copied measure. It gives the measure a fresh StatoImpianto, then clones the
    ''' referenced solar thermal and/or photovoltaic installation with a new GUID and that new
    ''' state, points the measure at the clones, and copies the installations' files under the new
    ''' names.
    ''' </summary>
    Public Shared Sub DuplicaAccessori_InstallazioneSolareTermicoFotovoltaico_2013(ByVal GUIDSolare As String, ByVal GUIDFoto As String, ByVal folderTemp As String, ByRef newSostituzione As Sostituzione, ByVal edificio As Archivi.Edificio.Edificio)
        On Error Resume Next
        ' The old state is kept before being overwritten, because the source file names are built
        ' from it.
        Dim statoDaCopiare As String = newSostituzione.StatoImpianto
        newSostituzione.StatoImpianto = System.Guid.NewGuid.ToString
        Dim nomefileSolare, nomefileSolareNew As String
        ' A thermal copy is made only when a thermal GUID is given and SottoTipo includes the
        ' thermal part. The photovoltaic block below follows the same rule.
        If GUIDSolare <> "" AndAlso (newSostituzione.SottoTipo = Sostituzione.E_SOTTOTIPO.SolareTermo OrElse newSostituzione.SottoTipo = Sostituzione.E_SOTTOTIPO.SolareFotoTermo) Then
            For i As Integer = 0 To edificio.SolariTermici.Count - 1
                If edificio.SolariTermici(i).GUID = GUIDSolare Then

                    ' The clone is appended, so index Count - 1 is the copy while i still points
                    ' at the source. The loop bound was fixed at entry, and Exit For ends the loop
                    ' anyway.
                    edificio.SolariTermici.Add(CType(edificio.SolariTermici(i).Clone, cl_SolareTermico))
                    edificio.SolariTermici(edificio.SolariTermici.Count - 1).GUID = System.Guid.NewGuid.ToString
                    edificio.SolariTermici(edificio.SolariTermici.Count - 1).Stato = newSostituzione.StatoImpianto
                    newSostituzione.GUIDSolareTermico = edificio.SolariTermici(edificio.SolariTermici.Count - 1).GUID
                    nomefileSolare = Solare.NomiFile.nomeFileSlrX_2012(folderTemp, edificio.SolariTermici(i).GUID, statoDaCopiare)
                    nomefileSolareNew = Solare.NomiFile.nomeFileSlrX_2012(folderTemp, edificio.SolariTermici(edificio.SolariTermici.Count - 1).GUID, newSostituzione.StatoImpianto)
                    ' If the source file is missing, FileCopy fails, Resume Next skips the copy,
                    ' and the new installation is left without a file.
                    FileCopy(nomefileSolare, nomefileSolareNew)
                    Exit For
                End If
            Next
        End If

        If GUIDFoto <> "" AndAlso (newSostituzione.SottoTipo = Sostituzione.E_SOTTOTIPO.SolareFoto OrElse newSostituzione.SottoTipo = Sostituzione.E_SOTTOTIPO.SolareFotoTermo) Then
            For i As Integer = 0 To edificio.SolariFotovoltaici.Count - 1
                If edificio.SolariFotovoltaici(i).GUID = GUIDFoto Then

                    edificio.SolariFotovoltaici.Add(CType(edificio.SolariFotovoltaici(i).Clone, cl_SolareFotovoltaico))
                    edificio.SolariFotovoltaici(edificio.SolariFotovoltaici.Count - 1).GUID = System.Guid.NewGuid.ToString
                    edificio.SolariFotovoltaici(edificio.SolariFotovoltaici.Count - 1).Stato = newSostituzione.StatoImpianto
                    newSostituzione.GUIDSolareFoto = edificio.SolariFotovoltaici(edificio.SolariFotovoltaici.Count - 1).GUID
                    nomefileSolare = Solare.NomiFile.nomeFileSlrY_2012(folderTemp, edificio.SolariFotovoltaici(i).GUID, statoDaCopiare)
                    nomefileSolareNew = Solare.NomiFile.nomeFileSlrY_2012(folderTemp, edificio.SolariFotovoltaici(edificio.SolariFotovoltaici.Count - 1).GUID, newSostituzione.StatoImpianto)
                    FileCopy(nomefileSolare, nomefileSolareNew)
                    Exit For
                End If
            Next
        End If

    End Sub

    Public Shared Sub RemoveAccessori_Scheduling(ByVal folderTemp As String, ByVal guidScenario As String, ByVal guidSostituzione As String)
        On Error Resume Next
        ' The file name is "scheduling_", the scenario GUID, "_", the measure GUID and ".xml" in
        ' the given folder. A missing file is not an error.
        Dim nomefileScheduling As String = IO.Path.Combine(folderTemp, "scheduling_{0}_{1}.xml")
        nomefileScheduling = String.Format(nomefileScheduling, guidScenario, guidSostituzione)
        If IO.File.Exists(nomefileScheduling) Then
            IO.File.Delete(nomefileScheduling)
        End If
    End Sub


    Public Shared Sub RemoveAccessori_VentilazioneMeccanica(ByVal FolderTemp As String, ByVal GUID_scenario As String)
        On Error Resume Next
        ' Takes the ventilation file name for index 0 of the scenario, without its extension.
        Dim nomefileXMLUtilizzato As String = IO.Path.GetFileNameWithoutExtension(Edificio.clLocale_Ventilazione_Collezione_Servizio.nomeFileXMLUtilizzato(FolderTemp, 0, GUID_scenario))
        ' Drops the last two characters and adds a wildcard, so every index of the scenario
        ' matches. For example, a name "x_0" becomes the pattern "x*.xml".
        nomefileXMLUtilizzato = nomefileXMLUtilizzato.Remove(nomefileXMLUtilizzato.Length - 2) & "*.xml"
        For Each fi As String In IO.Directory.GetFiles(FolderTemp, nomefileXMLUtilizzato)
            If IO.File.Exists(fi) Then
                IO.File.Delete(fi)
            End If
        Next


    End Sub

    Public Shared Sub RemoveAccessori_InstallazioneValvole(ByVal nomeFileXML As String)
        On Error Resume Next
        ' A missing file is simply left alone.
        If IO.File.Exists(nomeFileXML) Then
            IO.File.Delete(nomeFileXML)
        End If
    End Sub

    Public Shared Sub DuplicaAccessori_InstallazioneValvole(ByVal folderTemp As String, ByRef newSostituzione As Sostituzione)
        On Error Resume Next
        ' The source path is read before the measure is pointed at a new name built from a fresh
        ' GUID.
        Dim nomeValvole As String = newSostituzione.fileValvoleRegolazione
        Dim nuovoNome As String = clValvoleRegolazione.CreaNomeFileXML(folderTemp, System.Guid.NewGuid.ToString)
        newSostituzione.fileValvoleRegolazione = nuovoNome
        ' The new name is assigned even when there is no source file. In that case the copy refers
        ' to a file that does not exist yet.
        If IO.File.Exists(nomeValvole) Then
            FileCopy(nomeValvole, nuovoNome)
        End If
    End Sub

    ''' <param name="Andata">se True vengono eseguiti i cambiamenti, se false si 'torna indietro' TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.Sostituisci(</param>
    Public Shared Function SostituisciUnaStruttura(ByVal DaConfronta As Boolean, ByVal Edificio As Archivi.Edificio.Edificio, ByVal GUID As String, ByVal progettoCorrente As clProgetto, ByVal nomeDB As String, ByVal laSostituzione As Sostituzione, ByVal Andata As Boolean, ByRef listaGUIDParetiSostituite As List(Of Tuple(Of String, Single, Single, Integer, Integer, Integer))) As Boolean
        ' Swaps one structure in the building's heat-loss data. Forward, IdPrima becomes IdDopo;
        ' backward, the pair is reversed to undo the swap. The method looks up the U value, name
        ' and side of the structure to describe, picks the table selector, and passes everything
        ' to clCollezioneDispersioni_11300.Sostituisci, returning the esito flag handed to that
        ' call.
        On Error Resume Next

        Dim esito As Boolean
        Dim ID As Integer
        Dim IDNEW As Integer
        Dim tipoStru As Sostituzione.E_TIPO_STRUTTURAS = laSostituzione.TipoStruttura
        Dim cambiacolore As Boolean
        Dim Colore As Integer
        Dim cambiaArea As Boolean
        Dim angolo As Double
        Dim spessore, spessore_New As Single
        Dim dbStru As clProprietaProgetto.STRUTTURA_STRUTTURE
        Dim tipo As clProprietaProgetto.E_TIPO_STRUTTURA
        Dim cerca As Boolean
        ' Forward, the IDs are taken as saved. Backward, they are swapped, so undoing a removal
        ' (IdDopo 0) reaches the branch where ID is 0.
        If Andata Then  'se andata significa prima -> dopo
            ID = laSostituzione.IdPrima
            IDNEW = laSostituzione.IdDopo
            ' Thicknesses are looked up only going forward, for walls and cassonetti, and only
            ' when the caller passes a list. Otherwise both stay 0.
            If listaGUIDParetiSostituite IsNot Nothing AndAlso (tipoStru = Sostituzione.E_TIPO_STRUTTURAS.E_PARETE OrElse tipoStru = Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO) Then
                ' The sign of the ID chooses the table: positive for opaque, zero or negative for
                ' precalculated, looked up by absolute value.
                tipo = CType(IIf(ID > 0, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA), clProprietaProgetto.E_TIPO_STRUTTURA)
                dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, Math.Abs(ID), cerca)
                If cerca Then
                    ' The stored thickness is divided by 1000. For example, 300 becomes 0.3.
                    spessore = CSng(dbStru.spessore / 1000)
                End If
                tipo = CType(IIf(IDNEW > 0, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA), clProprietaProgetto.E_TIPO_STRUTTURA)
                dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, Math.Abs(IDNEW), cerca)
                If cerca Then
                    spessore_New = CSng(dbStru.spessore / 1000)
                End If
            End If
        Else
            ID = laSostituzione.IdDopo
            IDNEW = laSostituzione.IdPrima
        End If
        cambiacolore = laSostituzione.CambiaColore
        Colore = laSostituzione.NuovoColore
        cambiaArea = laSostituzione.CambiaArea
        ' For example, NuovaArea 45 gives angolo 0.45.
        angolo = laSostituzione.NuovaArea / 100

        Dim U As Single = 0
        Dim Descrizione As String = ""
        Dim Verso As String = ""
        Dim idCostitutivo As Integer = -1

        ' Windows, ground structures and thermal bridges describe IDNEW from their own table, and
        ' a found replacement also cancels any colour or area change. The opaque kinds go through
        ' the sign cases below instead.
        Select Case tipoStru
            Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA

                tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

                If IDNEW <> 0 Then
                    dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, IDNEW, cerca)
                    If cerca Then
                        U = CSng(dbStru.U)
                        Descrizione = dbStru.Nome
                        Verso = dbStru.verso
                        dbStru = Nothing
                        cambiacolore = False
                        cambiaArea = False
                    End If
                End If

            Case Sostituzione.E_TIPO_STRUTTURAS.E_PRECALCOLATA_nonusare, Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO, Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                ' IDNEW 0 removes the structure, so the description is taken from the structure
                ' being removed. A positive ID is looked up in the opaque table, falling back to
                ' the opaque-with-opening table.
                If IDNEW = 0 Then
                    If ID > 0 Then
                        tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, ID, cerca)
                        If Not cerca Then
                            tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                            dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, ID, cerca)

                        End If
                        If cerca Then
                            U = CSng(dbStru.U)
                            Descrizione = dbStru.Nome
                            Verso = dbStru.verso
                            dbStru = Nothing
                        End If
                    Else
                        tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, Math.Abs(ID), cerca)
                        If cerca Then
                            U = CSng(dbStru.U)
                            Descrizione = dbStru.Nome
                            Verso = dbStru.verso
                            dbStru = Nothing
                        End If
                    End If

                Else
                    ' ID 0 happens when a removal is undone backwards. In that case the structure
                    ' restored as IDNEW is described, with the same table rules.
                    If ID = 0 Then
                        If IDNEW > 0 Then
                            tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, IDNEW, cerca)
                            If Not cerca Then
                                tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, IDNEW, cerca)

                            End If
                            If cerca Then
                                U = CSng(dbStru.U)
                                Descrizione = dbStru.Nome
                                Verso = dbStru.verso
                                dbStru = Nothing
                            End If
                        Else
                            tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                            dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, Math.Abs(IDNEW), cerca)
                            If cerca Then
                                U = CSng(dbStru.U)
                                Descrizione = dbStru.Nome
                                Verso = dbStru.verso
                                dbStru = Nothing
                            End If
                        End If
                    Else
                        ' From here on both IDs are nonzero, and the pair of signs chooses the
                        ' lookup. The description always comes from IDNEW.
                        If ID > 0 And IDNEW > 0 Then
                            'sostituisco una struttura opaca con una struttura opaca
                            tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                            dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, IDNEW, cerca)
                            If Not cerca Then
                                tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                                dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, IDNEW, cerca)

                            End If
                            If cerca Then
                                U = CSng(dbStru.U)
                                Descrizione = dbStru.Nome
                                Verso = dbStru.verso
                                dbStru = Nothing
                            End If

                        Else
                            If ID < 0 And IDNEW < 0 Then
                                'sostituisco una struttura interna con una struttura internca

                                tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, Math.Abs(IDNEW), cerca)
                                If cerca Then
                                    U = CSng(dbStru.U)
                                    Descrizione = dbStru.Nome
                                    Verso = dbStru.verso
                                    dbStru = Nothing
                                End If
                            Else

                                If ID > 0 And IDNEW < 0 Then
                                    'sostituisco un oggetto esterno con uno interno
                                    tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                                    ' For a positive ID with a negative IDNEW, idCostitutivo is
                                    ' set to 5. That value is used as the lookup selector and is
                                    ' later passed to Sostituisci instead of tipo.
                                    idCostitutivo = 5
                                    dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(idCostitutivo, Math.Abs(IDNEW), cerca)
                                    If cerca Then
                                        U = CSng(dbStru.U)
                                        Descrizione = dbStru.Nome
                                        Verso = dbStru.verso
                                        dbStru = Nothing
                                    End If
                                Else
                                    If ID < 0 And IDNEW > 0 Then
                                        'sostituisco un oggetto interno con uno esterno
                                        tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                                        ' For a negative ID with a positive IDNEW, the lookup
                                        ' tries selector 1, then 10. Whichever was tried last is
                                        ' kept for Sostituisci.
                                        idCostitutivo = 1
                                        dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(idCostitutivo, IDNEW, cerca)
                                        If Not cerca Then
                                            idCostitutivo = 10
                                            dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(idCostitutivo, IDNEW, cerca)
                                        End If
                                        If cerca Then
                                            U = CSng(dbStru.U)
                                            Descrizione = dbStru.Nome
                                            Verso = dbStru.verso
                                            dbStru = Nothing
                                        End If
                                    Else
                                        'Vuol dire si sta eliminando dall'ambiente non disperdente
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                If IDNEW <> 0 Then
                    dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, IDNEW, cerca)
                    If cerca Then
                        U = CSng(dbStru.U)
                        Descrizione = dbStru.Nome
                        Verso = dbStru.verso
                        dbStru = Nothing
                        cambiacolore = False
                        cambiaArea = False
                    End If
                End If
            Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                If IDNEW <> 0 Then
                    dbStru = progettoCorrente.IstanzaProprieta.RecuperaStruttura(tipo, IDNEW, cerca)
                    If cerca Then
                        U = CSng(dbStru.U)
                        Descrizione = dbStru.Nome
                        Verso = dbStru.verso
                        dbStru = Nothing
                        cambiacolore = False
                        cambiaArea = False
                    End If
                End If

        End Select


        ' When no branch chose a selector, the numeric value of tipo is used.
        If idCostitutivo = -1 Then idCostitutivo = tipo

        ' Everything goes to Sostituisci, including the measure's extent, its object list, the
        ' thicknesses and whether this is an unheated-zone measure.
        TERMOLOG.Archivi.Edificio.clCollezioneDispersioni_11300.Sostituisci(nomeDB, GUID, Edificio, progettoCorrente, tipoStru, ID, IDNEW, Andata, DaConfronta, esito, tipo, Descrizione, U, Verso, idCostitutivo, cambiacolore, Colore, laSostituzione.EstensioneIntervento, laSostituzione.Estensione, cambiaArea, angolo, listaGUIDParetiSostituite, laSostituzione.CappottoInterno, spessore, spessore_New, laSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR)

        Return esito
    End Function


    Public Sub New()
        ' Fresh GUIDs make every new measure distinct, including the plant it may add. ReadXml and
        ' Clone overwrite both.
        Me.GUID = System.Guid.NewGuid.ToString
        Me.GUIDCentraleNuova = System.Guid.NewGuid.ToString
        Me.GUID_Madre = ""


        ' Lighting defaults that ReadXml overwrites when a lighting block is present. Both
        ' control-system fields start at 1, and Note starts empty rather than Nothing.
        Me.Relamping_Esterno_Efficienza_Prima = 12
        Me.Relamping_Esterno_Efficienza_Dopo = 12
        Me.Relamping_Interno_Efficienza_Prima = 12
        Me.Relamping_Interno_Efficienza_Dopo = 12
        Me.Relamping_Interno_New = E_TIPOLOGIA_RELAMPING.INCANDESCENZA
        Me.Relamping_Interno_StatoDiFatto = E_TIPOLOGIA_RELAMPING.INCANDESCENZA

        Me.Relamping_Esterno_New = E_TIPOLOGIA_RELAMPING.INCANDESCENZA
        Me.Relamping_Esterno_StatoDiFatto = E_TIPOLOGIA_RELAMPING.INCANDESCENZA
        Me.Relamping_SistemaControlloPresenza_Interno = 1
        Me.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno = 1
        Me.Note = ""
    End Sub

End Class
End Namespace
