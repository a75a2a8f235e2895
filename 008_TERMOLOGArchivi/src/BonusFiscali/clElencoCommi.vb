' Builds the list of normative references that apply to one kind of replacement work. Each
' reference is paired with a bonus type and can carry text fields for the intervention, the
' maximum spend and notes. The constructor is the only member declared public here. It reads the
' replacement kind, and for structures also the structure kind, then calls one private Init
' routine. That routine appends a fixed, hard-coded sequence of clSingoloComma entries. Nothing is
' computed beyond that choice; callers get the entries in the order they are added.
Namespace BonusFiscali
''' <summary>
''' Because the class is a List(Of clSingoloComma), the result is used directly as the collection,
''' and nothing here stops callers from adding, removing or reordering entries after construction.
''' </summary>
Public Class clElencoCommi
    Inherits List(Of clSingoloComma)

    ''' <summary>
    ''' struttura is read only when sostituzione is E_STRUTTURA or E_STRUTTURA_ZNR; for every other
    ''' kind it is ignored. For example, E_VALVOLE yields 2 entries whatever struttura is, and
    ''' E_GENERATORE yields 21.
    ''' </summary>
    Public Sub New(ByVal sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES, ByVal struttura As Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS)

        ' A sostituzione value that matches no Case runs no Init routine, so the new list stays
        ' empty (Count = 0). A new replacement kind needs both its own Case here and its own Init
        ' routine.
        Select Case sostituzione
            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                InitValvoleRegolazione()

            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                InitPannelliSolari()

            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                InitBACS()

            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                InitSchermature()

            ' The two structure kinds share one catalogue and are split by struttura instead. For
            ' example, E_STRUTTURA with E_FINESTRA yields the 9 transparent entries, while
            ' E_STRUTTURA_ZNR with any other struttura yields the 10 opaque entries.
            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                Select Case struttura
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                        Me.InitStrutturaTrasparente()
                    ' Case Else catches every struttura other than E_FINESTRA, so any structure
                    ' kind without its own Case receives the opaque-structure list.
                    Case Else
                        Me.InitStrutturaOpaca()
                        Exit Select
                End Select
                Exit Select

            Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                InitGeneratori()

        End Select

    End Sub

    ''' <summary>
    ''' Adds two entries under reference C347C1, one for each bonus type. Both carry the same
    ''' maximum text and differ only in their note.
    ''' </summary>
    Private Sub InitValvoleRegolazione()
        ' Clear leaves the list holding only this routine's entries, even if something was added
        ' earlier. When called from the constructor, the list is new and already empty.
        Me.Clear()
        Dim comma As clSingoloComma

        ' The single comma variable is reused throughout. Each New creates a fresh object, so
        ' reassigning the variable does not change entries already added to the list.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347C1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        ' The maximum is stored as free text on the TipoDiBonus object reached from the entry, not
        ' as a number. No code here can compare or sum these limits.
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Non cumulabile con C344"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347C1, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

    End Sub

    ''' <summary>
    ''' Adds three entries: two under C346 for "Solare termico" and one under C5C6C7 for "Solare
    ''' fotovoltaico".
    ''' </summary>
    Private Sub InitPannelliSolari()
        Me.Clear()
        Dim comma As clSingoloComma

        ' Neither SpesaMassima nor Comma_Note is set on this entry, so both keep whatever the
        ' clSingoloComma constructor leaves in them.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C346, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI)
        comma.Intervento = "Solare termico"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C346, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Solare termico"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 100.000"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C5C6C7, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Solare fotovoltaico"
        ' Two alternative limits sit in one string. Nothing here picks between them, so both reach
        ' whoever reads the entry.
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 2400 per kW o 48.000"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 b) o c) DL 34/2020"
        Me.Add(comma)

    End Sub

    ''' <summary>
    ''' Adds two entries under reference C88 with identical maximum and note texts. Only the bonus
    ''' type tells them apart.
    ''' </summary>
    Private Sub InitBACS()
        Me.Clear()
        Dim comma As clSingoloComma


        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C88, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 15.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C88, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 15.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

    End Sub

    ''' <summary>
    ''' Adds four entries: the C344 entry first, then C2b14 three times, once for each of three
    ''' bonus types.
    ''' </summary>
    Private Sub InitSchermature()
        Me.Clear()
        Dim comma As clSingoloComma

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C344, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI)
        comma.Comma_Note = "Cumulabile solo con C346"
        Me.Add(comma)

        ' No text fields are set on this entry, so they stay as the clSingoloComma constructor
        ' left them.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2b14, clSingoloBonus.E_TIPO_BONUS.ECOBONUS)
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2b14, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 60.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2b14, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.Comma_Note = "Se fatto su tutti i serramenti"
        Me.Add(comma)

    End Sub

    ''' <summary>
    ''' Builds the nine E_FINESTRA entries in this order: C344, three C345 variants, three C2quarter
    ''' variants and two C2quarter1 variants.
    ''' </summary>
    Private Sub InitStrutturaTrasparente()
        Me.Clear()
        Dim comma As clSingoloComma

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C344, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI)
        comma.Comma_Note = "Cumulabile solo con C346"
        Me.Add(comma)

        ' The C344 and C345 notes refer to each other by reference code as plain text. The list
        ' stores no link between the two entries.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C345, clSingoloBonus.E_TIPO_BONUS.ECOBONUS)
        comma.Comma_Note = "Non cumulabile con C344"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C345, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 60.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C345, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        ' Two conditions are joined into one note string with a comma; the entry keeps no separate
        ' field for each condition.
        comma.Comma_Note = "Non cumulabile con C344, Se fatto su tutti i serramenti"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25)
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        ' Of the three C2quarter entries, only this SUPERBONUS one sets Intervento, marking it as
        ' "Parti comuni".
        comma.Intervento = "Parti comuni"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 40.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA)
        Me.Add(comma)

        ' The two C2quarter1 entries carry no texts; only their bonus types, one class or two,
        ' distinguish them.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_UNA_CLASSE)
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_DUE_CLASSE)
        Me.Add(comma)

    End Sub

    ''' <summary>
    ''' Builds ten entries. Unlike InitStrutturaTrasparente, it has no C345 entry with
    ''' ECOBONUS_PARTICOMUNI_SOTTO_25. Its C345 and C2quarter SUPERBONUS entries carry a longer
    ''' condition note. It also ends with two extra entries, C220 and C1a119.
    ''' </summary>
    Private Sub InitStrutturaOpaca()
        Me.Clear()
        Dim comma As clSingoloComma

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C344, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_NO_PARTICOMUNI)
        comma.Comma_Note = "Cumulabile solo con C346"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C345, clSingoloBonus.E_TIPO_BONUS.ECOBONUS)
        comma.Comma_Note = "Non cumulabile con C344"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C345, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 60.000 per UI"
        ' This note ends with a trailing space, as does the C1a119 note below but not the
        ' C2quarter one. Code that compares notes as exact strings will treat them as different.
        comma.Comma_Note = "Se interessa l’involucro dell’edificio con un’incidenza inferiore al 25 per cento della superficie disperdente lorda dell’edificio o dell’unità immobiliare situata all’interno di edifici plurifamiliari che sia funzionalmente indipendente e disponga di uno o più accessi autonomi dall’esterno e eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020 "
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25)
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Parti comuni"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 40.000 per UI"
        comma.Comma_Note = "Se interessa l’involucro dell’edificio con un’incidenza inferiore al 25 per cento della superficie disperdente lorda dell’edificio o dell’unità immobiliare situata all’interno di edifici plurifamiliari che sia funzionalmente indipendente e disponga di uno o più accessi autonomi dall’esterno e eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA)
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_UNA_CLASSE)
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2quarter1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_DUE_CLASSE)
        Me.Add(comma)



        ' This is the only use of BONUS_FACCIATE in the class, so that bonus appears only for
        ' non-window structures.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C220, clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE)
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C1a119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        ' Three tiers by building size share one SpesaMassima string. The tier that applies is not
        ' chosen here; all three are kept together.
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 50.000 ed unifamiliare, 40.000 da 2 a 8 ui, 30.000 più di 8 ui"
        comma.Comma_Note = "Se interessa l'involucro dell’edificio con un’incidenza inferiore al 25 per cento della superficie disperdente lorda dell’edificio o dell’unità immobiliare situata all’interno di edifici plurifamiliari che sia funzionalmente indipendente e disponga di uno o più accessi autonomi dall’esterno e eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020 "
        Me.Add(comma)

    End Sub

    ''' <summary>
    ''' Builds twenty-one entries grouped by Intervento text, running from "Caldaia condensazione"
    ''' to "Teleriscaldamento". Within a group, the entries differ by reference and bonus type.
    ''' </summary>
    Private Sub InitGeneratori()
        ' This routine starts adding without a Clear call, so its entries are appended to whatever
        ' the list already holds. Called from the constructor, that is an empty list.
        Dim comma As clSingoloComma

        ' C347C1 and C347C2 each appear twice, once with an ECOBONUS-family type and once as
        ' SUPERBONUS. The two SUPERBONUS notes differ only in whether the condition covers single
        ' units or all units.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347C1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS)
        comma.Intervento = "Caldaia condensazione"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Non cumulabile con C344"
        Me.Add(comma)


        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347C2, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.Intervento = "Caldaia condensazione"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Non cumulabile con C344"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347C1, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Caldaia condensazione"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020 per singole unità immobiliari"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347C2, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Caldaia condensazione"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020 per tutte le unità immobiliari"
        Me.Add(comma)

        ' C2b119 is used here for the boiler and again in the last entry for "Teleriscaldamento".
        ' Each use has its own maximum text, so the reference alone does not fix the limit.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2b119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Caldaia condensazione"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 20.000 da 2 a 8 ui, 15.000 più di 8 ui"
        Me.Add(comma)

        ' This entry shares reference C2c119, bonus type and maximum text with the next one. Only
        ' Intervento and the note distinguish the boiler entry from the biomass one.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2c119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Caldaia condensazione"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 30.000 ed unifamiliare"
        Me.Add(comma)


        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2c119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Generatore a biomassa"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 30.000 ed unifamiliare"
        comma.Comma_Note = "Per le aree non metanizzate nei comuni non interessati dalle procedure europee di infrazione n. 2014/2147 del 10 luglio 2014 o n. 2015/2043 del 28 maggio 2015 per l’inottemperanza dell’Italia agli obblighi previsti dalla direttiva 2008/50/CE"
        Me.Add(comma)

        ' The C2bis pair for "Generatore a biomassa" repeats the usual pattern: an ECOBONUS entry
        ' without a note, then a SUPERBONUS entry with the joint-intervention note.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2bis, clSingoloBonus.E_TIPO_BONUS.ECOBONUS)
        comma.Intervento = "Generatore a biomassa"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2bis, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Generatore a biomassa"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.Intervento = "Generatore aria calda condensazione"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Non cumulabile con C344"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Generatore aria calda condensazione"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        ' Reference C1 is used here for "Microcogeneratore" and later for "Pompa di calore +
        ' generatore backup". A lookup by reference alone would match both, so reference and
        ' Intervento are needed together to pick one entry.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.Intervento = "Microcogeneratore"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 100.000"
        Me.Add(comma)

        ' C2bc119 SUPERBONUS appears three times with the same three-tier SpesaMassima text, each
        ' time for a different Intervento value.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2bc119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Microcogeneratore"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 30.000 ed unifamiliare, 20.000 da 2 a 8 ui, 15.000 più di 8 ui"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C347, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.Intervento = "Pompa di calore"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Non cumulabile con C344"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2bc119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Pompa di calore"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 30.000 ed unifamiliare, 20.000 da 2 a 8 ui, 15.000 più di 8 ui"
        Me.Add(comma)

        ' "Pompa di calore + generatore backup" is the only Intervento with three entries: C1
        ' twice, with two bonus types, plus a C2bc119 SUPERBONUS entry.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C1, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.Intervento = "Pompa di calore + generatore backup"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C1, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Pompa di calore + generatore backup"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2bc119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Pompa di calore + generatore backup"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 30.000 ed unifamiliare, 20.000 da 2 a 8 ui, 15.000 più di 8 ui"
        Me.Add(comma)

        ' The C4 pair follows the same shape as the other pairs. The ECOBONUS_PARTICOMUNI_SOTTO_25
        ' entry has no note, while the SUPERBONUS entry adds the joint-intervention condition.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C4, clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25)
        comma.Intervento = "Scaldaacqua in pompa di calore"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        Me.Add(comma)

        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C4, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Scaldaacqua in pompa di calore"
        comma.TipoDiBonus.SpesaMassima = "Detrazione massima € 30.000 per UI"
        comma.Comma_Note = "Se eseguiti congiuntamente ad almeno uno degli interventi di cui al C1 DL 34/2020"
        Me.Add(comma)

        ' The last entry has only a SUPERBONUS variant and carries its geographic restriction
        ' entirely in the note text, which no code here checks.
        comma = New clSingoloComma(clSingoloComma.E_RIF_NORMATIVO.C2b119, clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        comma.Intervento = "Teleriscaldamento"
        comma.TipoDiBonus.SpesaMassima = "Spesa massima € 30.000 ed unifamiliare, 20.000 da 2 a 8 ui, 15.000 più di 8 ui"
        comma.Comma_Note = "Esclusivamente per i comuni montani non interessati dalle procedure europee di infrazione n. 2014/2147 del 10 luglio 2014 o n. 2015/2043 del 28 maggio 2015 per l’inottemperanza dell’Italia agli obblighi previsti dalla direttiva 2008/50/CE"
        Me.Add(comma)

    End Sub

End Class

End Namespace
