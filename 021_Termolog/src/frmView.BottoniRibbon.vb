' Connects the archive window's ribbon buttons, context menu, archive tabs, materials tree,
' keyboard shortcuts and drag-and-drop to the form's own routines (Nuova, Modifica, Duplica,
' Elimina, Seleziona, Stampa, Condividi) and to the cloud control CtrCloud1. Changing the archive
' tab is the main state change: it sets pCosa, Filtro and the window title, rebuilds the "new"
' button and then reloads the list through MostraElementiArchivio. The ribbon-tab handler switches
' between the local archive panels and the cloud panel, saving and restoring the title through
' pOldNome and consuming the pAggiorna flag. Several handlers use a non-empty Tag as a signal to
' skip their work or to track how the "new" button is wired.
Option Explicit On

Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class frmView
    Inherits RibbonForm

    Private Sub SelezionaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelezionaToolStripMenuItem.Click
        Seleziona()
    End Sub

    ''' <summary>
    ''' Item commands that act on a selection are enabled only when at least one list item is
    ''' selected, so they never run with an empty selection; selecting is also refused on the fuels
    ''' tab, which matches btnSeleziona being disabled there.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ModificaToolStripMenuItem.Enabled = ListView1.SelectedItems.Count > 0
        ELiminaToolStripMenuItem.Enabled = ListView1.SelectedItems.Count > 0
        DuplicaToolStripMenuItem.Enabled = ListView1.SelectedItems.Count > 0
        StampaToolStripMenuItem.Enabled = ListView1.SelectedItems.Count > 0
        SelezionaToolStripMenuItem.Enabled = (ListView1.SelectedItems.Count > 0) AndAlso (SelectedTab <> ETIPOSTRUTTURA.COMBUSTIBILI)

    End Sub

    Private Sub TabControlAdv2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabControlCOSA.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub TabControlAdv2_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TabControlCOSA.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub TabControlAdv2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlCOSA.SelectedIndexChanged
        ' Each tab switch starts with an empty search box, an enabled filter button and btnNuovo
        ' restored to a plain button with no drop-down. The thermal-bridge case below rebuilds it.
        txtCercaGenerale.Text = ""
        btnFiltro.Enabled = True
        btnNuovo.SubItems.Clear()
        btnNuovo.ShowSubItems = False
        btnNuovo.AutoExpandOnClick = False
        ' A Tag of "A" means a previous visit to the thermal-bridge tab detached btnNuovo_Click,
        ' so it is attached again here. The Tag is then cleared so the handler is not attached
        ' twice on later switches.
        If btnNuovo.Tag = "A" Then
            AddHandler btnNuovo.Click, AddressOf btnNuovo_Click
        End If
        btnNuovo.Tag = ""
        RibbonBarStampa.Visible = True

        ' Each case sets pCosa, a localized window title and the Filtro string for the chosen
        ' archive. Materials and conductances both use the "MATERIALE" filter but keep different
        ' pCosa values.
        Select Case TabControlCOSA.SelectedTab.Name
            Case TabPARETI.Name
                pCosa = ETIPOSTRUTTURA.OPACA_PARETE
                Me.Text = My.Resources.Archivio_delle_pareti_opache
                Filtro = "OPACA_PARETE"
            Case TabCOPERTURE.Name
                pCosa = ETIPOSTRUTTURA.OPACA_COPERTURA
                Me.Text = My.Resources.Archivio_delle_coperture
                Filtro = "OPACA_COPERTURA"
            Case TabPAVIMENTI.Name
                pCosa = ETIPOSTRUTTURA.OPACA_PAVIMENTO
                Me.Text = My.Resources.Archivio_dei_pavimenti
                Filtro = "OPACA_PAVIMENTO"
            Case TabSoffitti.Name
                pCosa = ETIPOSTRUTTURA.OPACA_SOFFITTO
                Me.Text = My.Resources.Archivio_dei_soffitti
                Filtro = "OPACA_SOFFITTO"
            Case TabPORTE.Name
                pCosa = ETIPOSTRUTTURA.OPACA_PORTA
                Me.Text = My.Resources.Archivio_delle_porte
                Filtro = "OPACA_PORTA"
            Case TabCASSONETTI.Name
                pCosa = ETIPOSTRUTTURA.OPACA_CASSONETTO
                Me.Text = My.Resources.Archivio_dei_cassonetti
                Filtro = "OPACA_CASSONETTO"
            Case TabFINESTRE.Name
                pCosa = ETIPOSTRUTTURA.FINESTRA
                Me.Text = My.Resources.Archivio_dei_serramenti
                Filtro = "SERRAMENTO"
            Case TabPONTI.Name
                pCosa = ETIPOSTRUTTURA.PONTE
                Me.Text = My.Resources.Archivio_dei_ponti_termici
                ' On this tab btnNuovo opens a menu instead of running Nuova directly. Its click
                ' handler is detached and Tag "A" records that, so the next tab switch can attach
                ' it again.
                btnNuovo.AutoExpandOnClick = True
                RemoveHandler btnNuovo.Click, AddressOf btnNuovo_Click
                btnNuovo.Tag = "A"

                ' Each sub-item creates a thermal bridge in a different way: one with a known
                ' value, two with an abacus module and one with a FEM module. The lambdas ignore
                ' sender and arguments.
                Dim btnP1 As New ButtonItem("Nuovo_Valore", "Ponte termico di valore noto")
                AddHandler btnP1.Click, Sub() Nuovo_Ponte_Valore()
                Me.btnNuovo.SubItems.Add(btnP1)

                Dim btnP2 As New ButtonItem("Nuovo_Abaco", "Calcola con Modulo PONTI TERMICI: Regione Lombardia")
                AddHandler btnP2.Click, Sub() Nuovo_Ponte_Abaco()
                Me.btnNuovo.SubItems.Add(btnP2)

                Dim btnP2b As New ButtonItem("Nuovo_Abaco2", "Calcola con Modulo PONTI TERMICI: Suisse énergie")
                AddHandler btnP2b.Click, Sub() Nuovo_Ponte_Abaco2()
                Me.btnNuovo.SubItems.Add(btnP2b)

                Dim btnP3 As New ButtonItem("Nuovo_FEM", "Calcola con Modulo PONTI TERMICI FEM")
                AddHandler btnP3.Click, Sub() Nuovo_Ponte_FEM()
                Me.btnNuovo.SubItems.Add(btnP3)

                Filtro = "PONTE_TERMICO"
            Case TabPRECALCOLATE.Name
                pCosa = ETIPOSTRUTTURA.PRECALCOLATA
                Me.Text = My.Resources.Archivio_delle_strutture_preca
                Filtro = "OPACA_PRECALCOLATA"
            Case TabVETRI.Name
                pCosa = ETIPOSTRUTTURA.VETRI
                Me.Text = My.Resources.Archivio_degli_elementi_vetrat
                Filtro = "OPACA_VETRO"
            Case TabCOMBUSTIBILI.Name
                pCosa = ETIPOSTRUTTURA.COMBUSTIBILI
                Me.Text = My.Resources.Archivio_dei_combustibili
                ' The fuel archive has no filter and no print group, and both are restored at the
                ' top of the next switch.
                btnFiltro.Enabled = False
                RibbonBarStampa.Visible = False
                Filtro = "COMBUSTIBILE"

            Case TabMATERIALI.Name
                pCosa = ETIPOSTRUTTURA.MATERIALI
                ' The tree is emptied here so that nodes from the other tree-based archive, or a
                ' stale favourites state, are not left behind when the list is reloaded.
                AdvTree1.ClearAndDisposeAllNodes()
                Me.Text = My.Resources.Archivio_dei_materiali
                btnPreferito.Checked = False
                Filtro = "MATERIALE"
            Case TabADDUTTANZE.Name
                pCosa = ETIPOSTRUTTURA.ADDUTTANZE
                AdvTree1.ClearAndDisposeAllNodes()
                Me.Text = My.Resources.Archivio_delle_adduttanze
                btnPreferito.Checked = False
                Filtro = "MATERIALE"
        End Select

        ' The graphic (icon) view is unavailable for conductances, materials and precalculated
        ' structures. Selection is unavailable for conductances, materials and fuels.
        btnGrafica.Enabled = (TabControlCOSA.SelectedTab IsNot TabADDUTTANZE) AndAlso (TabControlCOSA.SelectedTab IsNot TabMATERIALI) AndAlso (TabControlCOSA.SelectedTab IsNot TabPRECALCOLATE)
        btnSeleziona.Enabled = (TabControlCOSA.SelectedTab IsNot TabADDUTTANZE) AndAlso (TabControlCOSA.SelectedTab IsNot TabMATERIALI) AndAlso (TabControlCOSA.SelectedTab IsNot TabCOMBUSTIBILI)
        MostraElementiArchivio(-1)
        ' Only the conductance tree is fully expanded after loading. Materials stay collapsed and
        ' load their children lazily in AdvTree1_BeforeExpand.
        If TabControlCOSA.SelectedTab Is TabADDUTTANZE Then AdvTree1.ExpandAll()
        PanelBottom.Visible = False
        ' The ribbon layout is recalculated because button visibility and btnNuovo's sub-items may
        ' have changed.
        RibbonControl1.RecalcLayout()
        RibbonControl1.Refresh()
    End Sub

    Private Sub btnDuplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnduplica.Click
        Duplica()
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        Elimina()
    End Sub

    Private Sub btnGrafica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrafica.CheckedChanged
        On Error Resume Next
        ' A non-empty Tag makes this handler do nothing, so the view is not changed and the
        ' setting is not saved.
        If btnGrafica.Tag <> "" Then Exit Sub

        If btnGrafica.Checked = True Then
            ListView1.View = View.LargeIcon
        Else
            ListView1.View = View.Details
        End If

        ' The stored setting is 0 for the large-icon view and 1 for the details view.
        My.Settings.OpacheView = CInt(IIf(btnGrafica.Checked, 0, 1))
        My.Settings.Save()

    End Sub

    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta_TERMOLOG.Click
        On Error Resume Next
        ' Errors are ignored, so the list is reloaded even if the import fails partway.
        Call Archivi.Globale.ImportaDaArchiviMDB()
        MostraElementiArchivio(-1)
    End Sub

    Private Sub btnImportaOCR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta_OCR.Click
        On Error Resume Next
        ' A usage statistic is recorded before the OCR wizard opens. With On Error Resume Next, a
        ' failure there does not stop the wizard.
        Statistica.Stat_HelpSelfService(Statistica.E_STATISTICA.OCR_Avvio, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString, "OCR_Avvio")

        Dim frmOCR As New frmWizard_OCR(frmTermolog.E_QUALE_STRUTTURA.E_PARETE, True, frmWizard_OCR.OCR_TIPO_IMPORT.SELEZIONE, "")
        frmOCR.ShowDialog(Me)
        ' The wizard is modal, so this reload runs only after it closes and picks up any imported
        ' items.
        MostraElementiArchivio(-1)
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        Modifica()
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next
        ' The check is case-insensitive on the tab caption: a caption such as "Ponti termici"
        ' calls Nuova(True), and every other caption calls Nuova(False).
        If TabControlCOSA.SelectedTab.Text.ToLower.StartsWith("ponti ") Then
            Nuova(True)
        Else
            Nuova(False)
        End If


    End Sub

    Private Sub btnPreferito_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreferito.CheckedChanged
        On Error Resume Next
        ' As with btnGrafica, a non-empty Tag skips the reload and the settings save.
        If btnPreferito.Tag <> "" Then Exit Sub
        ' The tree is cleared before the reload so that toggling the favourites-only view rebuilds
        ' it from scratch, not on top of the old nodes.
        AdvTree1.ClearAndDisposeAllNodes()

        MostraElementiArchivio(-1)
        My.Settings.OpachePreferite = btnPreferito.Checked
        My.Settings.Save()

    End Sub

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnstampa.Click
        On Error Resume Next
        Call Stampa()
    End Sub

    Private Sub btnSeleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleziona.Click
        On Error Resume Next
        Call Seleziona()
    End Sub

    Private Sub txtCercaGeneraleRel_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCercaGenerale.ButtonCustomClick
        txtCercaGenerale.Text = ""
        ' Materials and conductances are shown in the tree and reloaded through
        ' MostraElementiMateriali. The other archives reload the list view.
        If TabControlCOSA.SelectedTab Is TabMATERIALI Or TabControlCOSA.SelectedTab Is TabADDUTTANZE Then
            MostraElementiMateriali()
        Else
            MostraElementiArchivio(-1)
        End If


    End Sub

    Private Sub txtCercaGeneraleRel_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCercaGenerale.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TabControlCOSA.SelectedTab Is TabMATERIALI Or TabControlCOSA.SelectedTab Is TabADDUTTANZE Then
                MostraElementiMateriali()
                ' After Enter, the tree tabs also call MostraElementiMaterialiTutti with an empty
                ' name and 0, which the custom-button path above does not do.
                MostraElementiMaterialiTutti("", 0)
            Else
                MostraElementiArchivio(-1)
            End If
        End If
    End Sub

#Region "Ricerca Materiali"

    Private Sub AdvTree1_BeforeExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeExpand
        On Error Resume Next
        ' A single child with the text "-" acts as a placeholder for a node whose children are not
        ' loaded yet. It is removed, and the real children are loaded by the node's text the first
        ' time the node expands. Nodes already loaded have real children and are left alone.
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Nodes.Item(0).Text = "-" Then
                e.Node.Nodes.Clear()
                MostraElementiMaterialiTutti(CType(e.Node.Text, String), 0)
            End If
        End If
    End Sub

    Private Sub AdvTree1_AfterCollapse(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        On Error Resume Next

        ' Only nodes with children get folder icons, so leaf material nodes keep their own icon.
        ' The same logic runs after expanding.
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Expanded Then
                e.Node.Image = Archivi.My.Resources.FolderOpen_16x16_72
            Else
                e.Node.Image = Archivi.My.Resources.Folder_16x16
            End If

        End If

    End Sub

    Private Sub AdvTree1_NodeClick(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        On Error Resume Next
        ' Only a click within the first 16 pixels of the node, its icon area, toggles the
        ' favourite flag. A click elsewhere does nothing here, and a double click opens the editor
        ' instead.
        If e.X > e.Node.Bounds.X And e.X < e.Node.Bounds.X + 16 Then
            Dim pId As Integer = CInt(AdvTree1.SelectedNode.Tag)
            ' A Tag of 0 or less (folder or placeholder nodes) is not a material id, so no record
            ' is loaded or written.
            If pId > 0 Then
                Dim oMat As New Archivi.Elementi.Materiale
                Call oMat.RetrieveFromId(nomeDB, pId, False)
                ' The material is read by id, its favourite flag is flipped, the star or generic
                ' icon is updated to match, and the record is written back to the same database.
                oMat.Preferito = Not oMat.Preferito
                If oMat.Preferito Then
                    e.Node.Image = Archivi.My.Resources.FavoriteStar_16x16

                Else
                    e.Node.Image = Archivi.My.Resources.generica_TV

                End If
                oMat.writeOnDB(nomeDB, False, False, Nothing)

            End If
        Else
        End If

    End Sub

    Private Sub AdvTree1_NodeMouseMove(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next
        ' The tooltip and cursor tell the user which action applies at the pointer. The icon area
        ' toggles the favourite, matching the 16-pixel test in NodeClick, and the rest of the node
        ' opens the editor on double click.
        If e.Node.Tag > 0 Then
            If e.X > e.Node.Bounds.X And e.X < e.Node.Bounds.X + 16 Then
                e.Node.Tooltip = My.Resources.CLIC_per_modificare_PREFERITO_
                AdvTree1.Cursor = Cursors.Arrow
            Else
                e.Node.Tooltip = My.Resources.DOPPIO_CLIC_per_modificare0
                AdvTree1.Cursor = Cursors.Hand
            End If
        End If
    End Sub

    Private Sub AdvTree1_AfterExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        On Error Resume Next
        If e.Node.Nodes.Count > 0 Then
            If e.Node.Expanded Then
                e.Node.Image = Archivi.My.Resources.FolderOpen_16x16_72
            Else
                e.Node.Image = Archivi.My.Resources.Folder_16x16
            End If
        End If
    End Sub

    Private Sub AdvTree1_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles AdvTree1.DoubleClick
        ' Double clicking a tree node reuses the ribbon's edit button, so it goes through the same
        ' handler as btnModifica.
        btnModifica.RaiseClick(eEventSource.Code)

    End Sub

#End Region

    Private Sub CondividiToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CondividiToolStripMenuItem.Click
        Call Condividi()
    End Sub

    Private Sub btnCondividi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCondividi.Click
        Call Condividi()
    End Sub

    Private Sub btnCloud_Elimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_Elimina.Click
        ' The cloud buttons pass straight through to CtrCloud1. btnCloud_Gruppi has no action.
        CtrCloud1.Elementi_Elimina()
    End Sub

    Private Sub btnCloud_Gruppi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_Gruppi.Click

    End Sub

    Private Sub btnCloud_Modifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_Modifica.Click
        CtrCloud1.Elementi_Modifica()
    End Sub

    Private Sub btnCloud_Aggiorna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_Aggiorna.Click
        CtrCloud1.Aggiorna(True)
    End Sub

    Private Sub btnCloud_Scarica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_Scarica.Click
        CtrCloud1.DownLoad()
    End Sub

    Private Sub btnCloud_ViewCreatiDaMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_ViewCreatiDaMe.Click
        ' The three cloud view buttons act as a radio group: each click checks its own button,
        ' unchecks the other two and switches CtrCloud1 to the matching view mode.
        btnCloud_ViewCreatiDaMe.Checked = True
        btnCloud_ViewCreatiPerMe.Checked = False
        btnCloud_ViewTutti.Checked = False
        CtrCloud1.View(ctrCloud.E_VIEWMODE.E_CREATI_DA_ME)
    End Sub

    Private Sub btnCloud_ViewCreatiPerMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_ViewCreatiPerMe.Click
        btnCloud_ViewCreatiDaMe.Checked = False
        btnCloud_ViewCreatiPerMe.Checked = True
        btnCloud_ViewTutti.Checked = False
        CtrCloud1.View(ctrCloud.E_VIEWMODE.E_CREATI_PER_ME)
    End Sub

    Private Sub btnCloud_ViewTutti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCloud_ViewTutti.Click
        btnCloud_ViewCreatiDaMe.Checked = False
        btnCloud_ViewCreatiPerMe.Checked = False
        btnCloud_ViewTutti.Checked = True
        CtrCloud1.View(ctrCloud.E_VIEWMODE.E_TUTTI)
    End Sub

    Private Sub RibbonControl1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RibbonControl1.DragDrop
        ' Dropping on the ribbon stops the pulse started in DragOver and shares the item by
        ' raising the share button's click.
        TabCloud.StopPulse()
        btnCondividi.RaiseClick(eEventSource.Code)
    End Sub

    Private Sub RibbonControl1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RibbonControl1.DragEnter
        e.Effect = DragDropEffects.All

    End Sub

    Private Sub RibbonControl1_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles RibbonControl1.DragLeave

        TabCloud.StopPulse()
    End Sub

    Private Sub RibbonControl1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles RibbonControl1.DragOver
        e.Effect = DragDropEffects.All
        ' While something is dragged over the ribbon, the cloud tab pulses at speed 64. DragLeave
        ' and DragDrop stop it.
        TabCloud.PulseSpeed = 64
        TabCloud.Pulse()
    End Sub

    Private Sub RibbonControl1_SelectedRibbonTabChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RibbonControl1.SelectedRibbonTabChanged
        On Error Resume Next
        ' DoEvents calls let the panel visibility changes repaint before the slower cloud login or
        ' refresh runs.
        Application.DoEvents()
        PanelBottom.Visible = RibbonControl1.SelectedRibbonTabItem Is TABAnagrafica
        If RibbonControl1.SelectedRibbonTabItem Is TABAnagrafica Then
            RibbonControl1.Visible = True
            PanelCloud.Visible = False
            PanelElementi.Visible = True
            TabControlCOSA.Visible = True
            ' pAggiorna requests a reload selecting pidNuovo when returning to the archive tab. It
            ' is cleared at the end of the handler on both branches, so the reload happens at most
            ' once per request.
            If pAggiorna Then
                MostraElementiArchivio(pidNuovo)
            End If
            ' The title saved when the cloud tab was opened is restored. An empty pOldNome leaves
            ' the current title unchanged.
            If pOldNome <> "" Then Me.Text = pOldNome


        Else
            PanelCloud.Visible = True
            Application.DoEvents()
            PanelElementi.Visible = False
            TabControlCOSA.Visible = False
            Application.DoEvents()


            ' Opening the cloud tab logs in when not connected, and otherwise refreshes the
            ' content.
            If CtrCloud1.Connesso = False Then
                CtrCloud1.EseguiLogIN(True)
            Else
                CtrCloud1.Aggiorna(True)
            End If

            Application.DoEvents()
            ' The archive title is saved before it is replaced, and the ribbon is hidden while the
            ' cloud panel is shown.
            pOldNome = Me.Text
            RibbonControl1.Visible = False
            Me.Text = "Logical Cloud"


        End If
        Application.DoEvents()
        pAggiorna = False
    End Sub
#Region "Drag and Drop"
    Private Sub frmView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub frmView_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub frmView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Dropping anything on the form shares it through the same path as the share button.
        btnCondividi.RaiseClick(eEventSource.Code)
    End Sub
#End Region

    Private Sub frmView_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' The search box gets focus each time the form is activated, so the user can type a search
        ' at once.
        txtCercaGenerale.Focus()
    End Sub

    Private Sub frmView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        ' Shortcuts are ignored while the search box or the cloud control has focus, so typing
        ' letters such as P, D or X there does not trigger commands.
        If txtCercaGenerale.Focused Or CtrCloud1.ConFocus Then Exit Sub
        Select Case e.KeyCode
            Case Keys.Escape
                Me.Close()
            Case Keys.F5
                MostraElementiArchivio(-1)

            ' D duplicates only with Ctrl held, and F moves focus to the search box only with
            ' Ctrl. P, Delete, Insert and X act without a modifier.
            Case Keys.D
                If My.Computer.Keyboard.CtrlKeyDown Then
                    Duplica()
                End If
            Case Keys.F
                If e.Control Then txtCercaGenerale.Focus()

            Case Keys.P
                btnPreferito.PerformClick()
            Case Keys.F2
            Case Keys.Delete
                Elimina()

            Case Keys.Insert
                Nuova(False)
            Case Keys.X
                btnImporta.RaiseClick(eEventSource.Code)

            Case Keys.Enter
                ' Enter opens the editor only with Ctrl or Alt, so a plain Enter does not open it.
                If My.Computer.Keyboard.CtrlKeyDown Or My.Computer.Keyboard.AltKeyDown Then
                    Call Modifica()
                End If


        End Select
    End Sub
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If CtrCloud1.ConFocus Then Exit Sub
        ' A typed period (46) or comma (44) is replaced with the current culture's decimal
        ' separator. That separator is read from the second character of CStr(1.1): for example,
        ' "1,1" gives ",", so a typed "." becomes ",". The key is left alone when the cloud
        ' control has focus.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            Dim pUNIX As String = Mid(CStr(1.1), 2, 1)
            If Not e.KeyChar.ToString.Equals(pUNIX) Then e.KeyChar = CChar(pUNIX)
        End If
    End Sub


    Private Sub frmView_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        On Error Resume Next
        ' When an external id is given, the matching item is selected and scrolled into view, and
        ' then the editor opens. Zero means nothing to select.
        If IdEsternoDaSelezionare <> 0 Then
            Me.ListView1.SelectedItems.Clear()
            For I As Integer = 0 To Me.ListView1.Items.Count - 1
                ' Items are matched on the first "|"-separated field of their Tag against the
                ' absolute value of the id. For example, a Tag of "42|..." matches either 42 or
                ' -42. Only the first match is selected.
                If CDbl(ListView1.Items(I).Tag.ToString.Split("|"c)(0)) = Math.Abs(IdEsternoDaSelezionare) Then
                    ListView1.Items(I).Selected = True
                    ListView1.Items(I).EnsureVisible()
                    Exit For

                End If
            Next
            ' The editor opens only if a match was found, so an unknown id just leaves the list
            ' with nothing selected.
            If ListView1.SelectedItems.Count > 0 Then btnModifica.RaiseClick(eEventSource.Code)
        End If
    End Sub

End Class
