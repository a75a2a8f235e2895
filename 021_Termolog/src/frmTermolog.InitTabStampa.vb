' Sets up the ribbon's print tab. First it zeroes the panel spacing and passes every ribbon bar
' through `init_Form_SistemaRibbonBar`. Then `InitButton` gives each print and export button its
' caption, image, tooltip and image position. `creaPulsante` builds extra buttons at run time,
' each stored in a form field and wired to its click handler with `AddHandler`. Drop-down buttons
' get their popup entries from the `initSottoelementi_*` helpers. In the Superbonus group the
' first button is configured before the others because they copy its size, font, colours, shape
' and image height.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi


Partial Public Class frmTermolog
    Inherits RibbonForm

    ''' <summary>
    ''' Because handlers are attached with `AddHandler`, running this a second time would attach
    ''' duplicate delegates to existing buttons such as `butStampe_CIC` and
    ''' `btnStampe_VerbaleSopralluogo`, so each click would run the handler twice.
    ''' </summary>
    Private Sub InitTAB_Stampa()

        ' Zero padding and margin keep the bars flush with the panel edges.
        RibbonPanelStampa.Padding = New Padding(0, 0, 0, 0)
        RibbonPanelStampa.Margin = New Padding(0, 0, 0, 0)

        ' Every bar of the tab, including `RibbonBarStampa_Last`, goes through the same helper so
        ' their layout matches before any buttons are configured.
        init_Form_SistemaRibbonBar(RibbonBarStampa_Superbonus)
        init_Form_SistemaRibbonBar(RibbonBarStampa_RelazioneDiagnosiEnergetica)
        init_Form_SistemaRibbonBar(RibbonBarStampa_StampeRelazionni)
        init_Form_SistemaRibbonBar(RibbonBarStampa_StampeACE)
        init_Form_SistemaRibbonBar(RibbonBarStampa_SingoleStrutture)
        init_Form_SistemaRibbonBar(RibbonBarStampa_Computi)
        init_Form_SistemaRibbonBar(RibbonBarStampa_Schedulog)
        init_Form_SistemaRibbonBar(RibbonBarStampa_Strumenti)

        init_Form_SistemaRibbonBar(RibbonBarStampa_Last)

        ' The tooltip is for the tab header itself and uses the tab's own text as its title.
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, NewTABStampa, NewTABStampa.Text, "In questa sezione generi e scarichi i diversi documenti disponibili per il tuo progetto", My.Resources.Resources.stampa_L10, "Stampa i documenti del progetto", Nothing)
        'CARICAMENTO CONTROLLI INTERNI AL RIBBON
        InitButton(butStampa_RelazioneDiagnosiDin, butStampa_RelazioneDiagnosiDin.Text, My.Resources.Resources.stampa_L10, My.Resources.Stampa_la_diagnosi_dinamica, eImagePosition.Top)
        ' `InitButton` is called with several argument shapes in this method: one string (the
        ' tooltip), two strings (`My.Resources.STAMPA` plus a description), or no string at all.
        ' `eImagePosition.Top` stacks the image above the caption here, whereas the Superbonus
        ' group below uses `Left`.
        InitButton(btnStampa_3D, btnStampa_3D.Text, My.Resources.Resources._3D_24, My.Resources.Visualizza_edificio_in_3D, eImagePosition.Top)
        InitButton(butStampe_RelazioneCompila, butStampe_RelazioneCompila.Text, My.Resources.Resources.stampa_L10, "Stampa la relazione tecnica ex Legge 10 nel tuo formato regionale completa degli allegati sulle strutture disperdenti", eImagePosition.Top)
        InitButton(butStampe_EsportaUCREdil, butStampe_EsportaUCREdil.Text, My.Resources.Resources.esporta_ucredil_24, My.Resources.Esporta_i_documenti_da_present, eImagePosition.Top)
        InitButton(butStampe_PraticheENEA, butStampe_PraticheENEA.Text, My.Resources.ENEA_stampe_24, "Stampa i dati da inserire nel portale ENEA, consulta le istruzioni pratiche e accedi ai portali SuperEcobonus, Ecobonus e Bonus Casa", eImagePosition.Top)
        ' `AutoExpandOnClick` opens the popup when the button body is clicked, not only from its
        ' arrow, so the sub-items added next are reachable with one click.
        butStampe_PraticheENEA.AutoExpandOnClick = True
        ' With both flags set to `True`, every entry the helper can create is added, eight in
        ' total.
        initSottoelementi_butStampe_PraticheENEA(butStampe_PraticheENEA, True, True)
        InitButton(butStampe_Asseverazione, butStampe_Asseverazione.Text, My.Resources.Resources.stampa_L10, "Stampa le asseverazioni per gli interventi di Ecobonus e Bonus facciate ai sensi del DM 19/02/2007 2 s.m.i.", eImagePosition.Top)
        butStampe_Asseverazione.AutoExpandOnClick = True
        ' The helper fills the popup right after auto-expand is enabled, so the button never opens
        ' onto an empty list.
        initSottoelementi_butStampe_Asseverazione(butStampe_Asseverazione, True, True, True)
        InitButton(butStampe_RelazioneScenario, butStampe_RelazioneScenario.Text, My.Resources.Resources.stampa_L10, "Stampa la relazione dello scenario di intervento, completa di tutti i dettagli sui bonus fiscali raggiungibili", eImagePosition.Top)
        'StampeACE
        InitButton(butStampe_Adempimenti, butStampe_Adempimenti.Text, My.Resources.Resources.altre_stampe_24, "Consulta gli adempimenti necessari per accedere alle detrazioni previste dai Bonus Fiscali", eImagePosition.Top)
        InitButton(butStampe_SchemiIdraulici, butStampe_SchemiIdraulici.Text, My.Resources.Resources.schemi_idraulici_24, My.Resources.Visualizza_gli_schemi_idraulici, eImagePosition.Top)
        ' The caption is passed as a literal here, replacing whatever text the designer gave the
        ' button.
        InitButton(btnStampa_AttestatoCertificazione, "Attestato APE", My.Resources.Resources.stampa_ape_aqe_24, My.Resources.STAMPA, My.Resources.Compila_l_attestato_di_prestaz, eImagePosition.Top)
        InitButton(btnStampa_EsportaXML, "Attestato XML", My.Resources.Resources.xml_24, My.Resources.Esporta_l_attestato_in_formato, eImagePosition.Top)
        InitButton(btnStampa_AttestatoQualificazione, "AQE", My.Resources.Resources.stampa_ape_aqe_24, My.Resources.STAMPA, My.Resources.Compila_l_attestato_di_qualifi, eImagePosition.Top)
        ' CEER and CENED20 take their captions from the matching `btnCalcolo_` buttons, so both
        ' tabs show the same label, and these calls pass no tooltip.
        InitButton(btnStampa_Esportare_CEER, btnCalcolo_Esportare_CEER.Text, My.Resources.Resources.esporta_ape_24, eImagePosition.Top)
        InitButton(btnStampa_Esportare_CENED20, btnCalcolo_Esportare_CENED20.Text, My.Resources.Resources.esporta_ape_24, eImagePosition.Top)
        InitButton(btnStampe_Modello, btnStampe_Modello.Text, My.Resources.Resources.stampa_rilievo_24, My.Resources.Stampa_la_relazione_di_rilievo, eImagePosition.Top)
        InitButton(butStampaStruttura, butStampaStruttura.Text, My.Resources.Resources.altre_stampe_24, My.Resources.Stampe_di_progetto_e_di_dettag, eImagePosition.Top)
        InitButton(butStampe_AnalisiDinamica, butStampe_AnalisiDinamica.Text, My.Resources.Resources.stampa_rilievo_24, My.Resources.compila_la_relazione_di_analisi_energetica_dinamica, eImagePosition.Top)
        InitButton(butStampe_Progetto_Invernale, butStampe_Progetto_Invernale.Text, My.Resources.Resources.stampa_rilievo_24, My.Resources.Compila_la_relazione_di_proget, eImagePosition.Top)
        InitButton(butStampe_Progetto_Estivo, butStampe_Progetto_Estivo.Text, My.Resources.Resources.stampa_rilievo_24, My.Resources.Compila_la_relazione_di_proget0, eImagePosition.Top)
        ' `ShowSubItems` makes the two child buttons set up next appear as a drop-down; the
        ' children are passed `Nothing` as their image, so they show text only.
        butStampe_Progetto_Estivo.ShowSubItems = True
        InitButton(btnStampeEstivo_Relazione, btnStampeEstivo_Relazione.Text, Nothing, eImagePosition.Top)
        InitButton(btnStampeEstivo_Dettagli, btnStampeEstivo_Dettagli.Text, Nothing, eImagePosition.Top)
        InitButton(butStampe_Illuminazione, butStampe_Illuminazione.Text, My.Resources.Resources.stampa_rilievo_24, My.Resources.Compila_la_relazione_di_calcol, eImagePosition.Top)
        InitButton(btnStampe_DettaglioIsolamento, btnStampe_DettaglioIsolamento.Text, My.Resources.Resources.stampa_rilievo_24, My.Resources.Stampa_dettaglio_dell_isolamento, eImagePosition.Top)
        InitButton(btnStampe_Verbale, btnStampe_Verbale.Text, My.Resources.Resources.stampa_rilievo_24, "Stampa il verbale di sopralluogo per l'edificio oggetto di APE", eImagePosition.Top)
        ' Same drop-down pattern as the summer project button: two image-less child entries.
        btnStampe_Verbale.ShowSubItems = True
        InitButton(btnStampe_VerbaleModello, btnStampe_VerbaleModello.Text, Nothing, eImagePosition.Top)
        InitButton(btnStampe_VerbaleSopralluogo, btnStampe_VerbaleSopralluogo.Text, Nothing, eImagePosition.Top)
        ' The `Tag` stores the `E_STAMPE` value for the site-inspection report and is set before
        ' the shared `ctrHOME_Stampa2_ChiediCompilazioneDocumento` handler is attached on the next
        ' line.
        btnStampe_VerbaleSopralluogo.Tag = ctrHOME_Stampa.E_STAMPE.VERBALE_SOPRALLUOGO
        AddHandler btnStampe_VerbaleSopralluogo.Click, AddressOf ctrHOME_Stampa2_ChiediCompilazioneDocumento
        'Computi
        InitButton(butStampe_CIC, butStampe_CIC.Text, My.Resources.ico_cic_24_new, "Crea il computo complessivo per l'intervento calcolato", eImagePosition.Top)
        AddHandler butStampe_CIC.Click, AddressOf butStampe_CIC_Click
        'Schedulog
        InitButton(butStampe_Schedulog, butStampe_Schedulog.Text, My.Resources.Resources.schedulog_24, "Avvia SCHEDULOG per creare un Piano di Sicurezza e Coordinamento del tuo cantiere", eImagePosition.Top)
        'Acustilog
        InitButton(butStampe_Acustilog, butStampe_Acustilog.Text, My.Resources.Resources.acu, "Avvia ACUSTILOG per valutare i requisiti acustici passivi dell'edificio", eImagePosition.Top)
        'МОДИФИКА
        InitButton(btnStampa_Modifica, btnStampa_Modifica.Text, My.Resources.Resources.modifica_24, My.Resources.Modifica, eImagePosition.Top)
        ' `AutoCheckOnClick` flips the button's `Checked` state on every click, so edit mode works
        ' as an on/off toggle.
        btnStampa_Modifica.AutoCheckOnClick = True
        ' The save icon comes from the `Archivi` project's resources, not from this project's.
        InitButton(btnStampa_Salva, btnStampa_Salva.Text, Archivi.My.Resources.Resources.salva, My.Resources.Salva_il_documento_selezionato, eImagePosition.Top)
        InitButton(btnStampa_Esporta, btnStampa_Esporta.Text, My.Resources.Resources.esporta_24, "Esporta il documento", eImagePosition.Top)
        InitButton(btnStampa_Elimina, btnStampa_Elimina.Text, My.Resources.Resources.elimina_24, My.Resources.Elimina_il_documento_seleziona, eImagePosition.Top)
        InitButton(btnStampa_Stampa, btnStampa_Stampa.Text, My.Resources.Resources.stampa_16, My.Resources.Stampa_il_documento_selezionat, eImagePosition.Top)
        InitButton(butStampa_Stile, butStampa_Stile.Text, My.Resources.Resources.colori_24, "Seleziona lo stile di stampa", eImagePosition.Top)
        InitButton(butStampa_Opzioni, butStampa_Opzioni.Text, My.Resources.Resources.opzioni_stampa_24, My.Resources.Seleziona_le_opzioni_di_stampa, eImagePosition.Top)
        'STRUMENTI
        btnStampa_COMPENSI2 = creaPulsante("COMPENSI", "btnStampa_COMPENSI2", My.Resources.compensi_24, False, False, "Avvia il programma per il calcolo del compenso", RibbonBarStampa_Strumenti, 0)
        btnStampa_COMPENSI2.Visible = True
        'SCHEDULOG
        btnStampa_CILAS = creaPulsante("Cilas 110", "btnStampa_CILAS", My.Resources.Resources.ICO_TRV_TRM, False, False, String.Empty, RibbonBarStampa_Schedulog, -1)
        AddHandler btnStampa_CILAS.Click, AddressOf CILAS_Esporta
        btnStampa_CILAS.Visible = True

        'SCHEDULOG
        btnStampa_TSECOBONUS = creaPulsante("TS Ecobonus", "btnStampa_TSECOBONUS", My.Resources.Resources.logo_ecobonus, False, False, "Avvia TeamSystem Ecobonus per la gestione delle pratiche e l'archiviazione sicura", RibbonBarStampa_Schedulog, 0)
        ' Clicks on the TS Ecobonus button go to `avviaTSEcobonus`.
        AddHandler btnStampa_TSECOBONUS.Click, AddressOf avviaTSEcobonus
        btnStampa_TSECOBONUS.Visible = True

        btnStampa_COMPENSI = creaPulsante("COMPENSI", "btnStampa_COMPENSI", My.Resources.compensi_24, False, False, "Avvia il programma per il calcolo del compenso", RibbonBarStampa_Schedulog, 0)

        btnStampa_COMPENSI.Visible = True
        'FUNZIONI SUPER BONUS
        With RibbonBarStampa_Superbonus
            ' The Superbonus bar hides its title, uses a 12-point standard font, centres items
            ' vertically and takes its spacing from `nrUIRisultati`.
            .TitleVisible = False
            .Font = clFont.FontStandard(12.0F, False)
            .VerticalItemAlignment = DevComponents.DotNetBar.eVerticalItemsAlignment.Middle
            .ItemSpacing = nrUIRisultati
            ' One-pixel labels are inserted at index 0 and appended at the end, padding the row of
            ' large buttons on both sides.
            .Items.Add(New LabelItem With {.Width = 1}, 0)
            .Items.Add(New LabelItem With {.Width = 1})

            ' The Superbonus button must be configured first: Ecobonus and Bonus Facciate copy its
            ' `FixedSize`, `PopupFont`, `ColorTable` and `Shape`, and the APE image is scaled to
            ' its image height. Moving these lines later would copy default values instead.
            InitButton(butStampe_Superbonus, "Superbonus", My.Resources.Resources.ico_stampa_superbonus, "Visualizza e genera tutti i documenti per la pratica di Superbonus", eImagePosition.Left)
            ' The caption is replaced with DotNetBar text markup; the two `&nbsp;` entities indent
            ' the label away from the left-hand image.
            butStampe_Superbonus.Text = "<div>&nbsp;&nbsp;SUPERBONUS</div>"
            ' A fixed 220 × 65 size keeps the three bonus buttons identical regardless of caption
            ' length.
            butStampe_Superbonus.FixedSize = New Size(220, 65)
            ' The popup font is taken from the Strumenti bar, not from the 12-point font just set
            ' on this bar.
            butStampe_Superbonus.PopupFont = RibbonBarStampa_Strumenti.Font
            butStampe_Superbonus.ColorTable = eButtonColor.OrangeWithBackground
            butStampe_Superbonus.Shape = New RoundRectangleShapeDescriptor(8)
            butStampe_Superbonus.Cursor = Cursors.Hand

            InitButton(butStampe_Ecobonus, "Ecobonus - Bonus Casa", My.Resources.Resources.ico_stampa_ecobonus, "Visualizza e genera tutti i documenti per la pratica di Ecobonus e Bonus Casa", eImagePosition.Left)
            ' The `<br/>` splits the caption over two lines so it fits the same 65-pixel-high box.
            butStampe_Ecobonus.Text = "<div>&nbsp;&nbsp;ECOBONUS<br/>&nbsp;&nbsp;BONUS CASA</div>"
            butStampe_Ecobonus.FixedSize = butStampe_Superbonus.FixedSize
            butStampe_Ecobonus.PopupFont = butStampe_Superbonus.PopupFont
            butStampe_Ecobonus.ColorTable = butStampe_Superbonus.ColorTable
            ' `Shape` is an object reference, so all three buttons share the one
            ' `RoundRectangleShapeDescriptor` created with corner size 8.
            butStampe_Ecobonus.Shape = butStampe_Superbonus.Shape
            butStampe_Ecobonus.Cursor = Cursors.Hand

            InitButton(butStampe_BonusFacciate, "Bonus Facciate", My.Resources.Resources.ico_stampa_facciate, "Visualizza e genera tutti i documenti per la pratica del Bonus facciate", eImagePosition.Left)
            butStampe_BonusFacciate.Text = "<div>&nbsp;&nbsp;BONUS FACCIATE</div>"
            butStampe_BonusFacciate.FixedSize = butStampe_Superbonus.FixedSize
            butStampe_BonusFacciate.PopupFont = butStampe_Superbonus.PopupFont
            butStampe_BonusFacciate.ColorTable = butStampe_Superbonus.ColorTable
            butStampe_BonusFacciate.Shape = butStampe_Superbonus.Shape
            butStampe_BonusFacciate.Cursor = Cursors.Hand

            Dim Buon_CreaAPE As Bitmap = Immagini.Ridimensiona(Strumenti.Wizard.clIntervento.ImmagineIntervento(Strumenti.Wizard.TipoIntervento.Riqualificazione), butStampe_Superbonus.Image.Height)
            btnStampa_CreaAPE = creaPulsante("APE finale", "btnStampa_CreaAPE", Buon_CreaAPE, False, True, String.Empty, RibbonBarStampa_Superbonus, -1)

            AddHandler btnStampa_CreaAPE.Click, AddressOf btnStampa_Superbonus_CreaAPE_Click
            btnStampa_CreaAPE.Visible = True

            ' The Superbonus sub-items are built only after the "APE finale" button has been added
            ' to the same bar.
            initSottoelementi_butStampe_Superbonus()

        End With

    End Sub

    ''' <summary>
    ''' Fills `btnPratiche`'s popup, with the flags choosing which groups appear. With both flags
    ''' `True` there are eight entries, in this order: Relazione, Istruzioni,
    ''' Pratiche_IstruzioniDeposito, Asseverazione, Allegato1, Allegato2, LinkPortale,
    ''' CartelloCantiere. With only `ecobonus` there are two (deposit instructions and portal link);
    ''' with neither flag there is one, the portal link.
    ''' </summary>
    Private Sub initSottoelementi_butStampe_PraticheENEA(ByRef btnPratiche As ButtonItem, superbonus As Boolean, ecobonus As Boolean)

        ' A single variable is reused for each new entry; once added to `SubItems` and wired, the
        ' previous button is no longer needed here.
        Dim btn As ButtonItem

        If superbonus Then
            ' Each entry's `Name` is the parent's `Name` plus a suffix. Five entries share
            ' `btnPraticheENEA_Click`, and among those only the `Name` and text differ.
            btn = creaPulsante("Stampa tutti i dati di TERMOLOG da inserire nel portale", btnPratiche.Name + "_Relazione", My.Resources.Resources.stampa_L10, False, False, "Stampa tutti i dati di TERMOLOG da inserire nel portale")
            btnPratiche.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf btnPraticheENEA_Click

            btn = creaPulsante("Istruzioni pratiche per la compilazione del portale Superbonus", btnPratiche.Name + "_Istruzioni", My.Resources.Resources.stampa_L10, False, False, "Istruzioni pratiche per la compilazione del portale Superbonus")
            btnPratiche.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf btnPraticheENEA_Click

        End If
        ' The Ecobonus deposit-instructions entry is placed between the two Superbonus groups,
        ' which is why the `superbonus` flag is tested twice.
        If ecobonus Then
            btn = creaPulsante("Istruzioni deposito pratiche Ecobonus", btnPratiche.Name + "_Pratiche_IstruzioniDeposito", My.Resources.Resources.stampa_L10, False, False, "")
            btnPratiche.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf btnStampa_Pratiche_IstruzioniDeposito_Click

        End If

        ' This second Superbonus block adds the Allegato C/D entry and the two 2020 DM attachment
        ' entries, each DM entry with its own handler.
        If superbonus Then
            btn = creaPulsante("Allegato C e Allegato D - D.l. 2020", btnPratiche.Name + "_Asseverazione", My.Resources.Resources.stampa_L10, False, False, "")
            btnPratiche.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf btnPraticheENEA_Click

            btn = creaPulsante("Allegato 1 DM Asseverazioni 2020", btnPratiche.Name + "_Pratiche_Allegato1DMAsseverazioni2020", My.Resources.Resources.stampa_L10, False, False, "")
            btnPratiche.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf btnStampa_Pratiche_Allegato1DMAsseverazioni2020_Click

            btn = creaPulsante("Allegato 2 DM Asseverazioni 2020", btnPratiche.Name + "_Pratiche_Allegato2DMAsseverazioni2020", My.Resources.Resources.stampa_L10, False, False, "")
            btnPratiche.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf btnStampa_Pratiche_Allegato2DMAsseverazioni2020_Click

        End If

        ' The portal link is added unconditionally, so the popup is never empty, even when both
        ' flags are `False`.
        btn = creaPulsante("Link diretto al portale ENEA sul superbonus", btnPratiche.Name + "_LinkPortale", My.Resources.Resources.stampa_L10, False, False, "Link diretto al portale ENEA sul superbonus")
        btnPratiche.SubItems.Add(btn)
        AddHandler btn.Click, AddressOf btnPraticheENEA_Click

        ' The cartello di cantiere entry is tested separately so that it always comes last, after
        ' the portal link.
        If superbonus Then
            btn = creaPulsante("Integrazione al Cartello di Cantiere", btnPratiche.Name + "_CartelloCantiere", My.Resources.Resources.stampa_L10, False, False, "Integrazione al cartello di cantiere prevista dalla Legge di Bilancio 2021")
            btnPratiche.SubItems.Add(btn)
            AddHandler btn.Click, AddressOf btnPraticheENEA_Click


        End If


    End Sub


End Class
