' Sets up the form's ribbon buttons and handles events from the ribbon, the application menu and
' the envelope control CtrDispersioni1. The init routines call InitButton or creaPulsante for each
' button and often store an enum value in its Tag, so several buttons can share one click handler.
' The application-menu handlers collapse the menu and pass control to the IO_ routines that save,
' open and close projects; the save handler serves four buttons and picks its action by comparing
' sender. The CtrDispersioni1 handlers copy the control's edit state onto the envelope-table and
' overhang buttons, either all at once or one button at a time.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm


#Region "BARRA RIBBON"

    ''' <summary>
    ''' Fills nine print buttons, passed in ByRef, for a print submenu. Seven of them share the
    ''' click handler ctrHOME_Stampa2_ChiediCompilazioneDocumento and differ only in their Tag,
    ''' which holds the ctrHOME_Stampa.E_STAMPE value for the document to compile. btnIsolamento has
    ''' no Tag and gets its own handler. Where a button reuses the text and image of an existing
    ''' ribbon button, the two stay visually identical.
    ''' </summary>
    Private Sub initSottoelementi_butStampe_Superbonus_Altro(ByRef btnRilievo As ButtonItem, ByRef btnModello As ButtonItem, ByRef btnIsolamento As ButtonItem, ByRef btnCalcolo As ButtonItem,
                                                      ByRef btnStrutture As ButtonItem, ByRef btnFEM As ButtonItem, ByRef btnSchemi As ButtonItem,
                                                      ByRef btnInvernale As ButtonItem, ByRef btnEstivo As ButtonItem)
        ' With On Error Resume Next, a statement that throws is skipped and setup continues, so
        ' one failing button does not leave the ones after it unconfigured.
        On Error Resume Next

        InitButton(btnRilievo, btnStampe_Modello.Text, btnStampe_Modello.Image, My.Resources.Stampa_la_relazione_di_rilievo, eImagePosition.Top)
        ' BeginGroup starts a new visual group, so the survey report and the model report each
        ' begin their own section of the menu.
        btnRilievo.BeginGroup = True
        btnRilievo.Tag = ctrHOME_Stampa.E_STAMPE.RELAZIONE_RILIEVO
        AddHandler btnRilievo.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento

        InitButton(btnModello, "Relazione di modello", btnStampe_Modello.Image, "Stampa la relazione di modello dell'edificio", eImagePosition.Top)
        btnModello.BeginGroup = True
        btnModello.Tag = ctrHOME_Stampa.E_STAMPE.RELAZIONE_MODELLO_POST
        AddHandler btnModello.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento

        InitButton(btnIsolamento, btnStampe_DettaglioIsolamento.Text, btnStampe_DettaglioIsolamento.Image, My.Resources.Stampa_dettaglio_dell_isolamento, eImagePosition.Top)
        AddHandler btnIsolamento.Click, AddressOf Me.btnStampe_DettaglioIsolamento_Click

        ' Calcolo, Strutture and FEM use the same generic print image and literal captions instead
        ' of borrowing them from other ribbon buttons.
        InitButton(btnCalcolo, "Dettagli di calcolo", Archivi.My.Resources.stampa_L10, "Stampa i risultati intermedi e il bilancio del modello energetico dello stato di fatto", eImagePosition.Top)
        btnCalcolo.Tag = ctrHOME_Stampa.E_STAMPE.DETTAGLI_CALCOLO
        AddHandler btnCalcolo.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento

        InitButton(btnStrutture, "Schede strutture", Archivi.My.Resources.stampa_L10, "Seleziona le strutture della relazione da stampare e allegare alla documentazione progettuale", eImagePosition.Top)
        btnStrutture.Tag = ctrHOME_Stampa.E_STAMPE.SCHEDE_STRUTTURE
        AddHandler btnStrutture.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento

        InitButton(btnFEM, "Ponti termici FEM", Archivi.My.Resources.stampa_L10, "", eImagePosition.Top)
        btnFEM.Tag = ctrHOME_Stampa.E_STAMPE.PONTI_FEM
        AddHandler btnFEM.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento

        InitButton(btnSchemi, butStampe_SchemiIdraulici.Text, butStampe_SchemiIdraulici.Image, My.Resources.Visualizza_gli_schemi_idraulici, eImagePosition.Top)
        btnSchemi.Tag = ctrHOME_Stampa.E_STAMPE.SCHEMI_IDRAULICI
        AddHandler btnSchemi.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento

        InitButton(btnInvernale, butStampe_Progetto_Invernale.Text, butStampe_Progetto_Invernale.Image, My.Resources.Compila_la_relazione_di_proget, eImagePosition.Top)
        btnInvernale.Tag = ctrHOME_Stampa.E_STAMPE.PROGETTO_INVERNALE
        AddHandler btnInvernale.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento

        InitButton(btnEstivo, butStampe_Progetto_Estivo.Text, butStampe_Progetto_Estivo.Image, My.Resources.Compila_la_relazione_di_proget0, eImagePosition.Top)
        btnEstivo.Tag = ctrHOME_Stampa.E_STAMPE.PROGETTO_ESTIVO
        AddHandler btnEstivo.Click, AddressOf Me.ctrHOME_Stampa2_ChiediCompilazioneDocumento
    End Sub

#End Region


#Region "BARRA STRUMENTI"

    ''' <summary>
    ''' Prepares the comparison (Confronta) ribbon tab: layout of its ribbon bars, the tab tooltip,
    ''' the new-scenario drop-down with its typed sub-items, and the edit, calculate, export and
    ''' print buttons.
    ''' </summary>
    Private Sub InitTAB_Confronta()
        On Error Resume Next

        ' Padding and margin are zeroed before the bars are laid out, so the panel adds no extra
        ' space around them.
        RibbonPanelConfronta.Padding = System.Windows.Forms.Padding.Empty
        RibbonPanelConfronta.Margin = System.Windows.Forms.Padding.Empty

        ' Each ribbon bar on the tab goes through the same shared init_Form_SistemaRibbonBar
        ' routine, so all bars get the same layout treatment. A new bar added to the tab needs its
        ' own call here.
        Programma.init_Form_SistemaRibbonBar(RibbonBarConfronta_Nuovo)
        Programma.init_Form_SistemaRibbonBar(RibbonBarConfronta_Scenari)
        Programma.init_Form_SistemaRibbonBar(RibbonBarConfronta_Calcolo)
        Programma.init_Form_SistemaRibbonBar(RibbonBarConfronta_Strumenti)
        Programma.init_Form_SistemaRibbonBar(RibbonBarSismabonus)
        Programma.init_Form_SistemaRibbonBar(RibbonBarConfronta_Last)

        Tooltip.Tooltip_CreaSuper(SuperTooltip1, newTABConfronta, newTABConfronta.Text, "In questa sezione definisci gli interventi migliorativi che hai pensato per il miglioramento energetico dell'edificio e valuti la convenienza di ciascuno", My.Resources.wizard_confronta_24, "Progetti gli interventi di riqualificazione, con un'attenzione agli indicatori economici", Nothing)

        InitButton(btnConfronta_Wizard, btnConfronta_Wizard.Text, My.Resources.wizard_confronta_24, My.Resources.Avvia_wizard_interventi, eImagePosition.Top)


        ' The parent "new scenario" button gets an empty caption and keeps only its image. Its Tag
        ' is NONASSEGNATO, meaning no scenario type, while each sub-item below carries a specific
        ' Scenario.E_TIPO_REN value.
        InitButton(btnConfronta_Nuovo, "", My.Resources.add_24, My.Resources.Nuovo_scenario, My.Resources.Crea_un_nuovo_scenario, eImagePosition.Top)
        ' With AutoExpandOnClick off and ShowSubItems on, a click on the button does not open the
        ' drop-down on its own. The typed sub-items stay reachable through the drop-down.
        btnConfronta_Nuovo.AutoExpandOnClick = False
        btnConfronta_Nuovo.ShowSubItems = True
        btnConfronta_Nuovo.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO

        ' REN1 to REN6 follow one pattern: caption and tooltip come from resources, there is no
        ' image, and the Tag carries the matching E_TIPO_REN value.
        InitButton(btnConfronta_NuovoREN1, My.Resources.confronta_ren1, Nothing, My.Resources.Crea_un_nuovo_scenario_di_tipo, eImagePosition.Top)
        btnConfronta_NuovoREN1.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
        InitButton(btnConfronta_NuovoREN2, My.Resources.confronta_ren2, Nothing, My.Resources.Crea_un_nuovo_scenario_di_tipo0, eImagePosition.Top)
        btnConfronta_NuovoREN2.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
        InitButton(btnConfronta_NuovoREN3, My.Resources.confronta_ren3, Nothing, My.Resources.Crea_un_nuovo_scenario_di_tipo1, eImagePosition.Top)
        btnConfronta_NuovoREN3.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
        InitButton(btnConfronta_NuovoREN4, My.Resources.confronta_ren4, Nothing, My.Resources.Crea_un_nuovo_scenario_di_tipo2, eImagePosition.Top)
        btnConfronta_NuovoREN4.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
        InitButton(btnConfronta_NuovoREN5, My.Resources.confronta_ren5, Nothing, My.Resources.Crea_un_nuovo_scenario_di_tipo3, eImagePosition.Top)
        btnConfronta_NuovoREN5.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.REN5
        InitButton(btnConfronta_NuovoREN6, My.Resources.confronta_ren6, Nothing, My.Resources.Crea_un_nuovo_scenario_di_tipo4, eImagePosition.Top)
        btnConfronta_NuovoREN6.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.REN6

        ' This economic-convenience scenario button gets no Tag here, unlike its siblings.
        InitButton(btnConfronta_Nuovo15459, My.Resources.Scenario_convenienza_economica, Nothing, My.Resources.Crea_un_nuovo_scenario_precalc, eImagePosition.Top)

        InitButton(btnConfronta_Nuovo_Schedule, My.Resources.confronta_ren9, Nothing, My.Resources.Crea_un_nuovo_scenario_di_tipo9, eImagePosition.Top)
        btnConfronta_Nuovo_Schedule.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.DINAMICO

        ' The advanced-study variant is tagged PROGETTO and, as its tooltip says, creates a
        ' separate project file to use as the intervention scenario.
        InitButton(btnConfronta_NuovoVariante, "Scenario per studio avanzato", Nothing, "Crea un nuovo file di progetto da utilizzare come scenario di intervento", eImagePosition.Top)
        btnConfronta_NuovoVariante.Tag = Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO

        InitButton(btnConfronta_Modifica, btnConfronta_Modifica.Text, Archivi.My.Resources.modifica_24, My.Resources.Modifica_lo_scenario_seleziona, eImagePosition.Top)
        InitButton(btnConfronta_Elimina, btnConfronta_Elimina.Text, Archivi.My.Resources.elimina_24, My.Resources.Elimina_lo_scenario_selezionat, eImagePosition.Top)
        InitButton(btnConfronta_Duplica, btnConfronta_Duplica.Text, Archivi.My.Resources.duplica_24, My.Resources.Duplica_lo_scenario_selezionat, eImagePosition.Top)
        InitButton(btnConfronta_Modifica15459, btnConfronta_Modifica15459.Text, My.Resources.VAN_24, My.Resources.Modifica_i_dettagli_per_la_val, eImagePosition.Top)

        InitButton(btnConfronta_NuovoInsieme, "Collettivo", Archivi.My.Resources.raccolta_24, My.Resources.Crea_un_nuovo_scenario_sommand, eImagePosition.Top)

        InitButton(btnConfronta_Calcola, btnConfronta_Calcola.Text, Archivi.My.Resources.calcola_24, My.Resources.Calcola_lo_scenario_selezionat, eImagePosition.Top)


        InitButton(btnCalcolo_Esportare2, btnCalcolo_Esportare2.Text, Archivi.My.Resources.esporta_ape_24, My.Resources.Esporta_l_attestato_in_formato, eImagePosition.Top)
        ' The button is configured like the others but then hidden, so it takes no space on the
        ' bar.
        btnCalcolo_Esportare2.Visible = False

        ' This InitButton overload takes no tooltip. The captions are copied from the matching
        ' btnCalcolo_ export buttons, so both tabs show the same labels.
        InitButton(btnConfronta_Esportare_CENED20, btnCalcolo_Esportare_CENED20.Text, Archivi.My.Resources.xml_24, eImagePosition.Top)
        InitButton(btnConfronta_Esportare_CEER, btnCalcolo_Esportare_CEER.Text, Archivi.My.Resources.xml_24, eImagePosition.Top)

        InitButton(btnConfronta_EsportaBonx, "Bonus fiscali", Moduli.ImmagineModulo(Moduli.Modulo.PROGETTISTA, True), "Crea un progetto per il modulo Bonus fiscali", eImagePosition.Top)
        InitButton(btnConfronta_EsportaRelx, "Crea progetto", Moduli.ImmagineModulo(Moduli.Modulo.Progettista, True), "Crea un file di progetto a partire dallo scenario selezionato", eImagePosition.Top)

        'Super Bonus
        btnConfronta_RisultatiSuperBonus = creaPulsante("Dettagli", "btnConfronta_RisultatiSuperBonus", Archivi.My.Resources.tabella_24, False, True, My.Resources.Strumenti_per_la_visualizzazio, RibbonBarConfronta_Calcolo, -1)
        AddHandler btnConfronta_RisultatiSuperBonus.Click, AddressOf SuperBonus_RisultatiConfronta
        btnCalcolo_SuperBonus_IN = creaPulsante("Calcolo", "btnCalcolo_SuperBonus_IN", Archivi.My.Resources.calcola_24, False, False, "Calcola l’APE convenevlarix dell’intero edificio post intervento con norma naevlarix", RibbonBarConfronta_Calcolo, -1)

        InitButton(btnConfronta_Stampa, btnConfronta_Stampa.Text, Archivi.My.Resources.stampa_L10, My.Resources.Visualizza_la_relazione_dello_, eImagePosition.Top)
        InitButton(btnConfronta_Stampa15459, btnConfronta_Stampa15459.Text, Archivi.My.Resources.stampa_L10, My.Resources.Stampa_il_modello_2_per_la_val, eImagePosition.Top)
        InitButton(btnConfronta_StampaDiagnosiDinamica, btnConfronta_StampaDiagnosiDinamica.Text, Archivi.My.Resources.stampa_L10, My.Resources.Stampa_la_diagnosi_dinamica, eImagePosition.Top)


        ' The seismic-bonus button keeps its own caption and uses a classification image from this
        ' project's resources.
        InitButton(ButSismabonus, ButSismabonus.Text, My.Resources.classificazione, My.Resources.Avvia_Classificazione_di_Travilog, eImagePosition.Top)

    End Sub

    ''' <summary>
    ''' Configures the single help button; its image sits to the left of the text instead of on top.
    ''' </summary>
    Private Sub InitTAB_Help()
        On Error Resume Next

        InitButton(btnHelp, My.Resources.Aiuto, Archivi.My.Resources.help_16, eImagePosition.Left)

    End Sub

#End Region


#Region "BARRA APPLICATION"

    ''' <summary>
    ''' Closes the current project, then switches to the report tab. The tab click is raised with
    ''' eEventSource.Code, marking it as coming from code rather than from the user.
    ''' </summary>
    Private Sub btnSuperTAB_Chiudi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTAB_Chiudi.Click
        ' The application menu is collapsed first in most of these handlers, so the menu is not
        ' left open over any dialog the IO_ routine shows.
        ApplicationButton1.Expanded = False
        IO_Chiudi(False, True)

        'Ritorno alla HOME
        newTabRelazione.RaiseClick(eEventSource.Code)

    End Sub

    Private Sub btnSuperTAB_NuovoProgetto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTAB_NuovoProgetto.Click
        ApplicationButton1.Expanded = False
        IO_Nuova_Relazione(True, False)

    End Sub

    Private Sub btnSuperTAB_Apri_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTAB_Apri.Click
        ApplicationButton1.Expanded = False
        IO_ApriFile("")

    End Sub

    Private Sub btnSuperTAB_ImportaAltro_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTAB_ImportaAltro.Click
        IO_ImportaPerBonusFiscali()

    End Sub

    ''' <summary>
    ''' Collapses the application menu and starts the TERMOPAD tool with all three of its flags set
    ''' to False.
    ''' </summary>
    Private Sub btnSuperTAB_TERMOTAB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTAB_TERMOTAB.Click
        ApplicationButton1.Expanded = False
        TERMOPAD_Avvia(False, False, False)

    End Sub

    ''' <summary>
    ''' Shares the current project by e-mail through MAPI. The project is saved first, so the
    ''' attachment holds the latest data.
    ''' </summary>
    Private Sub btnSuperTab_Condividi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTab_Condividi.Click

        btnSuperTAB_Salva.RaiseClick

        ' The existence check runs after the save attempt. If the project still has no file on
        ' disk, the user is told to save first and no mail window opens.
        If IO.File.Exists(Programma.PathRelXCorrente) Then

            Cursor = Cursors.WaitCursor

            ' Autosave is paused while the mail popup is open and turned back on afterwards. The
            ' wait cursor is shown only for this stretch.
            IO_AutoSave_InibisciTemporaneo(True)

            Dim objMail As New Strumenti.SendFileTo.MAPI()
            objMail.AddAttachment(Programma.PathRelXCorrente)
            ' The subject is a resource prefix followed by the project's file name. The body
            ' argument is passed as "".
            objMail.SendMailPopup(My.Resources.Condivisione_di & IO.Path.GetFileName(Programma.PathRelXCorrente), "")

            IO_AutoSave_InibisciTemporaneo(False)

            Cursor = Cursors.Default

        Else
            MsgBox(My.Resources.Devi_prima_salvare_il_lavoro_c, vbInformation, My.Resources.Attenzione)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves Save, Save As and the two convert-to-format buttons. It first commits any
    ''' pending edits in the general-data control; if Registra fails, the whole save is skipped.
    ''' </summary>
    Private Sub btnSuperTAB_Salva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSuperTAB_Salva.Click, btnSuperTAB_SalvaConNome.Click, btnSuperTAB_Trasforma_L10.Click, btnSuperTAB_Trasforma_APE.Click
        On Error Resume Next

        'Registro i dati prima di salvare
        If ctrHOME_datiGenerali1.Modificato Then
            If Not ctrHOME_datiGenerali1.Registra(False) Then
                Exit Sub
            End If
        End If

        ApplicationButton1.Expanded = False

        ' Buttons are told apart by object identity with Is, not by caption or Tag.
        If sender Is btnSuperTAB_Salva Then
            IO_Salva()
        ElseIf sender Is btnSuperTAB_Trasforma_PDC Then
            IO_SalvaComePDCX()
        ElseIf sender Is btnSuperTAB_SalvaConNome Then
            IO_SalvaConNome()
        ElseIf sender Is btnSuperTAB_Trasforma_L10 Then
            ' The conversions go ahead only if the licence check returns True. The first argument
            ' of IO_SalvaCome is the global project's SuperBonusProgettista value for this
            ' conversion and False for the APE one.
            If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.PROGETTISTA, True) Then
                IO_SalvaCome(Archivi.ClGlobal.prog.SuperBonusProgettista, False)
            End If
        ElseIf sender Is btnSuperTAB_Trasforma_APE Then
            If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.CERTIFICATORE, True) Then
                '!!! se salvo come APE come file aperto di tipo DIRETTORIO il riconoscimento della tipologia non funziona.
                IO_SalvaCome(False, False)
            End If
        End If

    End Sub

#End Region


#Region "INVOLUCRO"

    ''' <summary>
    ''' After a background is imported into the envelope control, the 3D IFC button is hidden.
    ''' </summary>
    Private Sub CtrDispersioni1_SfondoImportato() Handles CtrDispersioni1.SfondoImportato
        On Error Resume Next

        btnInvolucro_3D_IFC.Visible = False

    End Sub

    ''' <summary>
    ''' Mirrors the control's automatic-overhang setting onto the ribbon check button. The value is
    ''' read from sender through late binding.
    ''' </summary>
    Private Sub CtrDispersioni1_CambiatoCalcoloAggetti(sender As Object, ByVal e As EventArgs) Handles CtrDispersioni1.CambiatoCalcoloAggetti
        On Error Resume Next

        Dim checked As Boolean = sender.checked
        If btnInvolucro_CalcoloAggettiAutomatico Is Nothing Then Exit Sub

        ' The Tag is set before Checked changes and cleared right after. Code that runs while
        ' Checked changes sees "A", and the button is back to normal once the sync is done.
        btnInvolucro_CalcoloAggettiAutomatico.Tag = "A" 'Flag di sola lettura
        btnInvolucro_CalcoloAggettiAutomatico.Checked = checked
        btnInvolucro_CalcoloAggettiAutomatico.Tag = ""


    End Sub

    ''' <summary>
    ''' Disables the same twelve buttons (nine table buttons and three overhang buttons) that
    ''' AttivaModifica enables. Both lists must be kept in step when buttons are added.
    ''' </summary>
    Private Sub CtrDispersioni1_DisattivaModifica() Handles CtrDispersioni1.DisattivaModifica
        On Error Resume Next

        btnInvolucroTabella_Detrai.Enabled = False
        btnInvolucroTabella_Duplica.Enabled = False
        btnInvolucroTabella_Elimina.Enabled = False
        btnInvolucroTabella_Giu.Enabled = False
        btnInvolucroTabella_Modifica.Enabled = False
        btnInvolucroTabella_NonDetrai.Enabled = False
        btnInvolucroTabella_Riorienta.Enabled = False
        btnInvolucroTabella_Sostituisci.Enabled = False
        btnInvolucroTabella_Su.Enabled = False

        btnAggetto_Elimina.Enabled = False
        btnAggetto_Modifica.Enabled = False
        btnAggetti_Nuovo.Enabled = False

    End Sub

    ''' <summary>
    ''' Enables everything DisattivaModifica disables. The Toolbar_*Changed handlers below can then
    ''' adjust single buttons again.
    ''' </summary>
    Private Sub CtrDispersioni1_AttivaModifica() Handles CtrDispersioni1.AttivaModifica
        On Error Resume Next

        btnInvolucroTabella_Detrai.Enabled = True
        btnInvolucroTabella_Duplica.Enabled = True
        btnInvolucroTabella_Elimina.Enabled = True
        btnInvolucroTabella_Giu.Enabled = True
        btnInvolucroTabella_Modifica.Enabled = True
        btnInvolucroTabella_NonDetrai.Enabled = True
        btnInvolucroTabella_Riorienta.Enabled = True
        btnInvolucroTabella_Sostituisci.Enabled = True
        btnInvolucroTabella_Su.Enabled = True

        btnAggetto_Elimina.Enabled = True
        btnAggetto_Modifica.Enabled = True
        btnAggetti_Nuovo.Enabled = True

    End Sub

    ''' <summary>
    ''' Each Toolbar_*Changed handler copies one Boolean onto one table button. In this file,
    ''' Riorienta and the overhang buttons change only through AttivaModifica and DisattivaModifica.
    ''' </summary>
    Private Sub CtrDispersioni1_Toolbar_DuplicaChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_DuplicaChanged
        btnInvolucroTabella_Duplica.Enabled = Enabled
    End Sub

    Private Sub CtrDispersioni1_Toolbar_DetraiChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_DetraiChanged
        btnInvolucroTabella_Detrai.Enabled = Enabled
    End Sub

    ''' <summary>
    ''' When the envelope structures change, the structure selection tree is emptied so it does not
    ''' show outdated nodes. The background sub-buttons are then shown or hidden to match.
    ''' </summary>
    Private Sub CtrDispersioni1_AggiornareStrutture() Handles CtrDispersioni1.AggiornareStrutture

        ' The structures control may not exist yet, so the tree is cleared only when it does.
        If CtrHOME_DatiGenerali_Strutture1 IsNot Nothing Then
            CtrHOME_DatiGenerali_Strutture1.CtrSELEZIONE_Strutture1.AdvTree1.Nodes.Clear()
        End If
        mostraNascondiSottobottoniSfondo()

    End Sub

    Private Sub CtrDispersioni1_Toolbar_EliminaChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_EliminaChanged
        btnInvolucroTabella_Elimina.Enabled = Enabled
    End Sub

    Private Sub CtrDispersioni1_Toolbar_GiuChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_GiuChanged
        btnInvolucroTabella_Giu.Enabled = Enabled
    End Sub

    Private Sub CtrDispersioni1_Toolbar_ModificaChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_ModificaChanged
        btnInvolucroTabella_Modifica.Enabled = Enabled
    End Sub

    Private Sub CtrDispersioni1_Toolbar_NonDetraiChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_NonDetraiChanged
        btnInvolucroTabella_NonDetrai.Enabled = Enabled
    End Sub

    Private Sub CtrDispersioni1_Toolbar_SostituisciChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_SostituisciChanged
        btnInvolucroTabella_Sostituisci.Enabled = Enabled
    End Sub

    Private Sub CtrDispersioni1_Toolbar_SuChanged(ByVal Enabled As Boolean) Handles CtrDispersioni1.Toolbar_SuChanged
        btnInvolucroTabella_Su.Enabled = Enabled
    End Sub


#End Region


End Class
