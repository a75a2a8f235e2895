' Builds the building-envelope ribbon tab of the main form in one long setup routine,
' InitTAB_Involucro. It configures buttons placed on the form with InitButton, and creates many
' more at run time with creaPulsante, wiring their Click or CheckedChanged events to IG_ and other
' routines of the form. The drawing-tools drop-down, btnInvolucro_SpezzaMuro, is filled in blocks.
' After each block a loop stamps a one-letter Tag on the sub-items just added, using a running
' index that marks where the next block starts. Background commands get child buttons tagged "V"
' or "I" that are hidden through mostraNascondiSottobottoniSfondo, and two check buttons load
' their state from pEdificio under a temporary Tag; the Imports line is what lets creaPulsante be
' called unqualified.
Imports TERMOLOG.Strumenti.clStrumenti

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "TAB - INVOLUCRO"

#Region "BASE"
    ''' <summary>
    ''' Runs the whole tab setup top to bottom with no result and no state of its own beyond the
    ''' form's controls and pEdificio. The order is ribbon and panel layout, then the common bar
    ''' setup, the tab tooltip and finally each button group. Later steps depend on earlier ones:
    ''' the drop-down tag loops read SubItems.Count as it stands after each block, and the Checked
    ''' assignments near the end can already raise handlers attached just before them.
    ''' </summary>
    Private Sub InitTAB_Involucro()
        'Inizializza ribbon
        initRibbon()

        'RIBBON PANEL
        RibbonPanelInvolucro.Padding = Padding.Empty
        ' Padding and margin are both zeroed so the bars sit flush against the panel edges.
        RibbonPanelInvolucro.Margin = Padding.Empty

        'RIBBON BAR PRINCIPALI
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarInvolucro_Immissione)
        ' Together with the call on Immissione just above, seven bars receive the same shared
        ' setup from Strumenti.Programma: Immissione, Tabella, ElementiEdificio, 3D, Aggetti,
        ' Analisi and Last. RibbonBarInvolucro_OmbreGrafiche is not among them and is only given
        ' an ItemSpacing value further down.
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarInvolucro_Tabella)
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarInvolucro_ElementiEdificio)
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarInvolucro_3D)
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarInvolucro_Aggetti)
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarInvolucro_Analisi)
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBarInvolucro_Last)

        'STRUTTURE TAB
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, newTabInvolucro, newTabInvolucro.Text, "In questa sezione importi il modello BIM da file IFC, lo crei tramite il modellatore BIM integrato, lo crei da disegni DWG / DXF / PDF oppure inserisci le dispersioni con input tabellare", Archivi.My.Resources._3D_24, My.Resources.TabInvolucro_footer, Nothing)

#Region "IMMISSIONE"
        ' The input bar's caption is assigned here, replacing the designer text before its buttons
        ' are configured.
        RibbonBarInvolucro_Immissione.Text = "INPUT"

        'BARRA 0
        Call InitButton(btnInvolucro_tabella, btnInvolucro_tabella.Text, Archivi.My.Resources.tabellare_24, My.Resources.Mostra_la_tabelle_delle_strutt, DevComponents.DotNetBar.eImagePosition.Top)
        ' The table button is hidden yet left Checked, so any test of btnInvolucro_tabella.Checked
        ' still returns True although the user can no longer click it.
        btnInvolucro_tabella.Visible = False 'devComp
        btnInvolucro_tabella.Checked = True 'devComp
        ' The empty string leaves the drawing button with no caption, only its image; the tooltip
        ' still comes from the resource.
        Call InitButton(btnInvolucro_Disegno, "", My.Resources.grafico1, My.Resources.Mostra_l_area_di_disegno_dell_, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Filo, btnInvolucro_Filo.Text, Archivi.My.Resources.sposta_filo_16, My.Resources.Imposta_il_filo_di_riferimento, DevComponents.DotNetBar.eImagePosition.Top)
        ' The three reference-line options use the four-argument form of InitButton, with a
        ' caption and Nothing for the image. Their owner btnInvolucro_Filo is later added by
        ' reference into the drawing-tools drop-down.
        Call InitButton(btnInvolucro_Filo_1, My.Resources.Esterno, Nothing, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Filo_2, My.Resources.Interno_al_netto_dei_tramezzi, Nothing, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Filo_3, My.Resources.Interno_al_lordo_dei_tramezzi, Nothing, DevComponents.DotNetBar.eImagePosition.Top)
        'BARRA 0 - input tabellare
        Call InitButton(btnInvolucro_tabellareGrafico, btnInvolucro_tabellareGrafico.Text, Archivi.My.Resources.dispersioni_24, "Mostra la tabella delle strutture disperdenti (F2)", DevComponents.DotNetBar.eImagePosition.Top)
        ' The F2 shortcut is registered on the button itself, which binds to it the key that its
        ' tooltip text announces.
        btnInvolucro_tabellareGrafico.Shortcuts.Add(DevComponents.DotNetBar.eShortcut.F2)
        ' btnInvolucro_ImportaExcel is a form member built at run time and placed in the table
        ' bar, unlike the designer buttons around it. StrConv with ProperCase upper-cases the
        ' first letter of each word and lowers the rest, so a caption such as "ABC DEF" becomes
        ' "Abc Def". This is the only creaPulsante call in the routine that passes 0 rather than
        ' -1 as its last argument.
        btnInvolucro_ImportaExcel = creaPulsante(StrConv(My.Resources.IMPORTA, VbStrConv.ProperCase, 0), "btnInvolucro_ImportaExcel", Archivi.My.Resources.importa_24, False, True, My.Resources.Importa_dati_da_TERMOLOG, RibbonBarInvolucro_Tabella, 0)
        AddHandler btnInvolucro_ImportaExcel.Click, AddressOf btnInvolucro_ImportaExcel_Click
        ' It is hidden right after its Click handler is attached, so the import routine stays
        ' wired but cannot be reached from the ribbon while Visible is False.
        btnInvolucro_ImportaExcel.Visible = False 'devComp
        Call InitButton(btnInvolucroEsporta, btnInvolucroEsporta.Text, Archivi.My.Resources.esporta_24, My.Resources.Esporta_la_tabella_in_formato_, DevComponents.DotNetBar.eImagePosition.Top)
        ' Replace, reorient, move up/down and the two deduct options use eImagePosition.Left,
        ' which puts the image beside the caption, while the main bar buttons use Top.
        Call InitButton(btnInvolucroTabella_Sostituisci, btnInvolucroTabella_Sostituisci.Text, Archivi.My.Resources.sostituisci_struttura_16, My.Resources.Sostituisci_una_struttura_con_, DevComponents.DotNetBar.eImagePosition.Left)
        Call InitButton(btnInvolucroTabella_Riorienta, btnInvolucroTabella_Riorienta.Text, Archivi.My.Resources.orientamento2_16, My.Resources.Cambia_l_orientamento_di_tutte, DevComponents.DotNetBar.eImagePosition.Left)
        Call InitButton(btnInvolucroTabella_Su, btnInvolucroTabella_Su.Text, Archivi.My.Resources.prima_16, My.Resources.Sposta_in_su_la_posizione_dell, DevComponents.DotNetBar.eImagePosition.Left)
        Call InitButton(btnInvolucroTabella_Giu, btnInvolucroTabella_Giu.Text, Archivi.My.Resources.dopo_16, My.Resources.Sposta_in_giù_la_posizione_del, DevComponents.DotNetBar.eImagePosition.Left)
        Call InitButton(btnInvolucroTabella_NonDetrai, btnInvolucroTabella_NonDetrai.Text, Archivi.My.Resources.non_detrai_16, My.Resources.Non_detrarre_la_struttura, DevComponents.DotNetBar.eImagePosition.Left)
        Call InitButton(btnInvolucroTabella_Detrai, btnInvolucroTabella_Detrai.Text, Archivi.My.Resources.detrai_16, My.Resources.Detrai_la_struttura_da_quella_, DevComponents.DotNetBar.eImagePosition.Left)
        ' Modify, delete and duplicate pass String.Empty as caption, so they show only their icon.
        ' This six-argument form also takes a short resource such as My.Resources.Modifica before
        ' the longer tooltip text.
        Call InitButton(btnInvolucroTabella_Modifica, String.Empty, Archivi.My.Resources.modifica_16, My.Resources.Modifica, My.Resources.Modifica_la_struttura_selezion, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucroTabella_Elimina, String.Empty, Archivi.My.Resources.elimina_16, My.Resources.Elimina0, My.Resources.Elimina_la_struttura_seleziona, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucroTabella_Duplica, String.Empty, Archivi.My.Resources.duplica_16, My.Resources.Duplica, My.Resources.Duplica_la_struttura_seleziona, DevComponents.DotNetBar.eImagePosition.Top)
        'BARRA 0 - caso wizard
        Call InitButton(btnInvolucro_Wizard, My.Resources.Ponti, Archivi.My.Resources.wizard_24, My.Resources.Ponti_termici0, My.Resources.Inserimento_guidato_dei_ponti_, DevComponents.DotNetBar.eImagePosition.Top)
        'BARRA 1 - caso tabellare
        Call InitButton(btnInvolucro_Seleziona, btnInvolucro_Seleziona.Text, Archivi.My.Resources.SELEZIONA_24, My.Resources.SELEZIONA, My.Resources.Passa_alla_modalità_di_selezio, DevComponents.DotNetBar.eImagePosition.Top)
        ' The selection modify and delete buttons reuse the short resources Modifica and Elimina0
        ' from the table buttons, paired with the larger _24 images.
        Call InitButton(btnInvolucro_Modifica, btnInvolucro_Modifica.Text, Archivi.My.Resources.modifica_24, My.Resources.Modifica, My.Resources.Modifica_gli_elementi_selezion, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Cancella, btnInvolucro_Cancella.Text, Archivi.My.Resources.elimina_24, My.Resources.Elimina0, My.Resources.Cancella_gli_elementi_selezion, DevComponents.DotNetBar.eImagePosition.Top)
        ' The zoom button's short text is the literal "Espandi" instead of a resource.
        Call InitButton(btnInvolucro_Zoom_Tutto, btnInvolucro_Zoom_Tutto.Text, Archivi.My.Resources.zoom_tutto1, "Espandi", My.Resources.Zoom_su_tutto_l_edificio, DevComponents.DotNetBar.eImagePosition.Top)
        'BARRA 1
        Call InitButton(btnInvolucro_SpezzaMuro, My.Resources.Strumenti, Archivi.My.Resources.modifica_disegno_24, My.Resources.Strumenti_di_disegno, DevComponents.DotNetBar.eImagePosition.Top)
        ' btnInvolucro_SpezzaMuro is hidden, but it is the parent passed to most creaPulsante
        ' calls below, so it becomes the drop-down that collects the drawing tools. The tag loops
        ' rely on those calls having grown its SubItems.
        btnInvolucro_SpezzaMuro.Visible = False
        'Strumenti generici
        Dim copia As DevComponents.DotNetBar.ButtonItem = creaPulsante(My.Resources.copia_selezione, "Copia selezione", Archivi.My.Resources.copia_16, False, False, "Copia la selezione corrente", btnInvolucro_SpezzaMuro, -1)
        copia.ShowSubItems = False
        ' One local variable is reused for both copy children. Each AddHandler runs before the
        ' variable is reassigned; moving a reassignment above its AddHandler would attach the
        ' handler to the next button instead.
        Dim btnInvolucro_CopiaIncollaSelezione As DevComponents.DotNetBar.ButtonItem = creaPulsante(My.Resources.copia_selezione & " (Ctrl+C)", "Copia selezione appunti", Archivi.My.Resources.copia_16, False, True, My.Resources.selezione_copia, copia, -1)
        AddHandler btnInvolucro_CopiaIncollaSelezione.Click, AddressOf IG_Copia
        btnInvolucro_CopiaIncollaSelezione = creaPulsante(My.Resources.copia_selezione & " con riferimento", "Copia selezione con riferimento", Archivi.My.Resources.copia_16, False, False, "Copia la selezione corrente con riferimento", copia, -1)
        AddHandler btnInvolucro_CopiaIncollaSelezione.Click, AddressOf IG_CopiaRif
        ' taglia is reused the same way, first for cut with IG_Taglia and then for paste with
        ' IG_Incolla. Each handler is bound to whichever button the variable holds at that moment.
        Dim taglia As DevComponents.DotNetBar.ButtonItem = creaPulsante(My.Resources.taglia_selezione & " (Ctrl+X)", "Taglia selezione", Archivi.My.Resources.taglia_16, False, False, My.Resources.selezione_taglia, btnInvolucro_SpezzaMuro, -1)
        AddHandler taglia.Click, AddressOf IG_Taglia
        taglia = creaPulsante("Incolla (Ctrl+V)", "Incolla", Archivi.My.Resources.incolla, False, False, "Incolla gli elementi precedendentemente copiati", btnInvolucro_SpezzaMuro, -1)
        AddHandler taglia.Click, AddressOf IG_Incolla
        ' btnInvolucro_Filo, already configured with its three option children, is added by
        ' reference into the drop-down, so it receives the "A" tag of the first block.
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_Filo)
        ' btnInvolucroIG_Sostituisci reuses the image and tooltip of
        ' btnInvolucroTabella_Sostituisci; only its caption resource differs.
        Call InitButton(btnInvolucroIG_Sostituisci, My.Resources.Sostituisci_una_o_più_struttur, Archivi.My.Resources.sostituisci_struttura_16, My.Resources.Sostituisci_una_struttura_con_, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucroIG_Sostituisci)
        Call InitButton(btnInvolucro_Livello, My.Resources.Livello, Archivi.My.Resources.livello_opzioni_16, My.Resources.Mostra_le_proprietà_del_livell, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_Livello)
        ' Livello is added and then hidden. It still occupies an index in SubItems and still gets
        ' the "A" tag.
        btnInvolucro_Livello.Visible = False
        ' Pan closes the first block. The variable btnInvolucro_Pan is later reused as a scratch
        ' reference and as the parent of the two move entries, while this first Pan button keeps
        ' IG_Pan.
        Dim btnInvolucro_Pan As DevComponents.DotNetBar.ButtonItem = creaPulsante("Pan", "Pan del disegno", Archivi.My.Resources.mano, False, False, "Pan del disegno", btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_Pan
        ' This running index marks where the current block starts in
        ' btnInvolucro_SpezzaMuro.SubItems, despite its global-looking name being a local. Each
        ' block ends with a loop that tags indices from this value to Count - 1 and then sets the
        ' index to Count. For example, if the first block leaves 7 sub-items, indices 0 to 6 get
        ' "A" and the index becomes 7. If the next block adds 6 more, indices 7 to 12 get "F".
        Dim G_n_bottoni_base_ribbonbar_ObjToolstrip As Integer = 0
        For i As Integer = G_n_bottoni_base_ribbonbar_ObjToolstrip To btnInvolucro_SpezzaMuro.SubItems.Count - 1
            btnInvolucro_SpezzaMuro.SubItems(i).Tag = "A"
        Next
        ' Saving Count here keeps the next loop from re-tagging the "A" items, because only items
        ' added after this point fall in its range.
        G_n_bottoni_base_ribbonbar_ObjToolstrip = btnInvolucro_SpezzaMuro.SubItems.Count
        ' The two move entries are created with the Pan button as parent and then added explicitly
        ' to the drop-down's SubItems, so they fall inside the "F" range. "Sposta selezione" uses
        ' IG_Taglia, the same handler as the cut entry.
        Dim btnInvolucro_SpostaSfondo As DevComponents.DotNetBar.ButtonItem = creaPulsante("Sposta gli oggetti selezionati", "Sposta selezione", Archivi.My.Resources._16_pan, False, False, "Sposta gli oggetti selezionati specificando un punto base e un punto finale", btnInvolucro_Pan, -1)
        AddHandler btnInvolucro_SpostaSfondo.Click, AddressOf IG_Taglia
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_SpostaSfondo)
        ' btnInvolucro_SpostaSfondo is reused here for moving a whole level with IG_SpostaSfondo2.
        ' It is reused once more for the Allinea container further down.
        btnInvolucro_SpostaSfondo = creaPulsante(My.Resources.String42, "Sposta un piano", Archivi.My.Resources.trasla_sfondo, False, False, "Sposta il disegno specificando un punto base e un punto finale", btnInvolucro_Pan, -1)
        AddHandler btnInvolucro_SpostaSfondo.Click, AddressOf IG_SpostaSfondo2
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_SpostaSfondo)
        ' From here on, btnInvolucro_Pan holds rotate and then mirror, each wired before the next
        ' reassignment. The "(Ctrl+R)" and "(Ctrl+S)" in the captions are only text: no Shortcuts
        ' entry is added for them in this routine, unlike F2 above.
        btnInvolucro_Pan = creaPulsante(My.Resources.ruota_selezione & " (Ctrl+R)", "Ruota selezione", Archivi.My.Resources.ruota_16, False, False, My.Resources.selezione_ruota, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_Ruota
        btnInvolucro_Pan = creaPulsante(My.Resources.specchia_selezione & " (Ctrl+S)", "Specchia selezione", Archivi.My.Resources.specchia_16, False, False, My.Resources.selezione_specchia, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_Specchia
        ' Orienta is configured here but added to the drop-down only after the two level-move
        ' entries, so it lands after them and still inside the "F" block.
        Call InitButton(btnInvolucro_Orienta, My.Resources.Cambia_l_orientamento_del_dise, Archivi.My.Resources.orientamento2_16, My.Resources.Cambia_l_orientamento_del_dise, DevComponents.DotNetBar.eImagePosition.Top)
        ' The move-up and move-down entries use the same resource for both their caption and their
        ' tooltip.
        Dim btnInvolucro_SpostaSu As DevComponents.DotNetBar.ButtonItem = creaPulsante(My.Resources.Sposta_gli_oggetti_selezionati, "Sposta_Su", Archivi.My.Resources.sposta_su_16, False, False, My.Resources.Sposta_gli_oggetti_selezionati, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpostaSu.Click, AddressOf IG_SpostaLivelloSup
        Dim btnInvolucro_SpostaGiu As DevComponents.DotNetBar.ButtonItem = creaPulsante(My.Resources.Sposta_gli_oggetti_selezionati0, "Sposta_Giu", Archivi.My.Resources.sposta_giu_16, False, False, My.Resources.Sposta_gli_oggetti_selezionati0, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpostaGiu.Click, AddressOf IG_SpostaLivelloInf
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_Orienta)
        ' This loop tags "F" on every direct sub-item added since the "A" block. Children of
        ' nested buttons such as copia are not direct sub-items, so they are not touched.
        For i As Integer = G_n_bottoni_base_ribbonbar_ObjToolstrip To btnInvolucro_SpezzaMuro.SubItems.Count - 1
            btnInvolucro_SpezzaMuro.SubItems(i).Tag = "F"
        Next
        G_n_bottoni_base_ribbonbar_ObjToolstrip = btnInvolucro_SpezzaMuro.SubItems.Count
        ' Measure, guide, save and comment make up the "G" block. Guida and Commento are created
        ' with btnInvolucro_SpostaGiu as parent and then added to the drop-down explicitly, like
        ' the move entries.
        Call InitButton(btnInvolucro_Misura, My.Resources.Misura_una_lunghezza_o_un_area, Archivi.My.Resources.misura_16, My.Resources.Ti_permette_di_misurare_distan, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_Misura)
        btnInvolucro_Pan = creaPulsante("Guida", "Linea guida", Archivi.My.Resources.guide_16, False, False, "Disegna una linea guida", btnInvolucro_SpostaGiu, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_LineaGUIDa
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_Pan)
        ' The save button's caption and tooltip resources refer to turning off automatic saving.
        Call InitButton(btnInvolucro_Salva, My.Resources.Disattiva_il_salvataggio_autom, Archivi.My.Resources.salva_16, My.Resources.Clicca_per_disattivare_il_salv, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_Salva)
        btnInvolucro_Pan = creaPulsante("Commento", "Commento", Archivi.My.Resources.COMMENTO, False, False, "Disegna un commento", btnInvolucro_SpostaGiu, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_Commento
        btnInvolucro_SpezzaMuro.SubItems.Add(btnInvolucro_Pan)
        For i As Integer = G_n_bottoni_base_ribbonbar_ObjToolstrip To btnInvolucro_SpezzaMuro.SubItems.Count - 1
            btnInvolucro_SpezzaMuro.SubItems(i).Tag = "G"
        Next
        G_n_bottoni_base_ribbonbar_ObjToolstrip = btnInvolucro_SpezzaMuro.SubItems.Count
        'SFONDO
        btnInvolucro_Pan = creaPulsante("Importa", "Importa", Archivi.My.Resources.importa_16, False, False, "Importa uno sfondo nel livello corrente", btnInvolucro_SpezzaMuro, -1)
        Dim btnInvolucro_Pan2 As New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo importa")
        btnInvolucro_Pan2.Tag = "V"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_ImportaSfondo
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_ImportaSfondo
        ' For rotate background, the children call IG_RuotaSfondoSottobottone while the parent
        ' keeps IG_RuotaSfondo, so a click on the parent and a click on a child reach different
        ' routines.
        btnInvolucro_Pan = creaPulsante(My.Resources.String20, "Ruota sfondo", Archivi.My.Resources.ruota_sfondo_16, False, False, My.Resources.sfondo_ruota, btnInvolucro_SpezzaMuro, -1)
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo vettoriale")
        btnInvolucro_Pan2.Tag = "V"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_RuotaSfondoSottobottone
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo immagine")
        btnInvolucro_Pan2.Tag = "I"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_RuotaSfondoSottobottone
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_RuotaSfondo
        ' Translate, mirror and delete background follow the same pattern as rotate: a "V" child
        ' and an "I" child on a shared sub-button handler, with the parent on its own handler.
        btnInvolucro_Pan = creaPulsante(My.Resources.String21, "Trasla sfondo", Archivi.My.Resources.trasla_sfondo, False, False, My.Resources.sfondo_trasla, btnInvolucro_SpezzaMuro, -1)
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo vettoriale")
        btnInvolucro_Pan2.Tag = "V"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_TraslaSfondoSottobottone
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo immagine")
        btnInvolucro_Pan2.Tag = "I"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_TraslaSfondoSottobottone
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_TraslaSfondo
        ' Copy background gets no "V"/"I" children and only the IG_CopiaSfondo handler.
        btnInvolucro_Pan = creaPulsante(My.Resources.String22, "btnCopia_sfondo", Archivi.My.Resources.copia_sfondo, False, False, My.Resources.sfondo_copia, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_CopiaSfondo
        btnInvolucro_Pan = creaPulsante(My.Resources.String23, "Specchia sfondo", Archivi.My.Resources.specchia_sfondo_16, False, False, My.Resources.sfondo_specchia, btnInvolucro_SpezzaMuro, -1)
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo vettoriale")
        btnInvolucro_Pan2.Tag = "V"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_SpecchiasfondoSottobottone
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo immagine")
        btnInvolucro_Pan2.Tag = "I"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_SpecchiasfondoSottobottone
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_Specchiasfondo
        btnInvolucro_Pan = creaPulsante(My.Resources.String27, "Elimina sfondo", Archivi.My.Resources.elimina_16_circ, False, False, My.Resources.ELIMINA_SFONDO, btnInvolucro_SpezzaMuro, -1)
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo vettoriale")
        btnInvolucro_Pan2.Tag = "V"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_EliminasfondoSottobottone
        btnInvolucro_Pan2 = New DevComponents.DotNetBar.ButtonItem(btnInvolucro_Pan.Name & "_Vettoriale", "Sfondo immagine")
        btnInvolucro_Pan2.Tag = "I"
        btnInvolucro_Pan.SubItems.Add(btnInvolucro_Pan2)
        AddHandler btnInvolucro_Pan2.Click, AddressOf IG_EliminasfondoSottobottone
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_EliminaSfondo
        ' This call comes after every "V"/"I" child above has been created, so all of them start
        ' hidden. A child added after this line would not be covered by it.
        Call mostraNascondiSottobottoniSfondo(False) 'nascondo i bottoni "vettoriale" e "immagine" sotto i bottoni sfondo
        ' btnInvolucro_SpostaSfondo is reused again, now for the Allinea container with
        ' ShowSubItems set to False. Its four children are created under it, so only the container
        ' is a direct sub-item and gets tagged "D". They are align, align background, move to
        ' origin, and move to origin for the current level.
        btnInvolucro_SpostaSfondo = creaPulsante(My.Resources.String24, "Allinea...", Archivi.My.Resources.allinea_sfondo_16, True, False, My.Resources.Allinea_SFONDO, btnInvolucro_SpezzaMuro, -1)
        btnInvolucro_SpostaSfondo.ShowSubItems = False
        btnInvolucro_Pan = creaPulsante(My.Resources.String24, "Allinea sfondo", Archivi.My.Resources._16_pan, False, True, My.Resources.Allinea_SFONDO, btnInvolucro_SpostaSfondo, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_SpostaSfondo
        btnInvolucro_Pan = creaPulsante(My.Resources.String25, "AllineaSofondo", Archivi.My.Resources.trasla_sfondo, False, False, My.Resources.sposta_sfondo, btnInvolucro_SpostaSfondo, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_AllineaSfondo
        btnInvolucro_Pan = creaPulsante(My.Resources.String26, "Sposta nell'origine", Archivi.My.Resources.trasla_sfondo, False, False, My.Resources.SpostaOrigine_Sfondo, btnInvolucro_SpostaSfondo, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_SpostaSfondoOrigine
        ' This entry's caption extends String26 with ": livello corrente" to set it apart from the
        ' all-levels entry above, which shares its image and tooltip.
        btnInvolucro_Pan = creaPulsante(My.Resources.String26 & ": livello corrente", "Sposta nell'origine solo il livello corrente", Archivi.My.Resources.trasla_sfondo, False, False, My.Resources.SpostaOrigine_Sfondo, btnInvolucro_SpostaSfondo, -1)
        AddHandler btnInvolucro_Pan.Click, AddressOf IG_SpostaSfondoOrigineCorrente
        For i As Integer = G_n_bottoni_base_ribbonbar_ObjToolstrip To btnInvolucro_SpezzaMuro.SubItems.Count - 1
            btnInvolucro_SpezzaMuro.SubItems(i).Tag = "D"
        Next
        G_n_bottoni_base_ribbonbar_ObjToolstrip = btnInvolucro_SpezzaMuro.SubItems.Count
        'Pareti
        Dim btnInvolucro_SpezzaMuro2 As DevComponents.DotNetBar.ButtonItem = creaPulsante(My.Resources.Dividi_in_due_una_parete, "Spezza_Muro", Archivi.My.Resources.dividi_parete_16, False, True, My.Resources.Clicca_su_una_parete_che_inten, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_SpezzaMuro
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Dividi_la_parete_selezionata_n, "Spezza_Muro2", Archivi.My.Resources.dividi_parete_punto_16, False, False, My.Resources.Seleziona_la_parete_da_divider, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_SpezzaMuro2
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Raccorda_tra_loro_due_pareti_s, "Raccorda_Muro", Archivi.My.Resources.raccorda_pareti_16, False, False, My.Resources.Raccorda_tra_loro_due_pareti_s, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_raccordaPareti
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Unisci_tra_loro_due_pareti_sel, "Unisci_Muro", Archivi.My.Resources.unisci_pareti_16, False, False, My.Resources.Unisce_tra_loro_due_pareti_con, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_UnisciPareti
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Rendi_orizzontali_le_pareti_se, "RendiH_Muro", Archivi.My.Resources.orizzontali_pareti_16, False, False, My.Resources.Rende_orizzontali_gli_elementi, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Pareti_H
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Rendi_verticali_le_pareti_sele, "RendiV_Muro", Archivi.My.Resources.verticali_pareti_16, False, False, My.Resources.Rende_verticali_gli_elementi_p, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Pareti_V
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Allinea_le_pareti_selezionate, "RendiAlfa_Muro", Archivi.My.Resources.allinea_pareti_16, False, False, My.Resources.Allinea_le_pareti_selezionate, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Pareti_Alfa
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Trasforma_la_parete_selezionat, "Trasforma_Muro_AggV", Archivi.My.Resources.aggetto_verticale, False, False, My.Resources.Trasforma_in_aggetto_verticale, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Pareti_TrasformaInAggettoV
        For i As Integer = G_n_bottoni_base_ribbonbar_ObjToolstrip To btnInvolucro_SpezzaMuro.SubItems.Count - 1
            btnInvolucro_SpezzaMuro.SubItems(i).Tag = "B"
        Next
        G_n_bottoni_base_ribbonbar_ObjToolstrip = btnInvolucro_SpezzaMuro.SubItems.Count
        'Locale
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Aggiunge_un_vertice_ad_un_loca, "Aggiungi_punto", Archivi.My.Resources.aggiungi_punto_locale_16, False, True, My.Resources.Ti_permette_di_aggiungere_con_, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_AggiungiPuntoPoligono
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Elimina_un_vertice_di_un_local, "Elimina_punto", Archivi.My.Resources.elimina_punto_locale_16, False, False, My.Resources.Ti_permette_di_eliminare_con_u, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_EliminaPuntoPoligono
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Elimina_una_porzione_di_un_loc, "Elimina_area", Archivi.My.Resources.elimina_porzione_locale_16, False, False, My.Resources.Ti_permette_di_tagliare_una_po, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_EliminaAreaPoligono
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Unisci_due_o_più_aree_in_un_un, "Poligono_Unisci", Archivi.My.Resources.unisci_aree_16, False, False, My.Resources.Ti_permette_di_unire_due_o_più, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_UnisciPoligono
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Dividi_due_o_più_aree_in_un_un, "Poligono_Dividi", Archivi.My.Resources.taglia_aree_16, False, False, My.Resources.Dividi_due_o_più_aree_in_un_un, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_DividiPoligono
        'Pavimento/soffitto
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.Trasforma_l_elemento_seleziona, "Trasforma_Pav_AggO", Archivi.My.Resources.aggetto_orizzontali, False, False, My.Resources.Trasforma_gli_elementi_orizzon, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Slab_TrasformaInAggettoH
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.pareggia1, "PareggiaPavSof1", Archivi.My.Resources.soffitto_16, False, False, My.Resources.pareggia1, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Slab_PareggiaPavSof1
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.pareggia2, "PareggiaPavSof2", Archivi.My.Resources.pavimento_16, False, False, My.Resources.pareggia2, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Slab_PareggiaPavSof2
        For i As Integer = G_n_bottoni_base_ribbonbar_ObjToolstrip To btnInvolucro_SpezzaMuro.SubItems.Count - 1
            btnInvolucro_SpezzaMuro.SubItems(i).Tag = "C"
        Next
        G_n_bottoni_base_ribbonbar_ObjToolstrip = btnInvolucro_SpezzaMuro.SubItems.Count
        'Falda
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.falda_spostapunto, "3d_1", Archivi.My.Resources.falda_sposta_punto_16, False, True, My.Resources.falda_spostapunto, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Falda_SpostaPunto
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.falda_allinea, "3d_2", Archivi.My.Resources.falda_allinea_16, False, False, My.Resources.falda_allinea, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Falda_Allinea
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.falda_trasla, "3d_3", Archivi.My.Resources.falda_sposta_verticale_16, False, False, My.Resources.falda_trasla, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Falda_Trasla
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.falda_traslatutte, "3d_4", Archivi.My.Resources.falda_sposta_verticale_16, False, False, My.Resources.falda_traslatutte, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Falda_TraslaTutte
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.falda_inclina, "3d_5", Archivi.My.Resources.falda_angolo_16, False, False, My.Resources.falda_inclina, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Falda_Inclina
        btnInvolucro_SpezzaMuro2 = creaPulsante(My.Resources.falda_tagliapareti, "3d_6", Archivi.My.Resources.falda_taglia_16, False, False, My.Resources.falda_tagliapareti, btnInvolucro_SpezzaMuro, -1)
        AddHandler btnInvolucro_SpezzaMuro2.Click, AddressOf IG_Falda_TagliaPareti
        ' This is the last tag loop. The running index is not updated afterwards because no
        ' further block is added to this drop-down.
        For i As Integer = G_n_bottoni_base_ribbonbar_ObjToolstrip To btnInvolucro_SpezzaMuro.SubItems.Count - 1
            btnInvolucro_SpezzaMuro.SubItems(i).Tag = "E"
        Next
        'Elementi edificio
        RibbonBarInvolucro_ElementiEdificio.ItemSpacing = 0
        RibbonBarInvolucro_OmbreGrafiche.ItemSpacing = 0
        RibbonBarInvolucro_Last.ItemSpacing = 0
        RibbonBarInvolucro_Analisi.ItemSpacing = 0
        RibbonBarInvolucro_Aggetti.ItemSpacing = 0

        RibbonBarInvolucro_3D.ItemSpacing = 0
        RibbonBarInvolucro_ElementiEdificio.ItemSpacing = 0
        RibbonBarInvolucro_Tabella.ItemSpacing = 0
        RibbonBarInvolucro_Immissione.ItemSpacing = 0

        'BARRA 2
        Call InitButton(btnInvolucro_Disegna_Pannello, btnInvolucro_Disegna_Pannello.Text, Archivi.My.Resources.pannello_24, "Pannello fotovoltaico o termico", "Disegna un pannello fotovoltaico o un pannello solare termico", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_FotoV, btnInvolucro_Disegna_FotoV.Text, Archivi.My.Resources.solare_foto_16, "Pannello fotovoltaico", "Disegna un pannello fotovoltaico", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Term, btnInvolucro_Disegna_Term.Text, Archivi.My.Resources.solare_termico_16, "Pannello termico", "Disegna un pannello solare termico", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Snap, btnInvolucro_Snap.Text, Archivi.My.Resources.snap_24, "Snap", "Snap di aiuto al disegno", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Muro, btnInvolucro_Disegna_Muro.Text, Archivi.My.Resources.parete_24, My.Resources.Parete, My.Resources.Clicca_per_disegnare_una_paret, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Finestra, btnInvolucro_Disegna_Finestra.Text, Archivi.My.Resources.finestr_24, My.Resources.Serramenti, My.Resources.Clicca_per_disegnare_una_fines, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Pavimento, btnInvolucro_Disegna_Pavimento.Text, Archivi.My.Resources.solaio_24, My.Resources.Pavimento, My.Resources.Clicca_per_disegnare_un_pavime, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Porta, btnInvolucro_Disegna_Porta.Text, Archivi.My.Resources.porta_24, My.Resources.Porta, My.Resources.Clicca_per_disegnare_una_strut, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Copertura, btnInvolucro_Disegna_Copertura.Text, Archivi.My.Resources.copertura_24, My.Resources.Copertura, My.Resources.Clicca_per_disegnare_una_coper, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_MuroVetrato, btnInvolucro_Disegna_MuroVetrato.Text, Archivi.My.Resources.vetrato_verticale_24, My.Resources.Elementi_vetrati, My.Resources.Disegna_un_elemento_vetrato_ve, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_CoperturaVetrata, btnInvolucro_Disegna_CoperturaVetrata.Text, Archivi.My.Resources.serra_16, My.Resources.Coperture_vetrate, My.Resources.Disegna_una_copertura_vetrata, DevComponents.DotNetBar.eImagePosition.Top)
        ' The glazed roof, skylight, ceiling and partition buttons are each configured first and
        ' then hidden.
        btnInvolucro_Disegna_CoperturaVetrata.Visible = False
        Call InitButton(btnInvolucro_Disegna_Soffitto, btnInvolucro_Disegna_Soffitto.Text, Archivi.My.Resources.solaio_16, My.Resources.Soffitto, My.Resources.Clicca_per_disegnare_un_soffit, DevComponents.DotNetBar.eImagePosition.Top)
        ' The tooltip is the resource with "®)" appended to it here.
        Call InitButton(btnInvolucro_Disegna_FinestraSUP, btnInvolucro_Disegna_FinestraSUP.Text, Archivi.My.Resources._16_lucernaio, My.Resources.Lucernari, My.Resources.Clicca_per_disegnare_un_lucern & "®)", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna__Tramezzo, btnInvolucro_Disegna__Tramezzo.Text, Archivi.My.Resources.tramezzo_16, My.Resources.Tramezzi_interni, My.Resources.Clicca_per_disegnare_una_paret0, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_Disegna_FinestraSUP.Visible = False
        btnInvolucro_Disegna_Soffitto.Visible = False
        btnInvolucro_Disegna__Tramezzo.Visible = False
        ' btnInvolucro_Disegna_BonusFiscali is a form member created at run time in the
        ' building-elements bar, with BonusFiscali_NuovoIntervento on Click.
        btnInvolucro_Disegna_BonusFiscali = creaPulsante("Intervento", "btnInvolucro_BonusFiscali", Archivi.My.Resources.intervento_24, False, True, "Intervento", RibbonBarInvolucro_ElementiEdificio, -1)
        AddHandler btnInvolucro_Disegna_BonusFiscali.Click, AddressOf BonusFiscali_NuovoIntervento
        ' Parapet, pillar and small column share the short text "Disegna"; only their tooltips
        ' differ.
        Call InitButton(btnInvolucro_Disegna_Altro_Parapetti, btnInvolucro_Disegna_Altro_Parapetti.Text, Archivi.My.Resources.parapetto_16, "Disegna", "Disegna un parapetto", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Altro_Pilastro, btnInvolucro_Disegna_Altro_Pilastro.Text, Archivi.My.Resources.pilastro_16, "Disegna", "Disegna un pilastro", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Altro_Colonnina, btnInvolucro_Disegna_Altro_Colonnina.Text, Archivi.My.Resources.colonnina_new_16, "Disegna", "Disegna una colonnina", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_OstacoloAlbero, btnInvolucro_Disegna_OstacoloAlbero.Text, Archivi.My.Resources.albero_16, "Albero", "Disegna un albero", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Aggetti, btnInvolucro_Disegna_Aggetti.Text, Archivi.My.Resources.aggetto_orizzontali_24, "Aggetti", "Disegna gli aggetti", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Ostacoli, btnInvolucro_Disegna_Ostacoli.Text, Archivi.My.Resources.aggetto_24, "Ostacoli", "Disegna gli ostacoli", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Altro, btnInvolucro_Disegna_Altro.Text, Archivi.My.Resources.ostacolo1, "Altro", "Disegna un parapetto o un pilastro", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_UnaSonda, btnInvolucro_Disegna_UnaSonda.Text, Archivi.My.Resources.sonda_24, "Sonda", My.Resources.sonda_tooltip, DevComponents.DotNetBar.eImagePosition.Top)
        ' The horizontal and vertical thermal-bridge buttons share the PonteTermico resource, and
        ' the vertical one gets an empty caption.
        Call InitButton(btnInvolucro_Disegna_PonteH, btnInvolucro_Disegna_PonteH.Text, Archivi.My.Resources.ponte_termico_24, My.Resources.PonteTermico, My.Resources.Clicca_per_disegnare_un_ponte_, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_PonteV, String.Empty, Archivi.My.Resources.ponte_verticale_24, My.Resources.PonteTermico, My.Resources.Clicca_per_disegnare_un_ponte_0, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Wizard_Ponti, btnInvolucro_Disegna_Wizard_Ponti.Text, Archivi.My.Resources.Wizard_ponti_24, My.Resources.Ponti_termici0, My.Resources.Inserimento_guidato_dei_ponti_, DevComponents.DotNetBar.eImagePosition.Top)
        ' The room container uses the four-argument form, while its point, points, drawn and DXF
        ' recognition entries use the six-argument form with the Locale resource.
        Call InitButton(btnInvolucro_LocaliAmbienti, btnInvolucro_LocaliAmbienti.Text, Archivi.My.Resources.locali_24, My.Resources.Comandi_per_disegnare_un_local, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegno_FromPuntoToLocale, btnInvolucro_Disegno_FromPuntoToLocale.Text, Archivi.My.Resources._16_locale_aut_dxf, My.Resources.Locale, My.Resources.Riconoscimento_automatico_loca0, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegno_FromPuntiToLocale, btnInvolucro_Disegno_FromPuntiToLocale.Text, Archivi.My.Resources.locale_16, My.Resources.Locale, My.Resources.Riconoscimento_automatico_loca00, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_Locale, btnInvolucro_Disegna_Locale.Text, Archivi.My.Resources.disegna_area_16, My.Resources.Locale, My.Resources.Clicca_per_disegnare_un_locale, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegno_FromDXFToLocale, btnInvolucro_Disegno_FromDXFToLocale.Text, Archivi.My.Resources._16_locale_aut, My.Resources.Locale, My.Resources.Riconoscimento_automatico_loca, DevComponents.DotNetBar.eImagePosition.Top)
        'SOLO PER LE ZONE
        Call InitButton(btnInvolucro_Disegno_FromPuntoToZNR, btnInvolucro_Disegno_FromPuntoToZNR.Text, Archivi.My.Resources._16_locale_aut_dxf, My.Resources.Locale, My.Resources.Riconoscimento_automatico_loca0, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegno_FromPuntiToZNR, btnInvolucro_Disegno_FromPuntiToZNR.Text, Archivi.My.Resources.locale_16, My.Resources.Locale, My.Resources.Riconoscimento_automatico_loca00, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegna_ZonaNon, btnInvolucro_Disegna_ZonaNon.Text, Archivi.My.Resources._16_locale_nn_risc, My.Resources.Locale, My.Resources.Clicca_per_disegnare_una_zona_, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Disegno_FromDXFToZNR, btnInvolucro_Disegno_FromDXFToZNR.Text, Archivi.My.Resources._16_locale_aut, My.Resources.Locale, My.Resources.Riconoscimento_automatico_loca, DevComponents.DotNetBar.eImagePosition.Top)
        'BARRA 3- IMPIANTO 3D
        Call InitButton(btnInvolucro_3D2D, My.Resources._3D, Archivi.My.Resources._3D_24, My.Resources.Visualizza_il_modello_dell_edi, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_3D, btnInvolucro_3D.Text, Archivi.My.Resources._3D_opzioni_24, "Visualizza le opzioni relative alla gestione del 3D", DevComponents.DotNetBar.eImagePosition.Top)
        ' The 3D option children use the form without a tooltip. The save-image entry is
        ' configured and then hidden.
        Call InitButton(btnInvolucro_3D_Tutto, btnInvolucro_3D_Tutto.Text, Archivi.My.Resources._3D_16, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_3D_2D, btnInvolucro_3D_2D.Text, Archivi.My.Resources._2D_16, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_3D_SalvaImg, btnInvolucro_3D_SalvaImg.Text, Archivi.My.Resources.salva_16, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_3D_SalvaImg.Visible = False
        ' This creaPulsante call is fully qualified and takes nine arguments. The photo menu goes
        ' into RibbonBarInvolucro_3D, while its two children pass Nothing as parent and the photo
        ' button as their last argument. btnImpianto_3D is reused, wired first to Tred_Condividi
        ' and then to Tred_SalvaFoto, each before the next reassignment.
        Dim btnImpianto_3D_Foto As DevComponents.DotNetBar.ButtonItem = TERMOLOG.Strumenti.clStrumenti.creaPulsante(My.Resources.foto, "btnImpianto_3D_Foto", Archivi.My.Resources.foto_24, False, False, "Salva o condividi l'immagine corrente", RibbonBarInvolucro_3D, Nothing, Nothing)
        Dim btnImpianto_3D As DevComponents.DotNetBar.ButtonItem = TERMOLOG.Strumenti.clStrumenti.creaPulsante("SALVA IMMAGINI e CONDIVIDI", "btnImpianto_3D_Condividi", Archivi.My.Resources.condividi_24, False, False, "Condividi l'immagine corrente", Nothing, Nothing, btnImpianto_3D_Foto)
        AddHandler btnImpianto_3D.Click, AddressOf Tred_Condividi
        btnImpianto_3D = TERMOLOG.Strumenti.clStrumenti.creaPulsante("SALVA COME ALLEGATO", "btnImpianto_3D_Foto", Archivi.My.Resources.foto_24, False, False, "Salva l'immagine corrente", Nothing, Nothing, btnImpianto_3D_Foto)
        AddHandler btnImpianto_3D.Click, AddressOf Tred_SalvaFoto
        'BARRA 3 - AGGETTI
        Call InitButton(btnAggetti_Nuovo, btnAggetti_Nuovo.Text, Archivi.My.Resources.aggetto_24, My.Resources.Crea_un_nuovo_aggetto_ostruzio, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnAggetti_NuovaOstruzione, btnAggetti_NuovaOstruzione.Text, Archivi.My.Resources.aggetto_24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnAggetti_NuovoOrizzontale, btnAggetti_NuovoOrizzontale.Text, Archivi.My.Resources.aggetto_orizzontali_24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnAggetti_NuovoVerticale, btnAggetti_NuovoVerticale.Text, Archivi.My.Resources.aggetto_verticale_24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnAggetto_Elimina, My.Resources.Elimina0, Archivi.My.Resources.elimina_16, My.Resources.Elimina_l_aggetto_ostruzione_s, DevComponents.DotNetBar.eImagePosition.Left)
        Call InitButton(btnAggetto_Modifica, My.Resources.Modifica, Archivi.My.Resources.modifica_16, My.Resources.Modifica_l_aggetto_ostruzione_, DevComponents.DotNetBar.eImagePosition.Left)
        'BARRA 4 - AGGETTI
        Call InitButton(btnInvolucro_Disegno_Ostacolo, btnInvolucro_Disegno_Ostacolo.Text, Archivi.My.Resources.aggetto_24_1, "Calcola o delesiona gli ombreggiamenti", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_AggettoO, btnInvolucro_AggettoO.Text, Archivi.My.Resources.aggetto_orizzontali_24, My.Resources.Aggetti_orizzontali, My.Resources.Disegna_un_aggetto_oriz, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_AggettoV, btnInvolucro_AggettoV.Text, Archivi.My.Resources.aggetto_verticale_24, My.Resources.Aggetti_verticali, My.Resources.Disegna_un_aggetto_vert, DevComponents.DotNetBar.eImagePosition.Top)
        ' The inclined overhang button uses literal texts rather than resources.
        Call InitButton(btnInvolucro_AggettoI, btnInvolucro_AggettoI.Text, Archivi.My.Resources.aggetto_obliquo_24, "Aggetti inclinati", "Disegna un aggetto inclinato (ad esempio una gronda aggettante)", DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_OstacoloV, btnInvolucro_OstacoloV.Text, Archivi.My.Resources.ostruzione_16, My.Resources.Ostacoli, My.Resources.Disegna_un_ostacolo, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_CalcolaOmbre, btnInvolucro_CalcolaOmbre.Text, Archivi.My.Resources.calcola_24, DevComponents.DotNetBar.eImagePosition.Top)
        ' BeginGroup starts a new visual group before the calculate button and again before the
        ' delete button.
        btnInvolucro_CalcolaOmbre.BeginGroup = True
        Call InitButton(btnInvolucro_EliminaOmbre, btnInvolucro_EliminaOmbre.Text, Archivi.My.Resources.elimina_24, My.Resources.Elimina_tutti_gli_aggetti_calc, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_EliminaOmbre.BeginGroup = True
        ' For the automatic-overhang check button, the handler is attached before Checked is
        ' loaded from pEdificio.AggettiAutomatici_CopertureAggettanti, so that assignment can
        ' already raise CheckedChanged. Tag is "A" only during the assignment and is cleared right
        ' after, which lets the handler tell this load apart from a user click.
        Dim btnInvolucro_AggettiAuto As DevComponents.DotNetBar.ButtonItem = creaPulsante(My.Resources.aggetti_automatici, "btnInvolucro_AggettiAuto", Nothing, True, True, My.Resources.aggetti_automatici_tooltip, btnInvolucro_Disegno_Ostacolo, -1)
        AddHandler btnInvolucro_AggettiAuto.CheckedChanged, AddressOf btnInvolucro_AggettiAuto_CheckedChanged
        btnInvolucro_AggettiAuto.Tag = "A"
        btnInvolucro_AggettiAuto.Checked = pEdificio.AggettiAutomatici_CopertureAggettanti
        btnInvolucro_AggettiAuto.Tag = ""
        ' The automatic-calculation button follows the same bracketing pattern, reading
        ' pEdificio.AggettiAutomatici. It is hidden afterwards, but its Checked state still starts
        ' from the building setting.
        btnInvolucro_CalcoloAggettiAutomatico = creaPulsante("Calcolo automatico ombreggiamenti", "btnInvolucro_CalcoloAggettiAutomatico", Archivi.My.Resources.calcola_auto_24, True, False, String.Empty, btnInvolucro_Disegno_Ostacolo, -1)
        AddHandler btnInvolucro_CalcoloAggettiAutomatico.CheckedChanged, AddressOf btnInvolucro_CalcoloAggettiAutomatico_CheckedChanged
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnInvolucro_CalcoloAggettiAutomatico, My.Resources.Calcolo_automatico, My.Resources.aggetti_automatici_pulsante, Nothing)
        btnInvolucro_CalcoloAggettiAutomatico.Tag = "A"
        btnInvolucro_CalcoloAggettiAutomatico.Checked = pEdificio.AggettiAutomatici
        btnInvolucro_CalcoloAggettiAutomatico.Tag = ""
        btnInvolucro_CalcoloAggettiAutomatico.Visible = False
        'BARRA 5
        Call InitButton(btnCalcolo_Involucro_Involucro, My.Resources.Calcola, Archivi.My.Resources.calcola_24, My.Resources.Calcolo_degli_scambi_termici_d, DevComponents.DotNetBar.eImagePosition.Top)
        ' Each calculation caption joins a title resource to a second resource. For Sdisp and
        ' AssPonti, Strumenti.ControlliStringhe.HTML_BreakLine is placed between the two parts.
        Call InitButton(btnInvolucro_CalcoloScambiTermici, (My.Resources.Calcola_e_mostra_gli_scambi_te & My.Resources._font_color_Gray_Calcola_e_mos), Archivi.My.Resources.calcola_24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_CalcoloCaricoInvernale, (My.Resources.Carico_termico_INVERNALE_br & My.Resources._font_color_Gray_Calcola_e_mos0), Archivi.My.Resources.calcolo_invernale24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_CalcoloCaricoEstivo, (My.Resources.Carico_termico_ESTIVO_br & My.Resources._font_color_Gray_Calcola_e_mos1), Archivi.My.Resources.calcolo_estivo24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_CalcoloOpzioniCaricoEstivo, (My.Resources.Opzioni_di_calcolo_carico_esti & My.Resources._font_color_Gray_Visulizza_le_), Archivi.My.Resources.estivo_24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Calcolo_HPrimoT, (My.Resources.Calcola_e_verifica_di_H_T_br & My.Resources._font_color_Gray_Calcola_e_e_v), Archivi.My.Resources.calcolo_invernale24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Calcolo_U, (My.Resources.Calcola_e_verifica_di_U_br & My.Resources._font_color_Gray_Calcola_U), Archivi.My.Resources.calcolo_invernale24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Calcolo_FLDm, (My.Resources.Calcola_Fldm & My.Resources._font_color_Gray_Calcola_FLDM), Archivi.My.Resources.calcolo_illuminazione, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Calcolo_Sdisp, (My.Resources.Superficie_disperdente & Strumenti.ControlliStringhe.HTML_BreakLine & My.Resources._font_color_Gray_Superficie_disperdente), Archivi.My.Resources.calcolo_invernale24, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Calcolo_AssPonti, (My.Resources.Associazione_ponti_termici & Strumenti.ControlliStringhe.HTML_BreakLine & My.Resources._font_color_Gray_Associazione_ponti_termici), Archivi.My.Resources.calcolo_invernale24, DevComponents.DotNetBar.eImagePosition.Top)
        ' The existing export buttons are added to btnInvolucro_StampaEsporta before most of them
        ' are configured below. The same objects are added first and configured afterwards, so
        ' this order does not change what the menu ends up holding.
        Call InitButton(btnInvolucro_StampaEsporta, StrConv(My.Resources.ESPORTA, VbStrConv.ProperCase, 0), Archivi.My.Resources.esporta_24, My.Resources.Stampa_esporta_e_calcola_il_co, DevComponents.DotNetBar.eImagePosition.Top)
        btnInvolucro_StampaEsporta.SubItems.Add(btnInvolucro_EsportaDisegno_DWG)
        btnInvolucro_StampaEsporta.SubItems.Add(btnInvolucro_EsportaDisegno_SezioneDWG)
        btnInvolucro_StampaEsporta.SubItems.Add(btnInvolucro_EsportaDisegno_IFC)
        ' btnInvolucro_EsportaDisegno_gbXML is created with New before the Add on the next line,
        ' so the menu receives that object, which InitButton then configures further down.
        btnInvolucro_EsportaDisegno_gbXML = New DevComponents.DotNetBar.ButtonItem
        btnInvolucro_StampaEsporta.SubItems.Add(btnInvolucro_EsportaDisegno_gbXML)
        btnInvolucro_StampaEsporta.SubItems.Add(btnInvolucro_Stampa)
        btnInvolucro_StampaEsporta.SubItems.Add(btnInvolucro_Computo)
        Call InitButton(btnInvolucro_EsportaDisegno, My.Resources.Esporta_il_disegno_in_formato_, Archivi.My.Resources.esporta_bim_16, DevComponents.DotNetBar.eImagePosition.Top)
        ' AutoExpandOnClick makes a click on this entry open its own sub-items.
        btnInvolucro_EsportaDisegno.AutoExpandOnClick = True
        Call InitButton(btnInvolucro_EsportaDisegno_DWG, btnInvolucro_EsportaDisegno_DWG.Text, Archivi.My.Resources.salva_16, DevComponents.DotNetBar.eImagePosition.Top)
        ' The DWG section and gbXML entries get literal captions instead of their designer text.
        Call InitButton(btnInvolucro_EsportaDisegno_SezioneDWG, "Esporta la sezione attiva in formato DWG", Archivi.My.Resources.salva_16, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_EsportaDisegno_IFC, btnInvolucro_EsportaDisegno_IFC.Text, Archivi.My.Resources.salva_16, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_EsportaDisegno_gbXML, "Esporta disegno In formato gbXML", Archivi.My.Resources.salva_16, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Stampa, My.Resources.Stampa_il_disegno_corrente, Archivi.My.Resources.stampa_16, My.Resources.Stampa_la_tabella_o_il_disegno, DevComponents.DotNetBar.eImagePosition.Top)
        ' The print entry is left disabled at the end of setup.
        btnInvolucro_Stampa.Enabled = False
        Call InitButton(btnInvolucro_Computo, My.Resources.Visualizza_il_computo_metrico_, Archivi.My.Resources.computo_16, My.Resources.Calcola_e_visualizza_il_comput, DevComponents.DotNetBar.eImagePosition.Top)
        Call InitButton(btnInvolucro_Analizza, btnInvolucro_Analizza.Text, Archivi.My.Resources.analizza_24, My.Resources.Analizza_edificio, DevComponents.DotNetBar.eImagePosition.Top)
        ' Inserting at 0 and then at 1 places Analizza first and the shading button second, ahead
        ' of the items already in the bar. For example, a bar holding X and Y becomes Analizza,
        ' btnInvolucro_Disegno_Ostacolo, X, Y.
        RibbonBarInvolucro_Analisi.Items.Insert(0, btnInvolucro_Analizza)
        RibbonBarInvolucro_Analisi.Items.Insert(1, btnInvolucro_Disegno_Ostacolo)

#End Region

    End Sub
#End Region
#End Region

End Class
