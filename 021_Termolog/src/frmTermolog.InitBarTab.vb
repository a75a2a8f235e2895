' Sets up the look of the main ribbon form: the quick-access bar, the status strip, the wizard's
' previous/next panels, and the ribbon tabs for the report and for buildings and zones. Each Init
' routine only assigns colours, images, cursors, labels and tooltips to controls that already
' exist on the form, mostly through the InitButton and Tooltip_CreaSuper helpers. The routines
' share no state except those controls, SuperTooltip1 and the resource strings. Each runs under On
' Error Resume Next, so a statement that fails is skipped and the rest of the setup still runs.
Imports LibrerieCAD
Imports TERMOLOG_WS.Deserializza
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.File
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.File

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "BAR_Quick + BAR_Status + FIELD_progetto"

    ''' <summary>
    ''' Styles the quick-access bar. The six shortcut buttons get an empty second argument, a
    ''' 16-pixel icon, their own designer Text, a shortcut tooltip and a top image position. Undo
    ''' and redo take their captions from resources instead.
    ''' </summary>
    Private Sub InitBAR_Quick()
        ' Any failing statement, such as a missing resource, is skipped and the next assignment
        ' still runs, so one bad icon does not leave the bar half set up.
        On Error Resume Next

        InitButton(btnQuick_Nuovo, String.Empty, My.Resources.bar_nuovo_16, btnQuick_Nuovo.Text, My.Resources.Inizia_un_nuovo_lavoro_Ctrl_N, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnQuick_Apri, String.Empty, My.Resources.bar_apri_16, btnQuick_Apri.Text, My.Resources.Carica_un_lavoro_Ctrl_F12, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnQuick_Salva, String.Empty, My.Resources.bar_salva_16, btnQuick_Salva.Text, My.Resources.Salva_il_lavoro_corrente_Maius, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnQuick_IG, String.Empty, My.Resources.snapSI_16, btnQuick_IG.Text, My.Resources.Passa_all_input_grafico, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnQuick_Calcola, String.Empty, My.Resources.risultati_16, btnQuick_Calcola.Text, My.Resources.Effettua_il_calcolo_F5, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnQuick_Cloud, String.Empty, My.Resources.bar_cloud_16, btnQuick_Cloud.Text, My.Resources.Clicca_per_accedere_a_Logical_, DevComponents.DotNetBar.eImagePosition.Top)

        InitButton(btnInvolucro__Annulla, String.Empty, My.Resources.bar_undo_16, My.Resources.Annulla, My.Resources.Annulla_l_ultimo_comando, DevComponents.DotNetBar.eImagePosition.Top)
        InitButton(btnInvolucro_Ripeti, String.Empty, My.Resources.bar_redo_16, My.Resources.Ripeti, My.Resources.Ripeti_l_ultimo_comando, DevComponents.DotNetBar.eImagePosition.Top)

        ' Cloud button: a separate image is shown while the pointer hovers over it, on top of the
        ' normal icon set just above.
        btnQuick_Cloud.HoverImage = My.Resources.cloud_over_16

        ' Autosave switch: only the switch knob is green. Both the on and off backgrounds are
        ' white, and the on and off text share the same dark grey. The on/off state is therefore
        ' shown by the knob's position and not by a change of background.
        btnQuickAutosave.SwitchBackColor = Color.FromArgb(109, 161, 104)
        btnQuickAutosave.OnBackColor = Color.FromArgb(255, 255, 255)
        btnQuickAutosave.OffBackColor = Color.FromArgb(255, 255, 255)
        btnQuickAutosave.TextColor = Color.FromArgb(191, 191, 191)
        btnQuickAutosave.OnTextColor = Color.FromArgb(51, 51, 51)
        btnQuickAutosave.OffTextColor = Color.FromArgb(51, 51, 51)
        btnQuickAutosave.SwitchBorderColor = Color.FromArgb(191, 191, 191)
        btnQuickAutosave.BorderColor = Color.FromArgb(191, 191, 191)
        btnQuick2Autosave.Tooltip = "Accende/spegne il salvataggio automatico del lavoro corrente"

        ' Studio-data button: ItemAlignment Far pushes it to the far end of the bar, away from the
        ' shortcut buttons, and the hand cursor marks it as clickable.
        Tooltip_CreaSuper(btnQuickDatiStudio, "DATI STUDIO", "Dati dello studio: " & My.Resources.clicca_per_impostare)
        btnQuickDatiStudio.Image = My.Resources.account_bar
        btnQuickDatiStudio.ItemAlignment = DevComponents.DotNetBar.eItemAlignment.Far
        btnQuickDatiStudio.ButtonStyle = DevComponents.DotNetBar.eButtonStyle.ImageAndText
        btnQuickDatiStudio.Cursor = Cursors.Hand

    End Sub

    ''' <summary>
    ''' Gives the status strip its silver colouring and puts the program version into its first
    ''' label.
    ''' </summary>
    Private Sub InitBAR_Status()
        On Error Resume Next

        ' Both ForeColor and LinkColor are set on each label, so the labels that act as links stay
        ' silver like the plain text.
        ToolStripStatusLabel1.ForeColor = Color.Silver
        ToolStripStatusLabel1.LinkColor = Color.Silver
        ' The version text is built by Programma.VersioneStatusBar, which is called here with an
        ' empty string.
        ToolStripStatusLabel1.Text = Programma.VersioneStatusBar("")


        lblStatus.ForeColor = Color.Silver
        lblStatus.LinkColor = Color.Silver
        ProgressBar.ForeColor = Color.Silver

        linkFAQ.ForeColor = Color.Silver
        linkFAQ.LinkColor = Color.Silver
        linkFolderTutorials.ForeColor = Color.Silver
        linkFolderTutorials.LinkColor = Color.Silver
        linkFolderProgramma.ForeColor = Color.Silver
        linkFolderProgramma.LinkColor = Color.Silver
        linkFolderProgetti.ForeColor = Color.Silver
        linkFolderProgetti.LinkColor = Color.Silver
        linkFolderTemp.ForeColor = Color.Silver
        linkFolderTemp.LinkColor = Color.Silver

        ' The automatic-calculation toggle is hidden but still starts checked, with CheckOnClick
        ' on. Code that reads Checked sees True until the button is made visible and the user
        ' clicks it.
        btnStatusStrip_CalcoloAutomatico.Visible = False
        btnStatusStrip_CalcoloAutomatico.Checked = True
        btnStatusStrip_CalcoloAutomatico.CheckOnClick = True
        btnStatusStrip_CalcoloAutomatico.Image = My.Resources.calcola_24

    End Sub

    ''' <summary>
    ''' Prepares the wizard's previous/next panels: white backgrounds, fixed widths (117 for
    ''' previous, 100 for next), hand cursors and a centred background image chosen by interface
    ''' language.
    ''' </summary>
    Private Sub InitWizard_Top()

        On Error Resume Next
        PanelWizardTop.BackColor = Color.White

        PanelWizard_Next.BackColor = Color.White
        PanelWizard_Previous.BackColor = Color.White

        PanelWizard_Previous.Width = 117
        PanelWizard_Next.Width = 100

        PanelWizard_Previous.Cursor = Cursors.Hand
        PanelWizard_Next.Cursor = Cursors.Hand

        PanelWizard_Previous.BackgroundImageLayout = ImageLayout.Center
        PanelWizard_Next.BackgroundImageLayout = ImageLayout.Center

        ' CurrentUICulture.ToString returns the culture name, and each Case matches a whole
        ' string. "it" or "en" picks the localized arrow images, but a specific culture such as
        ' "it-IT" matches no Case, so the panels keep whatever image they already had.
        Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.ToString
            Case "it"
                PanelWizard_Next.BackgroundImage = My.Resources.AVANTI_2
                PanelWizard_Previous.BackgroundImage = My.Resources.INDIETRO_2
            Case "en"
                PanelWizard_Next.BackgroundImage = My.Resources.AVANTI_2_ENG
                PanelWizard_Previous.BackgroundImage = My.Resources.INDIETRO_2_ENG
            ' The "de" and "fr" branches assign nothing, so German and French keep the existing
            ' background images.
            Case "de"

            Case "fr"

        End Select

    End Sub

