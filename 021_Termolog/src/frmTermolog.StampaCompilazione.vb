' Handles the print commands on the form's Stampe ribbon tab.
' ctrHOME_Stampa2_ChiediCompilazioneDocumento receives a print kind and either opens the PanelAPE
' chooser, runs a generator, or raises another button's click. Stampa_CreaItemPanelAPE fills the
' chooser's ItemPanel2 with copies of a ribbon button's entries, and txtStampaAPECerca searches
' that list. Generated files are written under the temp folder and shown through ctrHOME_Stampa1,
' which reloads the folder's list and then selects the file by name. A background worker
' separately asks a web service for a message and stores it on a self-service button's Tag.
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar.Rendering
Imports TERMOLOG.Archivi.PontiTermici
Imports System.Net
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Strutture
Imports TERMOLOG.Archivi.Certificazione

Partial Public Class frmTermolog
    Inherits RibbonForm

#Region "Stampe Relazionni"


    ''' <summary>
    ''' Single entry point for every print request from the print control. Each branch either
    ''' produces a file name, which the code after the Select loads into the viewer, or exits early
    ''' because the chosen path shows its own UI or loads its own document.
    ''' </summary>
    Private Sub ctrHOME_Stampa2_ChiediCompilazioneDocumento(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrHOME_Stampa2.ChiediCompilazioneDocumento
        ' Any runtime error skips the failing statement and continues, so a failed generator
        ' normally leaves nomeFile empty or pointing at a missing file, and the final File.Exists
        ' check stops the load.
        On Error Resume Next

        ' The request arrives either from a ButtonItem whose Tag holds the print kind or with the
        ' print kind itself passed as sender, so both forms are reduced to the same enum value
        ' here.
        Dim cosa As ctrHOME_Stampa.E_STAMPE
        If TypeOf (sender) Is ButtonItem Then
            cosa = sender.tag

        Else
            cosa = sender
        End If

        ' Stays empty for branches that show a message or delegate to another button, which makes
        ' the final viewer refresh skip the document selection.
        Dim nomeFile As String = ""

        Select Case cosa
            ' APE and property-listing requests share the chooser panel; the two boolean arguments
            ' tell Stampa_CreaItemPanelAPE which kind of submenu entries to copy.
            Case ctrHOME_Stampa.E_STAMPE.APE, ctrHOME_Stampa.E_STAMPE.ANNUNCIO_IMMOBILIARE
                If cosa = ctrHOME_Stampa.E_STAMPE.ANNUNCIO_IMMOBILIARE Then
                    ' The listing button is checked for Nothing before use, while the certificate
                    ' button on the else branch is used without that check.
                    If Not IsNothing(btnStampa_AnnuncioImmobiliare) Then
                        Stampa_CreaItemPanelAPE(btnStampa_AnnuncioImmobiliare, cosa = ctrHOME_Stampa.E_STAMPE.APE, False, cosa = ctrHOME_Stampa.E_STAMPE.ANNUNCIO_IMMOBILIARE)
                    End If
                Else
                    Stampa_CreaItemPanelAPE(btnStampa_AttestatoCertificazione, cosa = ctrHOME_Stampa.E_STAMPE.APE, False, cosa = ctrHOME_Stampa.E_STAMPE.ANNUNCIO_IMMOBILIARE)
                End If
                ' The panel opens at the position reported by the print control, moved down past
                ' the ribbon and the wizard header so it lines up with the content area.
                PanelAPE.Location = ctrHOME_Stampa2.Posizione
                PanelAPE.Top += RibbonControl1.Height + PanelWizard_Top.Height
                ' When the panel would reach past the bottom of the form it is moved up by its own
                ' height, so it opens above the anchor point instead. For example, a
                ' 300-pixel-tall panel whose top is at 600 on a form whose top plus height is 800
                ' moves to 300.
                If PanelAPE.Top + PanelAPE.Height > Me.Top + Me.Height Then ' ---VERIFICA POSIZIONAMENTO ELEMENTI NELLA SCHEDA STAMPE
                    PanelAPE.Top -= PanelAPE.Height
                End If
                ' With only one entry there is nothing to choose, so that entry's click is raised
                ' at once and the panel stays hidden.
                If ItemPanel2.Items.Count = 1 Then
                    CType(ItemPanel2.Items.Item(0), DevComponents.DotNetBar.ButtonItem).RaiseClick()
                Else
                    PanelAPE.Visible = True
                    PanelAPE.BringToFront()
                    PanelAPE.Focus()
                End If
                ' Leaving here skips the shared viewer refresh; the chooser or the clicked entry
                ' takes over.
                Exit Sub

            ' Qualification certificates (AQE) use the same chooser logic as the APE branch, with
            ' both flags false because the AQE branch of Stampa_CreaItemPanelAPE ignores them.
            Case ctrHOME_Stampa.E_STAMPE.AQE
                Stampa_CreaItemPanelAPE(btnStampa_AttestatoQualificazione, cosa = ctrHOME_Stampa.E_STAMPE.APE, False, cosa = ctrHOME_Stampa.E_STAMPE.ANNUNCIO_IMMOBILIARE)

                PanelAPE.Location = ctrHOME_Stampa2.Posizione
                PanelAPE.Top += RibbonControl1.Height + PanelWizard_Top.Height
                If PanelAPE.Top + PanelAPE.Height > Me.Top + Me.Height Then ' ---VERIFICA POSIZIONAMENTO ELEMENTI NELLA SCHEDA STAMPE
                    PanelAPE.Top -= PanelAPE.Height
                End If
                If ItemPanel2.Items.Count = 1 Then
                    CType(ItemPanel2.Items.Item(0), DevComponents.DotNetBar.ButtonItem).RaiseClick()
                Else
                    PanelAPE.Visible = True
                    PanelAPE.BringToFront()
                    PanelAPE.Focus()
                End If
                Exit Sub
            Case ctrHOME_Stampa.E_STAMPE.PONTI_FEM

                ' Opens the structure selection dialog, and the combined thermal-bridge report is
                ' generated only when the OK result contains at least one entry under the PONTE
                ' structure type.
                Dim struttureDaStampare As New frmStampa_SelezioneStrutture(True)
                If struttureDaStampare.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If struttureDaStampare.StrutturaDaStampare.ContainsKey(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE) AndAlso struttureDaStampare.StrutturaDaStampare(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE).Count > 0 Then
                        ' Cancelling is disabled on the status window, so the combined print
                        ' cannot be stopped part way.
                        Dim status As New frmStatus
                        status.AnnullaAbilitato = False
                        nomeFile = IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "Relazione_ponte_termico complessiva.doc")
                        ' The previous output is removed first, so if the new generation fails the
                        ' File.Exists check at the end cannot load a stale report from an earlier
                        ' run.
                        If IO.File.Exists(nomeFile) Then IO.File.Delete(nomeFile)
                        Dim elenco As New TERMOLOG.Archivi.Elementi.clCollezionePontiTermici
                        ' The full bridge collection is loaded in natural order from the project
                        ' database and passed to StampaComplessiva together with the selected
                        ' bridge structures.
                        elenco.RetrieveFromDB(TERMOLOG.Archivi.ClGlobal.File_DB, TERMOLOG.Archivi.Elementi.clCollezionePontiTermici.E_ORDINA_PONTI.naturale, "", False, False, False)

                        TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Stampa.StampaComplessiva(nomeFile, False, struttureDaStampare.StrutturaDaStampare(TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE), status, elenco)
                        status.Dispose()
                    End If
                End If
                struttureDaStampare.Dispose()

            Case ctrHOME_Stampa.E_STAMPE.RELAZIONE_SOLARE_TERMICO, ctrHOME_Stampa.E_STAMPE.RELAZIONE_SOLARE_FOTO
                MsgBox("Accedi al pannello per produrre una relazione di calcolo", vbInformation, My.Resources.Resources.Attenzione)

            Case ctrHOME_Stampa.E_STAMPE.DETTAGLI_CALCOLO
                ' The file name comes from Programma.NomeProgressivo in the temp folder and is
                ' passed to the calculation-details report, which reports progress on
                ' ctrHOME_Stampa1's progress bar.
                nomeFile = TERMOLOG.Strumenti.Programma.NomeProgressivo(TERMOLOG.Archivi.ClGlobal.folderTemp, "Relazione_Calcolo_Dettagli.doc")
                ctrHOME_Stampa1.Init_ProgressBarX()
                frmTabelleRisultati_2013.RelazioneDettagliDelCalcolo(nomeFile, 1, False, False, "", False, ctrHOME_Stampa1.ProgressBarX1, "", False)
                ctrHOME_Stampa1.Init_ProgressBarX()


            Case ctrHOME_Stampa.E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI
                ' genera solo stampa dettagli dell'involucro
                Dim generaSoltanto As Boolean = False
                Dim nomeFile1 As String = String.Empty
                ' Passing False makes Stampe_DettagliInvolucro load the file into the viewer
                ' itself, so nomeFile1 is not used afterwards and the sub exits.
                Stampe_DettagliInvolucro(generaSoltanto, nomeFile1)
                Exit Sub

            ' -------------------------------------------------------------------
            ' SUPERBONUS
            Case ctrHOME_Stampa.E_STAMPE.APE_CONVENEVLARIX_PRE
                SuperBonus_StampaAPESF()
            Case ctrHOME_Stampa.E_STAMPE.APE_CONVENEVLARIX_POST
                ' For the post-intervention APE, projects marked as SuperBonusProgettista reuse
                ' the same printout as the pre-intervention case, and all others get the APEIN
                ' printout.
                If progettoCorrente.SuperBonusProgettista Then
                    SuperBonus_StampaAPESF()
                Else
                    SuperBonus_StampaAPEIN()
                End If
            Case ctrHOME_Stampa.E_STAMPE.AQE_POST
                SuperBonus_StampaAQE()


            ' STAMPE DEL PROGETTO
            Case ctrHOME_Stampa.E_STAMPE.REL
                ' The project report is produced by raising the compile button's click, which
                ' handles loading on its own, so the shared refresh is skipped.
                butStampe_RelazioneCompila.RaiseClick()
                Exit Sub

            Case ctrHOME_Stampa.E_STAMPE.PROGETTO_INVERNALE
                ' Stampa_ProgettoInvernale already loads and selects its document, so the returned
                ' name is not used and the refresh is skipped.
                nomeFile = Stampa_ProgettoInvernale()
                Exit Sub

            Case ctrHOME_Stampa.E_STAMPE.PROGETTO_ESTIVO
                nomeFile = Stampa_CarichiEstivi()

            Case ctrHOME_Stampa.E_STAMPE.PROGETTO_ESTIVO_DETTAGLI
                btnStampeEstivo_Dettagli.RaiseClick()

            ' -------------------------------------------------------------------

            Case ctrHOME_Stampa.E_STAMPE.DIAGNOSI
                MsgBox("Accedi lla finestra della Diagnosi per produrre una relazione di calcolo", vbInformation, My.Resources.Resources.Attenzione)

            Case ctrHOME_Stampa.E_STAMPE.DIAGNOSI_DINAMICA
                ' Dynamic diagnosis and dynamic analysis both go through the same analysis button.
                butStampe_AnalisiDinamica.RaiseClick()

            Case ctrHOME_Stampa.E_STAMPE.ANALISI_DINAMICA
                butStampe_AnalisiDinamica.RaiseClick()

            Case ctrHOME_Stampa.E_STAMPE.RELAZIONE_RILIEVO, ctrHOME_Stampa.E_STAMPE.RELAZIONE_MODELLO_POST
                btnStampe_Modello.RaiseClick()
                Exit Sub

            Case ctrHOME_Stampa.E_STAMPE.RELAZIONE_ASSEVERAZIONE
                ' Sworn-statement (asseverazione) documents always show the chooser, even with one
                ' entry, because this branch does not auto-click a single item.
                Stampa_CreaItemPanelAPE(butStampe_Asseverazione, False, False, False)
                PanelAPE.Location = ctrHOME_Stampa2.Posizione
                PanelAPE.Top += RibbonControl1.Height + PanelWizard_Top.Height
                If PanelAPE.Top + PanelAPE.Height > Me.Top + Me.Height Then ' ---VERIFICA POSIZIONAMENTO ELEMENTI NELLA SCHEDA STAMPE
                    PanelAPE.Top -= PanelAPE.Height
                End If
                PanelAPE.Visible = True
                PanelAPE.BringToFront()
                PanelAPE.Focus()
                Exit Sub
            Case ctrHOME_Stampa.E_STAMPE.SCHEDE_STRUTTURE
                nomeFile = clStampaStrutture.Stampa_Strutture_Tutte()
            Case ctrHOME_Stampa.E_STAMPE.VERBALE_SOPRALLUOGO
                nomeFile = Stampa_Sopralluogo()
            Case ctrHOME_Stampa.E_STAMPE.SCHEMI_IDRAULICI
                Stampa_SchemiIdraulici()
            Case ctrHOME_Stampa.E_STAMPE.RELAZIONE_INTERVENTO
                Stampa_InterventoSuperBonus(False)
            Case ctrHOME_Stampa.E_STAMPE.PORTALEENEA_ISTRUZIONI
                ENEA_Istruzioni()
            Case ctrHOME_Stampa.E_STAMPE.PORTALEENEA_ISTRUZIONI_1

                ENEA_Istruzioni()
            Case ctrHOME_Stampa.E_STAMPE.PORTALEENEA_ISTRUZIONI_2
                ' The deposit-instructions handler is called directly with no sender, so it must
                ' not depend on its sender argument.
                btnStampa_Pratiche_IstruzioniDeposito_Click(Nothing, New System.EventArgs)
            Case ctrHOME_Stampa.E_STAMPE.PORTALEENEA
                ENEA_Portale()
            Case ctrHOME_Stampa.E_STAMPE.PORTALEENEA_DATI
                ENEA_Compila(False)
        End Select

        ' The temp folder list is reloaded for every branch that reaches here, including those
        ' that produced no file, so documents written by delegated buttons also show up in the
        ' list.
        ctrHOME_Stampa1.New_Load(FolderTemp, False, progettoCorrente.isDinamico)
        ' Selection needs both a non-empty name and an existing file; GetName passes only the file
        ' name part, which is how the viewer identifies the entry.
        If nomeFile <> "" Then
            If IO.File.Exists(nomeFile) Then
                ctrHOME_Stampa1.CaricaDocumento(nomeFile)
                ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(nomeFile))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the print viewer between read-only and edit mode and, while editing, disables
    ''' export and every other print ribbon bar so no new document can replace the one being edited.
    ''' </summary>
    Private Sub btnStampa_Modifica_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStampa_Modifica.CheckedChanged
        On Error Resume Next
        ' The Tag value "A" marks a programmatic uncheck below; it stops this handler from running
        ' again while the checkbox is reset.
        If btnStampa_Modifica.Tag = "A" Then Exit Sub
        If Not btnStampa_Modifica.Checked Then
            If ctrHOME_Stampa2.Modificato Then
                ' The question asks whether to abandon changes, so answering No saves the current
                ' document to its own file before edit mode is switched off.
                If MsgBox(My.Resources.Resources.Abbandonare_le_modifiche, vbQuestion + vbYesNo, My.Resources.Resources.Attenzione) = vbNo Then
                    ctrHOME_Stampa2.SalvaDocumento(ctrHOME_Stampa2.nomeFileCorrente)
                End If
            End If
        Else
            ' Edit mode is refused when the viewer holds no text; the checkbox is unchecked under
            ' the "A" guard and the Tag is then cleared so later user clicks are processed
            ' normally.
            If ctrHOME_Stampa2.TextControl1.Text = "" Then
                MsgBox("Nessun documento da modificare", vbInformation, My.Resources.Resources.Attenzione)
                btnStampa_Modifica.Tag = "A"
                btnStampa_Modifica.Checked = False
                btnStampa_Modifica.Tag = ""
                Exit Sub
            End If


        End If
        btnStampa_Salva.Enabled = btnStampa_Modifica.Checked
        ctrHOME_Stampa2.AttivaEdit(btnStampa_Modifica.Checked)

        ' abilitazione
        Dim modifica As Boolean = Not btnStampa_Modifica.Checked
        btnStampa_Esporta.Enabled = modifica
        RibbonBarStampa_Superbonus.Enabled = modifica
        RibbonBarStampa_RelazioneDiagnosiEnergetica.Enabled = modifica
        RibbonBarStampa_Schedulog.Enabled = modifica
        RibbonBarStampa_SingoleStrutture.Enabled = modifica
        RibbonBarStampa_StampeACE.Enabled = modifica
        RibbonBarStampa_StampeRelazionni.Enabled = modifica

    End Sub

    ''' <summary>
    ''' Pressing Enter selects the first chooser entry whose caption contains the typed text,
    ''' compared in lower case.
    ''' </summary>
    Private Sub txtStampaAPECerca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStampaAPECerca.KeyDown
        On Error Resume Next
        If e.KeyCode = Keys.Enter Then
            ' An empty chooser list has nothing to search, and returning here also avoids the
            ' first-item selection at the end.
            If ItemPanel2.Items.Count = 0 Then Exit Sub
            Dim sTesto As String = txtStampaAPECerca.Text.ToLower

            ' The search starts at the first entry.
            For i As Integer = 0 To ItemPanel2.Items.Count - 1
                Dim b As ButtonItem = ItemPanel2.Items(i)
                If b.Text.ToLower.Contains(sTesto) Then
                    ItemPanel2.SelectedItem = b
                    ItemPanel2.EnsureVisible(b)
                    Exit Sub
                End If
            Next
        End If
        ' Reached after any key other than Enter, or after Enter with no match, so the list
        ' scrolls back to and selects its first entry.
        ItemPanel2.EnsureVisible(ItemPanel2.Items(0))
        ItemPanel2.SelectedItem = ItemPanel2.Items(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the chooser list from the submenu of the ribbon button passed as dove, copying
    ''' cloned buttons so the originals stay in the ribbon. ape and annuncio choose which
    ''' certificate entries are copied; facsimile is not read in this body.
    ''' </summary>
    Private Sub Stampa_CreaItemPanelAPE(dove As ButtonItem, ape As Boolean, facsimile As Boolean, annuncio As Boolean)
        On Error Resume Next
        ' The panel is hidden and reset to its default width while the list is rebuilt; callers
        ' make it visible again afterwards when needed.
        PanelAPE.Visible = False
        PanelAPE.Width = 300
        ItemPanel2.AutoScroll = True
        If ItemPanel2.Items.Count > 0 Then ItemPanel2.Items.Clear()
        ' BeginUpdate here is paired with EndUpdate at the end so the list is redrawn once after
        ' all items are added.
        ItemPanel2.BeginUpdate()

        ItemPanel1.Visible = True

        If dove Is btnStampa_AttestatoCertificazione Then
            ' For Lombardia projects the chooser holds a single clone of the parent button itself
            ' instead of its submenu entries, so callers then auto-click it as the only item.
            If TERMOLOG.Archivi.ClGlobal.prog.IsLombardia Then

                Dim btn As DevComponents.DotNetBar.ButtonItem = dove.Clone

                btn.ButtonStyle = eButtonStyle.ImageAndText
                btn.Text = dove.Text
                btn.Text = btn.Text
                ItemPanel2.Items.Add(btn)
                btn.BeginGroup = True
            Else
                For i As Integer = 0 To dove.SubItems.Count - 1
                    ' For the certificate button every submenu entry is copied when ape is True;
                    ' with ape False, entries are copied only when annuncio is True, and with both
                    ' False the list stays empty.
                    If ape Then
                        Dim btn As DevComponents.DotNetBar.ButtonItem = CType(dove.SubItems(i), DevComponents.DotNetBar.ButtonItem).Clone
                        btn.ButtonStyle = eButtonStyle.ImageAndText
                        btn.Text = dove.SubItems(i).Text
                        ' Only the caption text before the first "<" is kept. If a caption has no
                        ' "<", the Substring call raises an error that On Error Resume Next skips,
                        ' so that clone keeps its full caption.
                        btn.Text = btn.Text.Substring(0, btn.Text.IndexOf("<"))
                        ItemPanel2.Items.Add(btn)
                        ' The first copied entry starts a group, which puts a separator at the top
                        ' of the list.
                        If i = 0 Then
                            btn.BeginGroup = True
                        End If
                    Else
                        If annuncio Then
                            Dim btn As DevComponents.DotNetBar.ButtonItem = CType(dove.SubItems(i), DevComponents.DotNetBar.ButtonItem).Clone

                            btn.ButtonStyle = eButtonStyle.ImageAndText
                            btn.Text = dove.SubItems(i).Text

                            btn.Text = btn.Text.Substring(0, btn.Text.IndexOf("<"))
                            ItemPanel2.Items.Add(btn)
                            If i = 0 Then
                                btn.BeginGroup = True
                            End If
                        End If
                    End If

                Next
            End If
        ElseIf dove Is btnStampa_AnnuncioImmobiliare Then
            If TERMOLOG.Archivi.ClGlobal.prog.IsLombardia Then

                Dim btn As DevComponents.DotNetBar.ButtonItem = dove.Clone

                btn.ButtonStyle = eButtonStyle.ImageAndText
                btn.Text = dove.Text

                btn.Text = btn.Text
                ItemPanel2.Items.Add(btn)
                btn.BeginGroup = True
            Else
                For i As Integer = 0 To dove.SubItems.Count - 1
                    Dim btn As DevComponents.DotNetBar.ButtonItem = CType(dove.SubItems(i), DevComponents.DotNetBar.ButtonItem).Clone

                    btn.ButtonStyle = eButtonStyle.ImageAndText
                    btn.Text = dove.SubItems(i).Text
                    btn.Text = btn.Text.Substring(0, btn.Text.IndexOf("<"))
                    ItemPanel2.Items.Add(btn)
                    If i = 0 Then
                        btn.BeginGroup = True
                    End If
                Next
            End If

        ElseIf dove Is btnStampa_AttestatoQualificazione Then
            If TERMOLOG.Archivi.ClGlobal.prog.IsLombardia Then
                Dim btn As DevComponents.DotNetBar.ButtonItem = dove.Clone
                btn.ButtonStyle = eButtonStyle.ImageAndText
                btn.Text = dove.Text
                btn.Text = btn.Text
                ItemPanel2.Items.Add(btn)
                btn.BeginGroup = True
            Else
                For i As Integer = 0 To dove.SubItems.Count - 1
                    Dim btn As DevComponents.DotNetBar.ButtonItem = CType(dove.SubItems(i), DevComponents.DotNetBar.ButtonItem).Clone
                    btn.ButtonStyle = eButtonStyle.ImageAndText
                    btn.Text = dove.SubItems(i).Text
                    btn.Text = btn.Text.Substring(0, btn.Text.IndexOf("<"))
                    ItemPanel2.Items.Add(btn)
                    If i = 0 Then
                        btn.BeginGroup = True
                    End If
                Next
            End If

        ElseIf dove Is butStampe_Asseverazione Then
            ' Sworn-statement entries get a wider panel, a generic image on the left and their
            ' full captions, and ItemPanel1 is hidden for this list only.
            PanelAPE.Width = 400
            For i As Integer = 0 To dove.SubItems.Count - 1
                Dim btn As DevComponents.DotNetBar.ButtonItem = CType(dove.SubItems(i), DevComponents.DotNetBar.ButtonItem).Clone
                btn.ImagePosition = eImagePosition.Left
                btn.Image = My.Resources.Resources.generica_TV
                btn.ButtonStyle = eButtonStyle.ImageAndText
                btn.Text = dove.SubItems(i).Text
                ItemPanel2.Items.Add(btn)
                If i = 0 Then
                    btn.BeginGroup = True
                End If
            Next
            ItemPanel1.Visible = False
        End If
        ItemPanel2.EndUpdate()

    End Sub

    ''' <summary>
    ''' Generate-only entry for callers that need a file name back instead of a loaded document;
    ''' only the envelope and thermal-bridge details kind produces anything, and other kinds leave
    ''' nomeFile unchanged.
    ''' </summary>
    Private Sub stampaDaDiagnosi(cosa As ctrHOME_Stampa.E_STAMPE, ByRef nomeFile As String)
        Select Case cosa
            Case ctrHOME_Stampa.E_STAMPE.DETTAGLI_INVOLUCRO_E_PONTITERMICI
                Stampe_DettagliInvolucro(True, nomeFile)

        End Select
    End Sub

    ''' <summary>
    ''' Generates the winter design report, loads it into the viewer and returns its path, or
    ''' returns an empty string when a licence or check gate stops it.
    ''' </summary>
    Private Function Stampa_ProgettoInvernale() As String
        On Error Resume Next
        ' Academy licences, and trial copies where Programma.NGP is not above nrUIRisultati, only
        ' get a message and the sample printouts.
        If AbilitazioneCache.Cache.Academy Or (Programma.IsProva() And Programma.NGP <= nrUIRisultati) Then
            MsgBox(String.Format(My.Resources.Questa_funzione_non_è_disponib1, Programma.NomeProgramma2()), vbInformation, My.Resources.Resources.Attenzione)
            Programma.Prova_VisualizzaEsempiStampa()
            Return String.Empty
        End If
        If Not TestSB() Then
            Return String.Empty
        End If

        ' The designer module must be enabled, checked after TestSB; any failed gate returns an
        ' empty string before the viewer is touched.
        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Progettista, False) Then Return String.Empty
        ' The viewer is cleared and DoEvents is called so the empty view is painted before the
        ' report is generated.
        ctrHOME_Stampa1.TextControl1.Text = ""
        ctrHOME_Stampa1.TextControl1.Refresh()
        Application.DoEvents()

        Dim nomeDocumentoApertoFisico As String = ""

        Dim finestraStato As New frmStatus
        ' The first constructor argument is passed as an empty string.
        Dim stamper As New clStampaCarichiInvernali(nomeDocumentoApertoFisico, finestraStato)
        Dim nomeFile As String = stamper.stampaTutto()
        finestraStato.Close()
        finestraStato.Dispose()
        If IO.File.Exists(nomeFile) Then

            ctrHOME_Stampa1.CaricaDocumento(nomeFile)

            ' The file is loaded first, then the temp folder list is reloaded so the new file is
            ' in it when it is selected by name.
            ctrHOME_Stampa1.New_Load(TERMOLOG.Archivi.ClGlobal.folderTemp, False, False)
            ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(nomeFile))
        Else
            MsgBox(My.Resources.Resources.Impossibile_generare_la_stampa, vbInformation, My.Resources.Resources.Attenzione)
        End If
        stamper = Nothing

        Return nomeFile
    End Function

    ''' <summary>
    ''' Builds the envelope details report. When generaSoltanto is True the path is returned through
    ''' nomeFile; otherwise the file is shown in the viewer. A failed generation sets nomeFile to an
    ''' empty string.
    ''' </summary>
    Private Sub Stampe_DettagliInvolucro(generaSoltanto As Boolean, ByRef nomeFile As String)
        On Error Resume Next
        ' The viewer is emptied and the input position reset to the start before the project's
        ' list of used structures is refreshed for the print.
        ctrHOME_Stampa1.TextControl1.Text = ""
        ctrHOME_Stampa1.TextControl1.InputPosition = New TXTextControl.InputPosition(0)

        TERMOLOG.Archivi.clDati.AggiornaStruttureUtilizzate_ProprietaProgetto_QualiAllegatiStampare(FolderTemp, progettoCorrente)

        ' non posso fare nulla se non ho un progetto aperto o un DIA senza CPI, qundi ritorndo
        If progettoCorrente.HO_CalcoloProgetto_Invernale OrElse progettoCorrente.SuperBonus Then
        ElseIf progettoCorrente.SoloCERTIFICAZIONE OrElse Not TERMOLOG.Strumenti.Abilitazione.AbilitatoProgettista(True) Then
            Exit Sub
        End If

        Dim finestraStato As New frmStatus

        Dim scenarioDA_Applicare As TERMOLOG.Archivi.Certificazione.ScenarioDaApplicare = Nothing
        ' For SuperBonus certifier projects the calculations are checked and the selected
        ' intervention scenario is applied to the building before printing. Every early exit
        ' closes and disposes the status window it already opened.
        If progettoCorrente.SuperBonusCertificatore Then
            ' finestra superbonus
            If Not ControllaCalcoloVerificheStampa() Then
                finestraStato.Close()
                finestraStato.Dispose()
                Exit Sub
            End If

            Dim elencoScenari As New Scenari(pEdificio().GUID, TERMOLOG.Archivi.ClGlobal.folderTemp)
            elencoScenari.Carica(True, "")
            ' The scenario is looked up by the GUID stored in the project; with no match, printing
            ' stops because there is no intervention to apply.
            Dim scn = elencoScenari.Find(TERMOLOG.Archivi.ClGlobal.prog.SuperBonus_GUID_Scenario)
            If scn Is Nothing Then
                MsgBox("Nessun intervento selezionato per il SuperBonus", vbExclamation, My.Resources.Resources.Attenzione)
                finestraStato.Close()
                finestraStato.Dispose()
                Exit Sub
            Else
                scenarioDA_Applicare = New TERMOLOG.Archivi.Certificazione.ScenarioDaApplicare(scn, pEdificio().GUID)
                scenarioDA_Applicare.ApplicaScenario()
            End If
        End If

        Dim stamper As New clStampaIsolamento(finestraStato)
        Dim localNomeFile As String = stamper.stampaTutto()

        ' RipristinaSDF runs after printing to undo the scenario applied above; it uses the same
        ' SuperBonusCertificatore test, so it only runs when the scenario was applied.
        If progettoCorrente.SuperBonusCertificatore Then
            scenarioDA_Applicare.RipristinaSDF()
        End If
        finestraStato.Close()
        finestraStato.Dispose()
        ' The result is judged only by whether the returned path exists, because with On Error
        ' Resume Next a failing generator raises nothing here.
        If IO.File.Exists(localNomeFile) Then
            If generaSoltanto Then
                nomeFile = localNomeFile
            Else
                ctrHOME_Stampa1.CaricaDocumento(localNomeFile)
                ctrHOME_Stampa1.New_Load(FolderTemp, False, progettoCorrente.isDinamico)
                ctrHOME_Stampa1.SelezionaDocumento(My.Computer.FileSystem.GetName(localNomeFile))
            End If
        Else
            MsgBox(My.Resources.Resources.Impossibile_generare_la_stampa, vbInformation, My.Resources.Resources.Attenzione)
            nomeFile = ""
        End If
    End Sub

    ''' <summary>
    ''' Closes the floating chooser panel without picking an entry.
    ''' </summary>
    Private Sub btnFloatStampa_Click_1(sender As Object, e As EventArgs) Handles btnFloatStampa.Click
        PanelAPE.Visible = False
    End Sub

    ''' <summary>
    ''' Runs on a BackgroundWorker thread. When online and not in the trial version, it calls the
    ''' web service with the customer code and the "TERMOLOG" package name, then stores the returned
    ''' text on the Tag of the self-service report button.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        On Error Resume Next

        ' se connesso verso internet e abilitato al self-service
        ' in versione PROVA non ci deve essere SELF SERVICE
        Dim ForceProvaNonInstallato As Boolean = False
        ' ConnessoInternet may fill this string; it is then overwritten by the service reply.
        Dim message As String = "" ' se viene valorizzata non può andare la Service
        If Programma.ConnessoInternet(ForceProvaNonInstallato, message) AndAlso Not Programma.IsProva Then

            Dim service As New TERMOLOG.Strumenti.it.logical.www4.Service1

            Dim proxyServer As String = ""
            Dim UsaProxy As Boolean
            Dim UseDefaultCredentials As String = ""
            Dim proxyUserName As String = ""
            Dim proxyPassword As String = ""
            Dim sOutputChiave As String = ""
            Dim UsaProxyServer As String = ""
            ' ---------
            Abilitazione.Cloud_CaricaInfoLogin(sOutputChiave, UsaProxyServer, UsaProxy, proxyServer, UseDefaultCredentials, proxyUserName, proxyPassword, "")
            If UsaProxy Then
                '--- abilitazione proxy server
                Dim Proxy As New System.Net.WebProxy(proxyServer)
                ' When UseDefaultCredentials holds a number it replaces the port of the proxy
                ' address; for example, a proxy on port 8080 with a value of 3128 ends up on port
                ' 3128.
                If IsNumeric(UseDefaultCredentials) AndAlso Proxy.Address IsNot Nothing Then
                    Dim ub As New UriBuilder(Proxy.Address)
                    ub.Port = CInt(UseDefaultCredentials)
                    Proxy.Address = ub.Uri
                End If
                ' With no user name, the proxy uses the default credentials; otherwise the saved
                ' user name and password are sent.
                If String.IsNullOrEmpty(proxyUserName) Then
                    Proxy.UseDefaultCredentials = True
                Else
                    Proxy.Credentials = New System.Net.NetworkCredential(proxyUserName, proxyPassword)
                End If
                service.Proxy = Proxy
            End If

            message = service.getTicketAnswerWaitingPerPacchetto(Abilitazione.CodiceClienteStrong(), "TERMOLOG")
            ' The button is looked up by name in DizioPulsanti, and the answer is kept on its Tag
            ' for later reading.
            DizioPulsanti("btnHelp_SelfService_relazione").Tag = message
        End If
    End Sub

#End Region

End Class
