' Supplies the option lists and panel layout for a user control that edits either a heated zone or
' a single room. A shared function maps a building classification and sub-classification to a list
' of room-type labels, with one list set for the 2013 mode and another for the older mode. The
' loader methods fill the zone and room combos from the global project and that function, and fill
' the fixed zone option combos. MostraNascondi_ExpandablePanel shows the room panel or the zone
' panel according to Soggetto, and the Sistema_ methods resize the expandable panels from the
' positions of their child controls. Inizializza_Zona ties these steps together for the zone view,
' and each method runs under On Error Resume Next, so a failing statement is skipped and execution
' moves on to the next one.
Imports System.Collections.Generic
Imports System.Data.SqlServerCe
Imports System.Linq
Imports System.Windows.Forms
Imports LOGICAL.ABILITAZIONE.VistaUtility
Imports Syncfusion
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.Ambiente

Partial Public Class ctrZONA_2013
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Builds a new list on every call, so callers may change it freely. When bool2013 is True the
    ''' lists follow the detailed 2013 naming, with toilets and kitchens split into continuous and
    ''' discontinuous extraction. When it is False the older, shorter lists are used. The list is
    ''' empty for E_1_2, E_8, any unlisted classification, residential E_1_1, and any
    ''' sub-classification that no If branch matches. Example: (True, E_4_3, E_4_3_Ristoranti)
    ''' returns six labels, starting with "sale pranzo ristoranti". The insertion order is the order
    ''' the combo shows, and the first label becomes the default selection in CaricaCombo_Locale.
    ''' </summary>
    Public Shared Function RiempiCombo_TipologiaAmbiente(bool2013 As Boolean,
                                                         classificazione As Termolog.Archivi.clProgetto.E_CLASSIFICAZIONE,
                                                         subclassificazione As clProgetto.E_SUBCLASSIFICAZIONE
                                                        ) As List(Of String)
        ' If anything fails, the statements after it still run, so the caller gets whatever list
        ' has been built so far and never an exception.
        On Error Resume Next
        Dim items = New List(Of String)
        If bool2013 Then
            Select Case classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                    ' Within E_1_1 only this sub-classification gets room types. Residential
                    ' buildings fall through to an empty list, and the room-type combo is then
                    ' disabled.
                    If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                        'disperso
                        items.Add("sale riunioni")
                        items.Add("dormitori, camere")
                        items.Add("servizi igienici con estrazione in funzionamento continuo")
                        items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                    ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then
                        'aggregato
                    End If
                ' E_1_2 deliberately adds nothing, so the returned list is empty.
                Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                    items.Add("ingresso, soggiorni")
                    items.Add("sale conferenze/auditori (piccoli)")
                    items.Add("sale da pranzo")
                    items.Add("camere da letto")
                    items.Add("cucine con estrazione in funzionamento continuo")
                    items.Add("cucine con estrazione in funzionamento discontinuo")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                Case clProgetto.E_CLASSIFICAZIONE.E_2
                    items.Add("uffici singoli")
                    items.Add("uffici collettivi/multipli tipo open space")
                    items.Add("call center /centri inserimento dati")
                    items.Add("locali riunione")
                    items.Add("locali stampanti/fotocopiatrici")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                Case clProgetto.E_CLASSIFICAZIONE.E_3
                    items.Add("degenze (2-3 letti)")
                    items.Add("corsie")
                    items.Add("camere per infettivi")
                    items.Add("camere per immunodepressi")
                    items.Add("sale mediche")
                    items.Add("sale malati")
                    items.Add("terapie fisiche")
                    items.Add("sale diagnostiche")
                    items.Add("sale operatorie/sale parto")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                    items.Add("atri, sale d'attesa, bar")
                    items.Add("platee, loggioni, aree per il pubblico, sale cinematrografiche, sale teatrali, sale per riunioni")
                    items.Add("sale giochi/scommesse")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                    ' In the 2013 mode E_4_2 is split by sub-classification. Any other
                    ' sub-classification value returns an empty list.
                    If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Biblioteche Then
                        'biblioteche museli gallerie comuni
                        items.Add("sale lettura biblioteche")
                        items.Add("depositi libri")
                        items.Add("servizi igienici con estrazione in funzionamento continuo")
                        items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                    ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_2_Luoghi_di_culto_mostre_musei Then
                        items.Add("sale, mostre, pinacoteche, musei")
                        items.Add("luoghi di culto")
                        items.Add("servizi igienici con estrazione in funzionamento continuo")
                        items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                    End If
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    ' The three E_4_3 sub-classifications get separate lists, and "sale da ballo"
                    ' appears under both restaurants and dance halls. A sub-classification outside
                    ' these three returns nothing.
                    If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Bar Then
                        items.Add("bar")
                        items.Add("pasticcerie")
                        items.Add("self-service")
                        items.Add("servizi igienici con estrazione in funzionamento continuo")
                        items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                    ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti Then
                        items.Add("sale pranzo ristoranti")
                        items.Add("sale da ballo")
                        items.Add("cucine con estrazione in funzionamento continuo")
                        items.Add("cucine con estrazione in funzionamento discontinuo")
                        items.Add("servizi igienici con estrazione in funzionamento continuo")
                        items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                    ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche Then
                        items.Add("sale da ballo")
                        items.Add("servizi igienici con estrazione in funzionamento continuo")
                        items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                    End If
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    'grande magazzino
                    items.Add("grandi magazzini, piano interrato")
                    items.Add("negozi generici o reparti di grandi magazzini")
                    items.Add("negozi o reparti di grandi magazzini (barbieri, saloni di bellezza)")
                    items.Add("negozi o reparti di grandi magazzini (abbigliamento, calzature, mobili, ottici, fioristi, fotografi)")
                    items.Add("negozi o reparti di grandi magazzini (alimentari, farmacie)")
                    items.Add("negozi o reparti di grandi magazzini (lavasecco)")
                    items.Add("zone pubblico banche, quartieri fieristici")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                    'piscina
                    items.Add("sala vasca")
                    items.Add("spogliatoi")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                Case clProgetto.E_CLASSIFICAZIONE.E_6_2
                    'palestre e sporet
                    items.Add("palazzetti sportivi, campi da gioco")
                    items.Add("zone spettatori in piedi")
                    items.Add("zone spettatori seduti")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                ' In 2013 mode E_6_3 gets only the athletes' changing room and the toilets, while
                ' E_6_2 gets its own list.
                Case clProgetto.E_CLASSIFICAZIONE.E_6_3
                    items.Add("spogliatoio atleti")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                ' The toilet entries sit between the classrooms and the "altri locali" entries,
                ' and the combo keeps this order.
                Case clProgetto.E_CLASSIFICAZIONE.E_7

                    items.Add("asili nido e scuole materne (scuole per l'infanzia)")
                    items.Add("aule scuole elementari (scuole di primo grado)")
                    items.Add("aule scuole medie inferiori (primarie di secondo grado)")
                    items.Add("aule scuole medie superiori (secondarie di secondo grado)")
                    items.Add("aule universitarie")
                    items.Add("servizi igienici con estrazione in funzionamento continuo")
                    items.Add("servizi igienici con estrazione in funzionamento discontinuo")
                    items.Add("altri locali (biblioteche, sale di lettura)")
                    items.Add("altri locali (aule musica e lingue)")
                    items.Add("altri locali (laboratori chimici e biologici)")
                    items.Add("altri locali (laboratori generici)")
                    items.Add("altri locali (sale insegnanti)")
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                ' E_8 and every other value yield an empty list.
                Case Else
            End Select
        Else
            ' Older lists: apart from E_1_1, the sub-classification is ignored here, so E_4_2 and
            ' E_4_3 each return one merged list.
            Select Case classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_1_1
                    ' Same rule as the 2013 branch: only colleges, barracks, prisons and convents
                    ' get entries, and the residential sub-classification stays empty.
                    If subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Collegi_caserme_case_di_pena_conventi Then
                        items.Add("sale riunioni")
                        items.Add("dormitori")
                        items.Add("camere")
                        items.Add("cucina")
                        items.Add("bagni/servizi")
                    ElseIf subclassificazione = clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali Then
                    End If
                Case clProgetto.E_CLASSIFICAZIONE.E_1_2
                Case clProgetto.E_CLASSIFICAZIONE.E_1_3
                    items.Add("ingresso, soggiorni")
                    items.Add("sale conferenze (piccole)")
                    items.Add("auditori (grandi)")
                    items.Add("sale da pranzo")
                    items.Add("camere da letto")
                    items.Add("bagni, servizi")
                Case clProgetto.E_CLASSIFICAZIONE.E_2
                    items.Add("uffici singoli")
                    items.Add("uffici open space")
                    items.Add("locali riunione")
                    items.Add("centri elaborazione dati")
                    items.Add("servizi")
                Case clProgetto.E_CLASSIFICAZIONE.E_3
                    items.Add("degenze (2-3 letti)")
                    items.Add("corsie")
                    items.Add("camere sterili")
                    items.Add("camere per infettivi")
                    items.Add("sale mediche")
                    items.Add("sale malati")
                    items.Add("terapie fisiche")
                    items.Add("sale operatorie/parto")
                    items.Add("servizi")
                Case clProgetto.E_CLASSIFICAZIONE.E_4_1
                    items.Add("atri, sale d'attesa, bar")
                    items.Add("platee, loggioni, aree per il pubblico, sale cinematrografiche, sale teatrali, sale per riunioni senza fumatori")
                    items.Add("palcoscenici, studi TV")
                    items.Add("sale riunioni con fumatori")
                    items.Add("servizi")
                    items.Add("borse titoli")
                    items.Add("sale attesa stazioni e metropolitane, ecc")
                ' All E_4_2 room types in one list, whatever the sub-classification.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_2
                    items.Add("sale, mostre, pinacoteche, musei")
                    items.Add("sale lettura biblioteche")
                    items.Add("depositi libri")
                    items.Add("luoghi di culto")
                    items.Add("servizi")
                ' All E_4_3 room types in one list, whatever the sub-classification. Kitchens
                ' appear as a single "cucine" entry.
                Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                    items.Add("bar")
                    items.Add("pasticcerie")
                    items.Add("sale pranzo ristoranti e self service")
                    items.Add("sale da ballo")
                    items.Add("cucine")
                    items.Add("servizi")
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    'grande magazzino
                    items.Add("grandi magazzini, piano interrato")
                    items.Add("grandi magazzini, piani superiori")
                    items.Add("negozi o reparti di grandi magazzini (barbieri, saloni di bellezza)")
                    items.Add("negozi o reparti di grandi magazzini (abbigliamento, calzature, mobili, ottici, fioristi, fotografi)")
                    items.Add("negozi o reparti di grandi magazzini (alimentari)")
                    items.Add("negozi o reparti di grandi magazzini (lavasecco, farmacie)")
                    items.Add("zone pubblico banche, quartieri fieristici")
                Case clProgetto.E_CLASSIFICAZIONE.E_6_1
                    'piscine
                    items.Add("piscine (sala vasca)")
                    items.Add("piscine (spogliatoi/servizi)")
                    items.Add("saune")
                ' In the older mode E_6_2 and E_6_3 share one list, unlike the 2013 mode.
                Case clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3
                    'palestre e sporet
                    items.Add("palazzetti sportivi")
                    items.Add("bowling")
                    items.Add("palestre (campi gioco)")
                    items.Add("palestre (zone spettatori)")
                    items.Add("altri locali (spogliatoi/servizi atleti)")
                    items.Add("altri locali (servizi pubblico)")
                Case clProgetto.E_CLASSIFICAZIONE.E_7
                    items.Add("asili nido e scuole materne")
                    items.Add("aule scuole elementari")
                    items.Add("aule scuole medie inferiori")
                    items.Add("aule scuole medie superiori")
                    items.Add("aule universitarie (transiti, corridoi)")
                    items.Add("aule universitarie (servizi)")
                    items.Add("altri locali (biblioteche, sale di lettura)")
                    items.Add("altri locali (aule musica e lingue)")
                    items.Add("altri locali (laboratori)")
                    items.Add("altri locali (sale insegnanti)")
                ' As in the 2013 branch, E_8 and unlisted values return the empty list.
                Case clProgetto.E_CLASSIFICAZIONE.E_8
                Case Else
            End Select
        End If
        Return items
    End Function

    ''' <summary>
    ''' Fills the zone combo from the project's zones and the room-type combo from
    ''' RiempiCombo_TipologiaAmbiente. It always requests the 2013 lists, driven by LaZonaR's
    ''' classification and sub-classification.
    ''' </summary>
    Private Sub CaricaCombo_Locale()
        On Error Resume Next
        With cmbZonaRiscaldata
            ' BeginUpdate/EndUpdate stops the combo from redrawing after every added item.
            .BeginUpdate()
            .Items.Clear()
            ' The project's zone array is read with 1-based indexes up to gb_numZone. With zero
            ' zones the combo stays empty.
            For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                Dim nz As clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                ' Each item carries two values: the zone name for display, and the zone id as a
                ' string in InfoAggiuntiva, so a selection can be traced back to its zone.
                Dim el As New Termolog.Strumenti.clElementoComboInfoAggiuntiva
                el.Text = nz.Nome
                el.InfoAggiuntiva = CStr(nz.id)
                .Items.Add(el)
            Next
            ' Makes the combo display each element's Text property, which is the zone name, and
            ' not the object itself.
            .DisplayMember = "Text"
            .EndUpdate()
        End With
        Dim items_Tipologie_Ambiente As List(Of String) = RiempiCombo_TipologiaAmbiente(True, LaZonaR.Classificazione, LaZonaR.SubClassificazione)
        With cmbTipologiaAmbiente
            .BeginUpdate()
            .Items.Clear()
            ' A non-empty list enables the combo and preselects its first entry. An empty list, as
            ' for residential zones, disables the combo and clears any selection.
            If items_Tipologie_Ambiente.Count > 0 Then
                .Enabled = True
                For Each s As String In items_Tipologie_Ambiente
                    cmbTipologiaAmbiente.Items.Add(s)
                Next
                ' As usual in WinForms, setting SelectedIndex raises the combo's selection-change
                ' event.
                .SelectedIndex = 0
                items_Tipologie_Ambiente = Nothing
            Else
                .Enabled = False
                .SelectedIndex = -1
            End If
            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Loads the fixed zone option lists only once. The appliance-type collection is rebuilt on
    ''' every call.
    ''' </summary>
    Private Sub CaricaCombo_Zona()
        On Error Resume Next
        ' Guard: the fixed lists are added only while the classification combo is still empty, so
        ' calling this again adds no duplicate items.
        If cmbClassificazione.Items.Count = 0 Then
            With cmbClassificazione
                .BeginUpdate()
                cmbClassificazione.Items.Clear()
                ' The classification labels come from clDati, with True and the owner form's
                ' ApeSmart flag as arguments.
                Dim items_Classificazione As List(Of String) = clDati.CLASSIFICAZIONE_Lista_Stringhe_Tutte_Le_Possibili(True, Owner_frmTermolog.ApeSmart)
                For Each s As String In items_Classificazione
                    cmbClassificazione.Items.Add(s)
                Next
                .EndUpdate()
                items_Classificazione = Nothing
            End With
            With cmbIntonaco_11300
                .BeginUpdate()
                cmbIntonaco_11300.Items.Clear()
                ' The items are resource strings, so the displayed text follows the application's
                ' resources.
                cmbIntonaco_11300.Items.Add(My.Resources.Resources.Gesso)
                cmbIntonaco_11300.Items.Add(My.Resources.Resources.Malta)
                .EndUpdate()
            End With
            With cmbIsolamento_11300
                .BeginUpdate()
                .Items.Clear()
                .Items.Add(My.Resources.Resources.Interno0)
                .Items.Add(My.Resources.Resources.Assente_Esterno)
                .EndUpdate()
            End With
            ' This control is filled through its inner ComboBox. The third entry, ">=3", covers
            ' every case with three or more floors.
            With cmbNPiani_11300.ComboBox
                .BeginUpdate()
                .Items.Clear()
                .Items.Add("1")
                .Items.Add("2")
                .Items.Add(">=3")
                .EndUpdate()
            End With
            ' Seven structure classes, from very light to very heavy.
            With cmbStrutturaConsip
                .BeginUpdate()
                cmbStrutturaConsip.Items.Clear()
                cmbStrutturaConsip.Items.Add("Molto leggera")
                cmbStrutturaConsip.Items.Add("Leggera")
                cmbStrutturaConsip.Items.Add("Leggera-Media")
                cmbStrutturaConsip.Items.Add("Media")
                cmbStrutturaConsip.Items.Add("Media-Pesante")
                cmbStrutturaConsip.Items.Add("Pesante")
                cmbStrutturaConsip.Items.Add("Molto pesante")
                .EndUpdate()
            End With
            '11300
            With cmbClasseSchermatura_ProgettoInvernale
                .BeginUpdate()
                cmbClasseSchermatura_ProgettoInvernale.Items.Clear()
                ' The winter design panel and the ventilation panel use the same three shielding
                ' classes and the same two construction types, taken from the same resources.
                cmbClasseSchermatura_ProgettoInvernale.Items.Add(My.Resources.Resources.Nulla_edifici_in_zone_ventose_)
                cmbClasseSchermatura_ProgettoInvernale.Items.Add(My.Resources.Resources.Moderata_edifici_in_campagna_p)
                cmbClasseSchermatura_ProgettoInvernale.Items.Add(My.Resources.Resources.Pesante_edifici_di_altezza_med)
                .EndUpdate()
            End With
            With cmbTipoCostruzione_ProgettoInvernale
                .BeginUpdate()
                cmbTipoCostruzione_ProgettoInvernale.Items.Clear()
                cmbTipoCostruzione_ProgettoInvernale.Items.Add(My.Resources.Resources.Appartamenti_unifamiliari)
                cmbTipoCostruzione_ProgettoInvernale.Items.Add(My.Resources.Resources.Altri_appartamenti_o_edifici)
                .EndUpdate()
            End With
            '11301
            With cmbClasseSchermatura_Ventilazione
                .BeginUpdate()
                cmbClasseSchermatura_Ventilazione.Items.Clear()
                cmbClasseSchermatura_Ventilazione.Items.Add(My.Resources.Resources.Nulla_edifici_in_zone_ventose_)
                cmbClasseSchermatura_Ventilazione.Items.Add(My.Resources.Resources.Moderata_edifici_in_campagna_p)
                cmbClasseSchermatura_Ventilazione.Items.Add(My.Resources.Resources.Pesante_edifici_di_altezza_med)
                .EndUpdate()
            End With
            With cmbTipoCostruzione_Ventilazione
                .BeginUpdate()
                cmbTipoCostruzione_Ventilazione.Items.Clear()
                cmbTipoCostruzione_Ventilazione.Items.Add(My.Resources.Resources.Appartamenti_unifamiliari)
                cmbTipoCostruzione_Ventilazione.Items.Add(My.Resources.Resources.Altri_appartamenti_o_edifici)
                .EndUpdate()
            End With
            With cmbMassaEdificio
                .BeginUpdate()
                cmbMassaEdificio.Items.Clear()
                cmbMassaEdificio.Items.Add(My.Resources.Resources.Bassa)
                cmbMassaEdificio.Items.Add(My.Resources.Resources.Media)
                cmbMassaEdificio.Items.Add(My.Resources.Resources.Alta)
                .EndUpdate()
            End With
            ' Four fixed options, stored as strings from "1" to "4".
            With cmbTempoRipresa
                .BeginUpdate()
                cmbTempoRipresa.Items.Clear()
                cmbTempoRipresa.Items.Add("1")
                cmbTempoRipresa.Items.Add("2")
                cmbTempoRipresa.Items.Add("3")
                cmbTempoRipresa.Items.Add("4")
                .EndUpdate()
            End With
            '11302
            With cmbPermeabilitaInvolucro
                .BeginUpdate()
                cmbPermeabilitaInvolucro.Items.Clear()
                cmbPermeabilitaInvolucro.Items.Add(My.Resources.Resources.Bassa)
                cmbPermeabilitaInvolucro.Items.Add(My.Resources.Resources.Media)
                cmbPermeabilitaInvolucro.Items.Add(My.Resources.Resources.Alta)
                .EndUpdate()
            End With
            With cmbEsposizione
                .BeginUpdate()
                cmbEsposizione.Items.Clear()
                cmbEsposizione.Items.Add(My.Resources.Resources.Solo_una_facciata_esposta)
                cmbEsposizione.Items.Add(My.Resources.Resources.Più_di_una_facciata_esposta)
                .EndUpdate()
            End With
        End If

        ' A new StringCollection on every call, so entries from earlier calls never build up.
        itemsTipologiaApparecchio = New Collections.Specialized.StringCollection
        ' Enum.GetValues returns the appliance enum members sorted by numeric value, and the
        ' collection gets one text label per member in that order.
        Dim enumValori = [Enum].GetValues(GetType(clZR_Apparecchiatura_UmDeum.E_APPARECCHIATURA))
        ' Each value is read as an Integer, then cast back to the enum to get its text.
        For Each valore As Integer In enumValori
            itemsTipologiaApparecchio.Add(clZR_Apparecchiatura_UmDeum.DaENUM_aTesto_Apparecchiatura(CType(valore, clZR_Apparecchiatura_UmDeum.E_APPARECCHIATURA)))
        Next

    End Sub
    ''' <summary>
    ''' Shows the room panel or the zone panel according to Soggetto. It then decides which
    ''' expandable sections are visible, using the current zone and the global project settings.
    ''' </summary>
    Public Sub MostraNascondi_ExpandablePanel()
        On Error Resume Next
        ' Exactly one of the two panels is visible when Soggetto is LOCALE or ZONA. For any other
        ' value both are hidden and no sub-panel is touched.
        Panel_LOCALE.Visible = Me.Soggetto = ctrZONA_2013.E_SOGGETTO.LOCALE
        Panel_ZONA.Visible = Me.Soggetto = ctrZONA_2013.E_SOGGETTO.ZONA
        If Me.Soggetto = ctrZONA_2013.E_SOGGETTO.LOCALE Then
            'LOCALE
            Panel_LOCALE.SuspendLayout()
            With ExpandablePanel_LOCALE_DatiGenerali
                .Visible = True
            End With
            With ExpandablePanel_LOCALE_Illuminazione
                'NON VISIBILE IN CASO DI RESIDENZIALE
                ExpandablePanel_LOCALE_Illuminazione.Visible = LaZonaR IsNot Nothing AndAlso ClGlobal.prog.AmbientiIlluminazioneCoincidonoH_2013 AndAlso Not LaZonaR.E_Residenziale AndAlso LaZonaR.boolIlluminazionePresente

            End With
            With ExpandablePanel_LOCALE_ProgettoInvernale
                ' The winter design section depends only on the project-wide winter calculation
                ' flag.
                .Visible = ClGlobal.prog.HO_CalcoloProgetto_Invernale
            End With
            With ExpandablePanel_LOCALE_ProgettoEstivo
                ' The summer design section needs a zone that has cooling and a project that runs
                ' the summer calculation.
                .Visible = LaZonaR IsNot Nothing AndAlso LaZonaR.boolRaffrescamentoPresente AndAlso ClGlobal.prog.HO_CalcoloProgetto_Estivo

            End With
            ' The title is reset to its base text before the suffix is added, so repeated calls
            ' never add the suffix twice.
            ExpandablePanel_LOCALE_Illuminazione.TitleText = stringaZonaIll
            If LaZonaR IsNot Nothing AndAlso LaZonaR.boolIlluminazionePresente_DiZona Then
                ' When lighting is defined at zone level, the zone checkbox caption is added in
                ' parentheses to the title.
                ExpandablePanel_LOCALE_Illuminazione.TitleText += String.Format(" ({0})", chkPresenteILLUMINAZIONE_Zona.Text)
            End If
            ExpandablePanel_LOCALE_Ventilazione.TitleText = stringaZonaVent
            If LaZonaR IsNot Nothing AndAlso LaZonaR.boolVentilazione_DiZona Then
                ' Same pattern for ventilation: the zone-level caption is added only when
                ' ventilation belongs to the zone.
                ExpandablePanel_LOCALE_Ventilazione.TitleText += String.Format(" ({0})", chkPresenteVENTILAZIONE_Zona.Text)
            End If
            ' The general data section's height is recalculated while layout is still suspended.
            Sistema_DatiGenerali_Locale()

            Panel_LOCALE.ResumeLayout()

        ElseIf Me.Soggetto = ctrZONA_2013.E_SOGGETTO.ZONA Then
            'ZONA
            Panel_ZONA.SuspendLayout()
            With ExpandablePanel_ZONA_DatiGenerali
                .Visible = True
            End With
            With ExpandablePanel_ZONA_CapacitàTermica
                ' The thermal capacity section is hidden when the capacity is computed
                ' analytically or when the project is a CONSIP diagnosis. In the CONSIP case the
                ' CONSIP section below is shown in its place.
                .Visible = Not ClGlobal.prog.boolAnalitico_CapacitaTermica AndAlso Not ClGlobal.prog.isDiagnosiCONSIP
            End With
            With ExpandablePanel_ZONA_Consip
                .Visible = ClGlobal.prog.isDiagnosiCONSIP
            End With
            ' These helpers set the visibility of the CONSIP and domestic hot water sections
            ' themselves.
            Visibile_ExpandablePanel_ZONA_CONSIP()
            Visibile_ExpandablePanel_ZONA_ACS()
            With ExpandablePanel_ZONA_Ventilazione
                ' Ventilation is hidden when the building has no ventilation system.
                .Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013
            End With

            Visibile_ExpandablePanel_ZONA_UmDeum_PermettiDettagliata_UmDeum()

            With ExpandablePanel_ZONA_ProgettoInvernale
                .Visible = ClGlobal.prog.HO_CalcoloProgetto_Invernale
            End With
            Panel_ZONA.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Sizes the hot water section to fit its visible sub-panels stacked together. Nothing is
    ''' changed while the section is collapsed.
    ''' </summary>
    Private Sub Sistema_ACS_Zona()
        On Error Resume Next
        ' Starts at 0, and each visible sub-panel adds its height.
        Dim sommaAlt As Integer
        If ExpandablePanel_ZONA_ACS.Expanded Then
            ' Example: Dinamico 120 visible, nonRes hidden, Tutti 80 visible gives sommaAlt 200.
            ' The inner panel becomes 200 tall and the outer panel becomes PanelACS_ZONA.Top +
            ' 205.
            If PanelACS_ZONA_Dinamico.Visible Then sommaAlt += PanelACS_ZONA_Dinamico.Height
            If PanelACS_ZONA_nonRes.Visible Then sommaAlt += PanelACS_ZONA_nonRes.Height
            If PanelACS_ZONA_Tutti.Visible Then sommaAlt += PanelACS_ZONA_Tutti.Height
            PanelACS_ZONA.Height = sommaAlt
            ' The outer height is the inner panel's offset plus the summed content plus a 5-pixel
            ' margin.
            ExpandablePanel_ZONA_ACS.Height = PanelACS_ZONA.Top + sommaAlt + 5
        End If
    End Sub

    ''' <summary>
    ''' Sizes the humidification/dehumidification section to the mode that is selected, and only
    ''' when the section is expanded.
    ''' </summary>
    Private Sub Sistema_UmDeum_ZONA()
        On Error Resume Next
        If ExpandablePanel_ZONA_UmDeum.Expanded Then
            If RadioUmDeum_Dettagliato.Checked Then
                ' In detailed mode the section reaches down to the grid's bottom edge. In
                ' simplified mode it ends below the simplified radio button. Both edges are
                ' treated as offsets inside PanelUmDeum_ZONA, with a 10-pixel margin.
                ExpandablePanel_ZONA_UmDeum.Height = PanelUmDeum_ZONA.Top + GridUmDeum.Bottom + 10
            Else
                ExpandablePanel_ZONA_UmDeum.Height = PanelUmDeum_ZONA.Top + RadioUmDeum_Semplificato.Bottom + 10
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same sizing pattern for the room's general data: the section reaches down to the geometry
    ''' panel's bottom plus 10 pixels, and only when expanded.
    ''' </summary>
    Private Sub Sistema_DatiGenerali_Locale()
        On Error Resume Next
        If ExpandablePanel_LOCALE_DatiGenerali.Expanded Then
            ExpandablePanel_LOCALE_DatiGenerali.Height = PanelDatiGenerali_LOCALE.Top + PanelGeometria_Locale.Bottom + 10
        End If
    End Sub

    ''' <summary>
    ''' Prepares the control for the zone view. It sets the title, loads the zone combos, sets which
    ''' unit controls are visible, resets the degree-day option and initializes the two grids.
    ''' </summary>
    Private Sub Inizializza_Zona()
        On Error Resume Next
        '-------------------------------------------
        '
        '           ZONA RISCALDATA
        '
        '-------------------------------------------
        If idZona = 0 Then
            'inserimento
            Me.Text = My.Resources.Resources.Inserimento_nuova_zona_riscald
        Else
            'modifica
            Me.Text = My.Resources.Resources.Modifica_Eliminazione_zona_ris
        End If
        ' Tag keeps a copy of the title chosen above.
        Me.Tag = Me.Text
        ' Must run before the grids are set up. Because of the empty-combo guard, calling it again
        ' leaves the fixed lists unchanged.
        CaricaCombo_Zona()
        ' The unit selector and its label appear only when the building has more than one unit.
        cmbUnitaImmobiliare.Visible = pEdificio.UnitàImmobiliari.Count > 1
        lblUI.Visible = pEdificio.UnitàImmobiliari.Count > 1
        ' The annual degree-day option starts unchecked but stays available.
        RadioGGAnno_11300.Checked = False
        RadioGGAnno_11300.Enabled = True

        InitGrid_UmDeum()

        InitGrid_TipologiaAttivita_ACS(False)
    End Sub

End Class