#End Region


#Region "TAB_relazione"

    ''' <summary>
    ''' Builds the report tab: its panel spacing, its three ribbon bars, the tab's own tooltip, the
    ''' wizard and import buttons, and the seven building-service groups.
    ''' </summary>
    Private Sub InitTAB_Relazione()

        On Error Resume Next

        ' Padding and Margin are structures, so assigning Nothing in VB sets them to their default
        ' value, zero on every side.
        RibbonPanelRelazione.Padding = Nothing
        RibbonPanelRelazione.Margin = Nothing

        Programma.init_Form_SistemaRibbonBar(RibbonBarRelazione_Comune)
        Programma.init_Form_SistemaRibbonBar(RibbonBarRelazione_DatiGenerali)
        Programma.init_Form_SistemaRibbonBar(RibbonBarRelazione_Last)

        ' The tab tooltip is built from a resource template. String.Format fills any {0} and {1}
        ' slots with empty strings, so no placeholder text shows.
        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, newTabRelazione, newTabRelazione.Text, String.Format(My.Resources.TabRelazione_tooltip, String.Empty, String.Empty), My.Resources.comune_24, My.Resources.TabRelazione_footer, Nothing)

        ' This must come before the InitButton call for the same button, because that call reads
        ' btnRelazione_WizardBonx.Text at the moment it runs.
        btnRelazione_WizardBonx.Text = "Wizard"

        InitButton(btnRelazione_APESmart, btnRelazione_APESmart.Text, My.Resources.apesmartNew, My.Resources.Avvia_la_creazione_guidata_di_)
        InitButton(btnRelazione_Comune, btnRelazione_Comune.Text, My.Resources.comune_24, My.Resources.Dati_climatici_del_comune_dell)
        InitButton(btnRelazione_WizardBonx, btnRelazione_WizardBonx.Text, My.Resources.wizard_24, "Avvia la creazione guidata di un intervento per i bonus fiscali")
        ' The import button is passed Nothing as its image, so it gets only a caption and a
        ' tooltip.
        InitButton(btnSuperTAB_ImportaAltro, btnSuperTAB_ImportaAltro.Text, Nothing, "Importa i dati di intervento da un APE, un progetto o una diagnosi")

        ' Each service group follows the same pattern. The parent button gets a 24-pixel icon and
        ' a tooltip, and each option under it gets a tooltip headed by its own Text. Heating, hot
        ' water and cooling offer centralised, autonomous or none. Ventilation, lighting,
        ' transport and automation offer only present or absent.
        btnRelazione_RISC.Image = My.Resources.riscaldamento_24
        Tooltip_CreaSuper(btnRelazione_RISC, My.Resources.Climatizzazione_invernale, My.Resources.Seleziona_la_tipologia_di_imp)
        Tooltip_CreaSuper(btnRelazione_RISC_Centralizzato, btnRelazione_RISC_Centralizzato.Text, My.Resources.Servizio_di_riscaldamento_cent)
        Tooltip_CreaSuper(btnRelazione_RISC_Termoautonomo, btnRelazione_RISC_Termoautonomo.Text, My.Resources.Servizio_di_riscaldamento_auto)
        Tooltip_CreaSuper(btnRelazione_RISC_NOimpianto, btnRelazione_RISC_NOimpianto.Text, My.Resources.Servizio_di_riscaldamento_asse)

        btnRelazione_ACS.Image = My.Resources.acs3_24
        Tooltip_CreaSuper(btnRelazione_ACS, My.Resources.Acqua_calda_sanitaria, My.Resources.Seleziona_la_tipologia_di_imp)
        Tooltip_CreaSuper(btnRelazione_ACS_Centralizzato, btnRelazione_ACS_Centralizzato.Text, My.Resources.Servizio_di_acs_cen)
        Tooltip_CreaSuper(btnRelazione_ACS_Termoautonomo, btnRelazione_ACS_Termoautonomo.Text, My.Resources.Servizio_di_acs_aut)
        Tooltip_CreaSuper(btnRelazione_ACS_NOimpianto, btnRelazione_ACS_NOimpianto.Text, My.Resources.Servizio_di_acs_ass)

        btnRelazione_RAFF.Image = My.Resources.raffrescamento_24
        Tooltip_CreaSuper(btnRelazione_RAFF, My.Resources.Climatizzazione_estiva, My.Resources.Seleziona_la_tipologia_di_imp)
        Tooltip_CreaSuper(btnRelazione_RAFF_Centralizzato, btnRelazione_RAFF_Centralizzato.Text, My.Resources.Servizio_di_raffrescamento_cen)
        Tooltip_CreaSuper(btnRelazione_RAFF_Termoautonomo, btnRelazione_RAFF_Termoautonomo.Text, My.Resources.Servizio_di_raffrescamento_aut)
        Tooltip_CreaSuper(btnRelazione_RAFF_NOimpianto, btnRelazione_RAFF_NOimpianto.Text, My.Resources.Servizio_di_raffrescamento_ass)

        btnRelazione_VENT.Image = My.Resources.ventilazione_24
        Tooltip_CreaSuper(btnRelazione_VENT, My.Resources.Ventilazione_meccanica, My.Resources.Indica_la_presenza_del_servizio)
        Tooltip_CreaSuper(btnRelazione_VENT_SIimpianto, btnRelazione_VENT_SIimpianto.Text, My.Resources.Servizio_di_ventilazione_pres)
        Tooltip_CreaSuper(btnRelazione_VENT_NOimpianto, btnRelazione_VENT_NOimpianto.Text, My.Resources.Servizio_di_ventilazione_ass)

        btnRelazione_ILL.Image = My.Resources.illuminazione_24
        Tooltip_CreaSuper(btnRelazione_ILL, My.Resources.Illuminazione, My.Resources.Indica_la_presenza_del_servizio)
        Tooltip_CreaSuper(btnRelazione_ILL_SIimpianto, btnRelazione_ILL_SIimpianto.Text, My.Resources.Servizio_di_illuminazione_pres)
        Tooltip_CreaSuper(btnRelazione_ILL_NOimpianto, btnRelazione_ILL_NOimpianto.Text, My.Resources.Servizio_di_illuminazione_ass)

        btnRelazione_TRA.Image = My.Resources.trasporto_24
        Tooltip_CreaSuper(btnRelazione_TRA, My.Resources.Trasporto_persone_o_cose, My.Resources.Indica_la_presenza_del_servizio)
        Tooltip_CreaSuper(btnRelazione_TRA_SIimpianto, btnRelazione_TRA_SIimpianto.Text, My.Resources.Servizio_di_trasporto_pres)
        Tooltip_CreaSuper(btnRelazione_TRA_NOimpianto, btnRelazione_TRA_NOimpianto.Text, My.Resources.Servizio_di_trasporto_ass)

        btnRelazione_BACS.Image = My.Resources.bacs_24
        Tooltip_CreaSuper(btnRelazione_BACS, My.Resources.Sistemi_di_automazione_e_controllo, My.Resources.Indica_la_presenza_del_servizio)
        Tooltip_CreaSuper(btnRelazione_BACS_SI, btnRelazione_BACS_SI.Text, My.Resources.Sistemi_di_automazione_pres)
        Tooltip_CreaSuper(btnRelazione_BACS_NO, btnRelazione_BACS_NO.Text, My.Resources.Sistemi_di_automazione_ass)

    End Sub

