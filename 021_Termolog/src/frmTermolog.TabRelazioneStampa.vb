' Builds and handles the print menu for single structures, handles clicks on the report
' ("Relazione") tab, and lays out the print ribbon bars from left to right.
' Crea_ButtonMenu_StrutturePerStampa rebuilds the dropdown of the given button each time it runs.
' Each dynamic entry stores a structure id, or a negative group code, in its Tag, and a prefix in
' its Name. Cliccato_ButtonMenu_StampaStruttura reads both back to choose which clStampaStrutture
' routine to call. The file that routine returns is then loaded into the print controls. Under On
' Error Resume Next, any failing step is skipped and execution continues with the next statement.
Imports System.IO
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.Tree
Imports Syncfusion.Windows
Imports System.Linq
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TXTextControl.SaveFormat

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    'timer per segnalarmi quanto ci mette l'app a gestire le tab principali


    Private Sub Crea_ButtonMenu_StrutturePerStampa(bottone As ButtonItem)

        'Stampa Struttura

        On Error Resume Next

        ' Demo and licence checks come first, so the menu is left untouched when printing is not
        ' allowed.
        If VersioneDEMO Then

            MessaggioDEMO("")

            Exit Sub

        End If

        If Not Abilitazione.AbilitatoCerOPro(True) AndAlso Not Abilitazione.AbilitatoDiagnosi(True) AndAlso Not Abilitazione.AbilitatoBonusFiscali(True) Then
            Exit Sub
        End If

        ' After this call and before the rebuild, the items from position 7 onward are treated as
        ' the dynamically built entries from a previous call, and their click handlers are
        ' detached. RemoveHandler on a handler that was never attached does nothing.
        Generale_controllaChiaveNelProgramma()

        Dim butParent As ButtonItem
        Dim but As ButtonItem

        Dim greo As Integer

        ' Group entries have their own children: the handlers are removed from each child and the
        ' children are cleared. A leaf entry, such as "mnuAll0", has its own handler removed
        ' directly.
        If bottone.SubItems.Count > 7 Then
            For i As Integer = 7 To bottone.SubItems.Count - 1
                If bottone.SubItems(i).SubItems.Count = 0 Then
                    RemoveHandler bottone.SubItems(i).Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                Else
                    For j As Integer = 0 To bottone.SubItems(i).SubItems.Count - 1
                        RemoveHandler bottone.SubItems(i).SubItems(j).Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                    Next
                    bottone.SubItems(i).SubItems.Clear()
                End If
            Next
        End If

        ' The menu is emptied and the fixed print buttons are added back first. The structure
        ' entries are then appended after them, so repeated calls never duplicate entries.
        bottone.SubItems.Clear()
        bottone.SubItems.Add(btnStampe_Verbale)

        ' A new announcement button is created on each rebuild. Its caption shows DOCX or DOC,
        ' depending on StampaConEstensioneDOCX.
        btnStampa_AnnuncioImmobiliare = New ButtonItem
        With btnStampa_AnnuncioImmobiliare
            .Text = String.Format(My.Resources.Annuncio_immobiliare_formato_0, IIf(StampaConEstensioneDOCX(), "DOCX", "DOC"))
            .Image = My.Resources.Document

        End With
        bottone.SubItems.Add(btnStampa_AnnuncioImmobiliare)
        Crea_ButtonMenu_APE_Annuncio_Immobiliare_2023(btnStampa_AnnuncioImmobiliare)

        'relazione
        bottone.SubItems.Add(btnStampe_Modello)

        bottone.SubItems.Add(btnStampe_DettaglioIsolamento)

        ' The dynamic-analysis print is offered only when the project is not certification-only.
        If Not ClGlobal.prog.SoloCERTIFICAZIONE Then
            bottone.SubItems.Add(butStampe_AnalisiDinamica)
        End If


        'stagionali
        bottone.SubItems.Add(butStampe_Progetto_Invernale)
        bottone.SubItems.Add(butStampe_Progetto_Estivo)
        bottone.SubItems.Add(butStampe_Illuminazione)


        Dim tipoOpa As clProprietaProgetto.E_TIPO_OPACA

        Dim b As Boolean

        '1 micro categoria 1 (pareti)
        '2 micro categoria 2 (pavimenti)
        '3 micro categoria 3 (soffitti) 
        '4 micro categoria 4 (coperture)
        '5 micro categoria 5 (porte)
        '6 micro categoria 6 (trasparenti)
        '7 micro categoria 7 (cassonetti)
        greo = progettoCorrente.IstanzaProprieta.ContaOpache

        ' Opaque structures are grouped by the seven categories listed above, and each pass of i
        ' handles one category. The category count in greo is used only to decide whether a "print
        ' all" entry is added.
        If greo > 0 Then

            For i As Integer = 1 To 7
                Select Case i
                    Case 1
                        tipoOpa = clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                        greo = progettoCorrente.IstanzaProprieta.ContaPareti(True)
                    Case 2
                        tipoOpa = clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                        greo = progettoCorrente.IstanzaProprieta.ContaPavimenti(True)
                    Case 3
                        tipoOpa = clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                        greo = progettoCorrente.IstanzaProprieta.ContaSoffitti(True)
                    Case 4
                        tipoOpa = clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA
                        greo = progettoCorrente.IstanzaProprieta.ContaCoperture(True)
                    Case 5
                        tipoOpa = clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        greo = progettoCorrente.IstanzaProprieta.Conta_Porte(True)
                    Case 6
                        tipoOpa = clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                        greo = progettoCorrente.IstanzaProprieta.ContaPareti(True)
                    Case 7
                        tipoOpa = clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                        greo = progettoCorrente.IstanzaProprieta.Conta_Cassonetti(True)
                End Select

                ' The parent submenu is created lazily, only when the first matching structure is
                ' found, so a category with no structures adds no empty submenu. b marks the first
                ' individual entry so that a separator appears after the "all" entry.
                butParent = Nothing

                b = True
                ' Structures are read from a 1-based array, 1 to gb_numStrutture. Only opaque
                ' structures and opaque structures with openings are considered here; windows,
                ' precalculated structures and ground structures have their own sections below.
                For j As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                    With progettoCorrente.IstanzaProprieta.gb_Strutture(j)
                        'vero solo per struttura opaca NON trasparente
                        If .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA Or .Tipo = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA Then
                            If .TipoOpaca <> tipoOpa Then
                                '21 novembre 2014: questa condizione che esclude tutte le strutture non di tipo "tipoOpa" 
                                'è errata in quanto nella sottosezione "tutte le strutture" di ciascuna tipologia
                                'dovevano essere incluse tutte le strutture di tutte le tipologie!
                                Continue For
                            End If
                            If butParent Is Nothing Then
                                butParent = New ButtonItem
                                butParent.Name = "mnuSTRU"
                                butParent.Tag = 0
                                ' Choose is 1-based, so i = 4 picks the roofs caption and i = 7
                                ' picks the window-box caption.
                                butParent.Text = Choose(i, My.Resources.Pareti, My.Resources.Pavimenti, My.Resources.Soffitti, My.Resources.Coperture, My.Resources.Porte, My.Resources.Elementi_trasparenti, My.Resources.Cassonetti)
                                butParent.Image = Archivi.My.Resources.parete_16
                                Select Case i
                                    Case 1
                                        butParent.Image = Archivi.My.Resources.parete_16
                                    Case 2
                                        butParent.Image = Archivi.My.Resources.solaio_16
                                    Case 3
                                        butParent.Image = Archivi.My.Resources.soffitto_16
                                    Case 4
                                        butParent.Image = Archivi.My.Resources.copertura_16
                                    Case 5
                                        butParent.Image = Archivi.My.Resources.porta_16
                                    Case 6
                                        butParent.Image = Archivi.My.Resources.vetro_16
                                    Case 7
                                        butParent.Image = Archivi.My.Resources.cassonetto_16
                                End Select

                                bottone.SubItems.Add(butParent)

                                ' With more than one structure in the category, a "print all"
                                ' entry is added. Its Tag is "-i", so for floors (i = 2) the Name
                                ' is "mnuSTRU-2" and the Tag is "-2". The click handler turns that
                                ' Tag back into -2 and maps it to the floor type.
                                If greo > 1 Then
                                    but = New ButtonItem
                                    but.Name = "mnuSTRU-" & i
                                    but.Tag = "-" & i
                                    but.Text = Choose(i, My.Resources.Tutte_le_pareti, My.Resources.Tutti_i_pavimenti, My.Resources.Tutti_i_soffitti, My.Resources.Tutte_le_coperture, My.Resources.Tutte_le_porte, My.Resources.Tutti_gli_elementi_trasparenti, My.Resources.Tutti_i_cassonetti)
                                    but.Image = Archivi.My.Resources.generica_TV
                                    butParent.SubItems.Add(but)
                                    AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                                    but = Nothing
                                End If
                            End If

                            ' Each structure gets Name "mnuSTRU" & id and Tag id. For id 15, the
                            ' Name is "mnuSTRU15", which the click handler rebuilds from the Tag
                            ' to recognise the entry.
                            but = New ButtonItem
                            but.Name = "mnuSTRU" & .id
                            but.Tag = .id
                            but.Text = .Nome
                            but.Image = Archivi.My.Resources.generica_TV
                            but.BeginGroup = b
                            b = False
                            butParent.SubItems.Add(but)

                            AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                            but = Nothing

                        End If
                    End With
                Next

            Next

        End If

        ' Precalculated structures get one flat submenu with the same layout: an optional "all"
        ' entry tagged "-1" and one entry per structure tagged with its id.
        greo = progettoCorrente.IstanzaProprieta.ContaPrecalcolate
        If greo > 0 Then
            butParent = Nothing

            b = True
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                With progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                    If .Tipo = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
                        If butParent Is Nothing Then
                            butParent = New ButtonItem
                            butParent.Name = "mnuPRE"
                            butParent.Tag = 0
                            butParent.Text = My.Resources.Precalcolate0
                            butParent.Image = Archivi.My.Resources.precalcolate_16
                            bottone.SubItems.Add(butParent)

                            If greo > 1 Then
                                but = New ButtonItem
                                but.Name = "mnuPRE-1"
                                but.Tag = "-1"
                                but.Text = My.Resources.Tutte_le_precalcolate
                                but.Image = Archivi.My.Resources.generica_TV
                                butParent.SubItems.Add(but)
                                AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                                but = Nothing
                            End If
                        End If

                        but = New ButtonItem
                        but.Name = "mnuPRE" & .id
                        but.Tag = .id
                        but.Text = .Nome
                        but.Image = Archivi.My.Resources.generica_TV
                        but.BeginGroup = b
                        b = False
                        butParent.SubItems.Add(but)

                        AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                        but = Nothing
                    End If
                End With
            Next

        End If

        ' Windows follow the same pattern, under Names starting with "mnuFIN". The click handler
        ' has no explicit test for this prefix and treats every unmatched entry as a window.
        greo = progettoCorrente.IstanzaProprieta.ContaFinestre

        If greo > 0 Then

            butParent = Nothing
            b = True
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                With progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                    If .Tipo = E_TIPO_STRUTTURA.FINESTRA Then
                        If butParent Is Nothing Then
                            butParent = New ButtonItem
                            butParent.Name = "mnuFIN"
                            butParent.Tag = 0
                            butParent.Text = My.Resources.Serramenti
                            butParent.Image = Archivi.My.Resources.finestr_16
                            bottone.SubItems.Add(butParent)

                            If greo > 1 Then
                                but = New ButtonItem
                                but.Name = "mnuFIN-1"
                                but.Tag = "-1"
                                but.Text = My.Resources.Tutti_i_serramenti
                                but.Image = Archivi.My.Resources.generica_TV
                                butParent.SubItems.Add(but)
                                AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                                but = Nothing
                            End If
                        End If

                        but = New ButtonItem
                        but.Name = "mnuFIN" & .id
                        but.Tag = .id
                        but.Text = .Nome
                        but.Image = Archivi.My.Resources.generica_TV
                        but.BeginGroup = b
                        b = False
                        butParent.SubItems.Add(but)

                        AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                        but = Nothing
                    End If
                End With
            Next

        End If

        ' Structures towards the ground use the "mnuPAV" prefix. Their Tag is stored as a string,
        ' which the click handler still converts to an Integer.
        greo = progettoCorrente.IstanzaProprieta.ContaStruttureVersoTerreno

        If greo > 0 Then

            butParent = Nothing
            b = True
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                With progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                    If .Tipo = E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                        If butParent Is Nothing Then
                            butParent = New ButtonItem 'pavimenti su terreno
                            butParent.Name = "mnuPAV"
                            butParent.Tag = 0
                            butParent.Text = My.Resources.Pavimenti_su_terreno0
                            butParent.Image = Archivi.My.Resources.solaio_16

                            bottone.SubItems.Add(butParent)

                            If greo > 1 Then
                                but = New ButtonItem
                                but.Name = "mnuPAV-1"
                                but.Tag = "-1"
                                but.Text = My.Resources.Tutti_i_pavimenti
                                but.Image = Archivi.My.Resources.generica_TV
                                butParent.SubItems.Add(but)
                                AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                                but = Nothing
                            End If
                        End If

                        but = New ButtonItem
                        but.Name = "mnuPAV" & .id.ToString
                        but.Tag = .id.ToString
                        but.Text = .Nome
                        but.Image = Archivi.My.Resources.generica_TV
                        but.BeginGroup = b
                        b = False
                        butParent.SubItems.Add(but)

                        AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
                        but = Nothing

                    End If
                End With
            Next

        End If

        ' The closing entry prints every structure. Its Name "mnuAll0" is checked first in the
        ' click handler, and BeginGroup separates it from the category submenus.
        but = New ButtonItem
        but.Name = "mnuAll0"
        but.Tag = "0"
        but.Text = My.Resources.Tutte_le_strutture
        but.Image = Archivi.My.Resources._007_PrintView_16x16_72
        but.BeginGroup = True
        bottone.SubItems.Add(but)
        AddHandler but.Click, AddressOf Cliccato_ButtonMenu_StampaStruttura
        but = Nothing

    End Sub

    ''' <summary>
    ''' Shared click handler for every dynamic entry. Its Tag is converted to an Integer, and the
    ''' prefix rebuilt from it ("mnuSTRU", "mnuPRE", "mnuPAV") must equal the entry's Name. A
    ''' negative id selects the "print all" routine of that group.
    ''' </summary>
    Private Sub Cliccato_ButtonMenu_StampaStruttura(sender As Object, e As EventArgs)
        'clikkato un bottone del menu di drop down voce strutture stampa passandogli le stutture
        On Error Resume Next

        ' In trial mode, unless NGP exceeds nrUIRisultati, a message and sample prints are shown
        ' instead of the real print.
        If IsProva() AndAlso Not (NGP > nrUIRisultati) Then
            MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, NomeProgramma2),
                   MsgBoxStyle.Information, My.Resources.Attenzione)
            Prova_VisualizzaEsempiStampa()

            Exit Sub
        End If


        Dim fileSTAMPATO As String

        fileSTAMPATO = ""

        Dim but As ButtonItem

        Dim idStrutt As Integer
        Dim tipoOpa As E_TIPO_OPACA

        but = CType(sender, ButtonItem)
        ' Parent submenus have Tag 0 but no handler, so they never reach this point. The only
        ' entry with Tag "0" that arrives here is "mnuAll0".
        idStrutt = CType(but.Tag, Integer)

        ' The order of the tests matters. The same negative id means different things per prefix:
        ' -1 under "mnuSTRU" means walls, but under "mnuPRE", "mnuPAV" or windows it means all the
        ' structures of that group.
        If but.Name = "mnuAll0" Then ' Tutte le strutture

            fileSTAMPATO = clStampaStrutture.Stampa_Strutture_Tutte()
        ElseIf but.Name = "mnuSTRU" & idStrutt Then
            ' The group code is the negated category index used when the menu was built, e.g. -5
            ' is doors and -7 is window boxes.
            If idStrutt < 0 Then

                Select Case idStrutt
                    Case -1
                        tipoOpa = E_TIPO_OPACA.E_PARETE
                    Case -2
                        tipoOpa = E_TIPO_OPACA.E_PAVIMENTO
                    Case -3
                        tipoOpa = E_TIPO_OPACA.E_SOFFITTO
                    Case -4
                        tipoOpa = E_TIPO_OPACA.E_COPERTURA
                    Case -5
                        tipoOpa = E_TIPO_OPACA.E_PORTE
                    Case -6
                        tipoOpa = E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                    Case -7
                        tipoOpa = E_TIPO_OPACA.E_CASSONETTO
                End Select
                fileSTAMPATO = clStampaStrutture.Stampa_Opaca_Tutte(tipoOpa)
            Else
                fileSTAMPATO = clStampaStrutture.Stampa_Opaca(idStrutt)
            End If

        ElseIf but.Name = "mnuPRE" & idStrutt Then
            'precalcolate
            If idStrutt < 0 Then
                fileSTAMPATO = clStampaStrutture.Stampa_Precalcolata_Tutte()
            Else
                fileSTAMPATO = clStampaStrutture.Stampa_Precalcolata(idStrutt)
            End If

        Else

            ' Anything that is not an opaque, precalculated or ground entry falls through to the
            ' window routines.
            If but.Name = "mnuPAV" & idStrutt Then
                '2022.10.07 aggiunto sotterraglio adiacente
                If idStrutt < 0 Then
                    fileSTAMPATO = clStampaStrutture.Stampa_StrutturaVersoTerreno_Tutte()
                Else
                    fileSTAMPATO = clStampaStrutture.Stampa_StrutturaVersoTerreno(idStrutt)
                End If

            Else

                If idStrutt < 0 Then
                    fileSTAMPATO = clStampaStrutture.Stampa_Finestra_Tutte()
                Else
                    fileSTAMPATO = clStampaStrutture.Stampa_Finestra(idStrutt)
                End If
            End If
        End If

        ' An empty path or a missing file leaves the print panels unchanged.
        If fileSTAMPATO <> "" Then
            If File.Exists(fileSTAMPATO) Then
                ' The document is loaded first, then the file list is reloaded from FolderTemp,
                ' and finally the new file is selected by name. The selection relies on the
                ' reloaded list.
                ctrHOME_Stampa2.CaricaDocumento(fileSTAMPATO)
                ctrHOME_Stampa1.New_Load(FolderTemp, False, progettoCorrente.isDinamico)

                ctrHOME_Stampa2.SelezionaDocumento(My.Computer.FileSystem.GetName(fileSTAMPATO))

            End If
        End If

    End Sub

#Region "Cliccato una tab"


    ''' <summary>
    ''' Handles activation of the report tab. Elapsed time is measured from the start of the work to
    ''' the end and recorded under the tab's Tag.
    ''' </summary>
    Private Sub newTabRelazione_Click(sender As Object, e As EventArgs) Handles newTabRelazione.Click

        On Error Resume Next

        ' cambioTABchiamato is a one-shot flag. When it is set, this click is consumed and the
        ' flag is cleared, so only that single activation is skipped.
        If cambioTABchiamato Then
            cambioTABchiamato = False
            Exit Sub
        End If

        ' If the automatic save on tab change fails, the tab switch work is abandoned before any
        ' UI is touched.
        If Not RegistraAutomatico_CambiataTAB() Then Exit Sub

        pTempoTrascorsoTab.Reset()
        pTempoTrascorsoTab.Start()

        SpegniPagine()

        Interfaccia_CreaHelpSelfService()

        help_NascondiPannelloADestra()

        help_SpostaPulsante(RibbonBarRelazione_Last, frmFAQnew.E_COSA_ESPONGO.TUTTO)


        ' The ribbon is disabled during the rebuild so other tabs cannot be clicked while the
        ' general-data panel is being refreshed. It is re-enabled at the end.
        RibbonControl1.Enabled = False

        PanelWizardTop.Text = My.Resources.Compila_i_dati_generali


        Wizard_SistemaPulsanti(newTabRelazione)
        Wizard_AggiornaCheck()

        SistemaOrdineRibbonBar_Servizi()

        ' The general-data control is flagged as suspended and hidden while its layout is paused.
        ' That way the structure refresh below happens without intermediate redraws.
        ctrHOME_datiGenerali1.Sospeso = True
        ctrHOME_datiGenerali1.Visible = False
        ctrHOME_datiGenerali1.SuspendLayout()

        ' The data is refreshed and the control shown again only when the tab's Tag is empty. With
        ' any other Tag value, the control stays hidden after this method.
        If newTabRelazione.Tag = "" Then
            Relazione_AggiornaHome_DatiGenerali_Strutture()
            ctrHOME_datiGenerali1.Visible = True
            ' DoEvents lets pending paint messages run, so the panel is drawn before the ribbon is
            ' re-enabled.
            Application.DoEvents()
        End If

        ctrHOME_datiGenerali1.ResumeLayout()
        ctrHOME_datiGenerali1.Sospeso = False
        Application.DoEvents()

        RibbonControl1.Enabled = True

        pTempoTrascorsoTab.Stop()
        ' The statistic key is read from the sender's tag through late binding. The elapsed time
        ' is passed as a string.
        RegistraStatTempo2(sender.tag.ToString, pTempoTrascorsoTab.ElapsedMilliseconds.ToString)

    End Sub


    ''' <summary>
    ''' Positions the visible print ribbon bars side by side in a fixed order. Each visible bar
    ''' starts where the previous visible bar ends, and hidden bars are skipped.
    ''' </summary>
    Private Sub SistemaOrdineRibbonBar_Stampa()
        'sistema gli indici di apparizione delle ribbon in realzione agli offset delle varie ribbon bar

        On Error Resume Next

        '********************************
        '* altre ribbon a sx 
        '********************************

        Dim ribbonSx As RibbonBar
        ribbonSx = Nothing

        ' Only the first bar is pinned to Left 0. If it is hidden, the first visible bar keeps its
        ' current Left, and later bars chain from there.
        If RibbonBarStampa_Superbonus.Visible Then
            RibbonBarStampa_Superbonus.Left = 0
            ribbonSx = RibbonBarStampa_Superbonus
        End If

        ' Example: with Superbonus visible and 120 wide, Diagnosi hidden, and Relazioni 200 wide,
        ' Relazioni goes to Left 120 and the next visible bar goes to Left 320.
        If RibbonBarStampa_RelazioneDiagnosiEnergetica.Visible Then
            If Not IsNothing(ribbonSx) Then
                RibbonBarStampa_RelazioneDiagnosiEnergetica.Left =
                ribbonSx.Left + ribbonSx.Width
            End If
            ribbonSx = RibbonBarStampa_RelazioneDiagnosiEnergetica
        End If

        If RibbonBarStampa_StampeRelazionni.Visible Then
            If Not IsNothing(ribbonSx) Then
                RibbonBarStampa_StampeRelazionni.Left =
                ribbonSx.Left + ribbonSx.Width
            End If
            ribbonSx = RibbonBarStampa_StampeRelazionni
        End If

        If RibbonBarStampa_StampeACE.Visible Then
            If Not IsNothing(ribbonSx) Then
                RibbonBarStampa_StampeACE.Left =
                ribbonSx.Left + ribbonSx.Width
            End If
            ribbonSx = RibbonBarStampa_StampeACE
        End If

        If RibbonBarStampa_SingoleStrutture.Visible Then
            If Not IsNothing(ribbonSx) Then
                RibbonBarStampa_SingoleStrutture.Left =
                ribbonSx.Left + ribbonSx.Width
            End If
            ribbonSx = RibbonBarStampa_SingoleStrutture
        End If


        If RibbonBarStampa_Computi.Visible Then
            If Not IsNothing(ribbonSx) Then
                RibbonBarStampa_Computi.Left =
                ribbonSx.Left + ribbonSx.Width
            End If
            ribbonSx = RibbonBarStampa_Computi
        End If

        If RibbonBarStampa_Schedulog.Visible Then
            If Not IsNothing(ribbonSx) Then
                RibbonBarStampa_Schedulog.Left =
                ribbonSx.Left + ribbonSx.Width
            End If
            ribbonSx = RibbonBarStampa_Schedulog
        End If

        'ribbon finale
        If RibbonBarStampa_Strumenti.Visible Then
            If Not IsNothing(ribbonSx) Then
                RibbonBarStampa_Strumenti.Left =
                ribbonSx.Left + ribbonSx.Width
            End If
            ribbonSx = RibbonBarStampa_Strumenti
        End If

        ' The last bar is always placed after the right-most visible bar. When no bar is visible,
        ' it keeps its current position.
        If Not IsNothing(ribbonSx) Then
            RibbonBarStampa_Last.Left =
                ribbonSx.Left + ribbonSx.Width
        End If

    End Sub

#End Region

#Region "Relazione"
#End Region

#Region "Stampa"



#End Region

#Region "Resize MDI"
#End Region

End Class