#End Region '-------------------------------------------------- tab relazione

#Region "TAB_zone"

    ''' <summary>
    ''' Builds the buildings-and-zones tab. It sets up the new, duplicate, delete and edit buttons
    ''' for units, zones, rooms, adjoining zones and buildings, plus import and export. It then
    ''' gathers the four "new" buttons into one titled ribbon bar.
    ''' </summary>
    Private Sub InitTAB_Zone()
        On Error Resume Next
        RibbonPanelZone.Padding = Nothing
        RibbonPanelZone.Margin = Nothing

        Programma.init_Form_SistemaRibbonBar(RibbonBarZone_Edificio)
        Programma.init_Form_SistemaRibbonBar(RibbonBarZone_Tasti)
        Programma.init_Form_SistemaRibbonBar(RibbonBarZone_Last2)

        Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, newTabZone, newTabZone.Text, "In questa sezione inserisci gli edifici, le unità immobiliari, le zone climatizzate e le zone confinanti", My.Resources.ico_subalterno, My.Resources.TabZone_footer, Nothing)

        ' The caption is the first word of the unit resource text; for example, "Unità
        ' immobiliare" split on spaces gives "Unità". Split always returns at least one element,
        ' so a string with no space, or an empty one, is used whole and index 0 never fails.
        InitButton(btnUI_Nuova, My.Resources.Unità_immobiliare.Split(" "c)(0), My.Resources.nuova_unita_24, My.Resources.Unità_immobiliare, My.Resources.Crea_una_nuova_unità_immobilia)
        InitButton(btnUI_Duplica, btnUI_Duplica.Text, My.Resources.duplica_24, My.Resources.Duplica_l_unità_immobiliare_se)
        InitButton(btnUI_Elimina, btnUI_Elimina.Text, My.Resources.elimina_24, My.Resources.Elimina_l_unità_immobiliare)
        InitButton(btnUI_Modifica, btnUI_Modifica.Text, My.Resources.modifica_24, My.Resources.Modifica_l_unità_immobiliare_s)

        ' The "new" buttons get short resource captions. Duplicate, delete and edit keep their
        ' designer Text and share the same three icons across every kind of item.
        InitButton(btnZone_Nuova, My.Resources.Zona, My.Resources.nuova_zona_24, My.Resources.Crea_una_nuova_zona_climatizza)
        InitButton(btnZone_Duplica, btnZone_Duplica.Text, My.Resources.duplica_24, My.Resources.Duplica_la_zona_climatizzata_s)
        InitButton(btnZone_Elimina, btnZone_Elimina.Text, My.Resources.elimina_24, My.Resources.Elimina_la_zona_climatizzata_s)
        InitButton(btnZone_Modifica, btnZone_Modifica.Text, My.Resources.modifica_24, My.Resources.Modifica_la_zona_climatizzata_)

        InitButton(btnLocale_Nuovo, My.Resources.Locale, My.Resources.nuovo_locale_24, My.Resources.Crea_un_nuovo_locale)
        InitButton(btnLocale_Duplica, btnLocale_Duplica.Text, My.Resources.duplica_24, My.Resources.Duplica_il_locale_selezionato)
        InitButton(btnLocale_Elimina, btnLocale_Elimina.Text, My.Resources.elimina_24, My.Resources.Elimina_il_locale_selezionato)
        InitButton(btnLocale_Modifica, btnLocale_Modifica.Text, My.Resources.modifica_24, My.Resources.Modifica_il_locale_selezionato)

        ' Like the unit button, this call passes an extra resource string before the tooltip, so
        ' it uses a different InitButton overload from the four-argument calls around it.
        InitButton(btnZonaConf_Nuova, My.Resources.altro, My.Resources.nuova_zona_non_24, My.Resources.Ambiente_confinante, My.Resources.Crea_una_nuova_zona_confinante)
        InitButton(btnZonaConf_Duplica, btnZonaConf_Duplica.Text, My.Resources.duplica_24, My.Resources.Duplica_la_zona_confinante_sel)
        InitButton(btnZonaConf_Elimina, btnZonaConf_Elimina.Text, My.Resources.elimina_24, My.Resources.Elimina_la_zona_confinante_sel)
        InitButton(btnZonaConf_Modifica, btnZonaConf_Modifica.Text, My.Resources.modifica_24, My.Resources.Modifica_la_zona_confinante_se)

        InitButton(btnEdificio_Nuovo, My.Resources.Edificio, My.Resources.nuovo_edificio_24, My.Resources.Crea_un_nuovo_edificio)
        InitButton(btnEdificio_Duplica, btnEdificio_Duplica.Text, My.Resources.duplica_24, My.Resources.Duplica_l_edificio_selezionato)
        InitButton(btnEdificio_Elimina, btnEdificio_Elimina.Text, My.Resources.elimina_24, My.Resources.Elimina_l_edificio)

        InitButton(btnZone_Importa, btnZone_Importa.Text, My.Resources.importa_24, My.Resources.Importa_uno_o_più_unità_immobi)
        InitButton(btnZone_Esporta, btnZone_Esporta.Text, My.Resources.esporta_24, My.Resources.Esporta_le_unità_immobiliari_i)

        'Raggruppamento buttons
        RibbonBarZone_Edificio.Text = My.Resources.Nuovo
        ' The four creation buttons are added under the title set just above, so units, zones,
        ' rooms and adjoining zones are created from one group.
        RibbonBarZone_Edificio.Items.Add(btnUI_Nuova)
        RibbonBarZone_Edificio.Items.Add(btnZone_Nuova)
        RibbonBarZone_Edificio.Items.Add(btnLocale_Nuovo)
        RibbonBarZone_Edificio.Items.Add(btnZonaConf_Nuova)

        RibbonBarZone_Tasti.Text = "Strumenti"
        ' After the title changes, RecalcLayout makes the bar recompute its size and item
        ' positions.
        RibbonBarZone_Tasti.RecalcLayout()

    End Sub


#End Region '---------------------------------------------------------------------------------------- TAB ZONE

End Class
