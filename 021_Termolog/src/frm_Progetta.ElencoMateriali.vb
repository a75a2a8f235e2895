' Connects the materials tree, the layer grid, the tab pages and the option combos of the
' structure form to the form's loading and calculation routines. A mouse-down on the tree stores
' the clicked material's id in p_IdMatSel and its parent's text in CategoriaMaterialeTemp, and the
' context-menu handlers later read those values, so they act on whatever the last press selected.
' Combo, text and tab changes call Calcolo_Calcola, Calcolo_Sfasamento or Calcolo_Trasmittanza so
' results track the inputs. Tab changes are checked first by the changing handler, which can
' cancel entry to the Sfasa page in demo mode, and then the changed handler rebuilds only the page
' being entered.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports c1 = System.Drawing.Color
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi.Elementi

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Every press first resets p_IdMatSel to -1, so a click on empty space leaves the menu
    ''' handlers with no material; a child node then sets the category, the id from its Tag and
    ''' p_SorgenteTree, and gets a tooltip.
    ''' </summary>
    Private Sub TWElencoMateriali_MouseDown(sender As Object, e As MouseEventArgs) Handles TWElencoMateriali.MouseDown
        ' On Error Resume Next

        p_IdMatSel = -1
        ' GetNodeAt returns Nothing when the point is not over a node, so then only the reset
        ' above and the tooltip hide take effect.
        Dim nd As Node = TWElencoMateriali.GetNodeAt(e.X, e.Y)
        SuperToolTip1.Hide()
        If Not nd Is Nothing Then
            ' Nodes without a parent set no selection and no tooltip, yet they still reach the
            ' menu enabling below through their own Tag.
            If Not nd.Parent Is Nothing Then
                CategoriaMaterialeTemp = nd.Parent.Text
                p_IdMatSel = CInt(nd.Tag)
                p_SorgenteTree = True
                ' Negative tags and the "Pacchetti" category get a text-only tooltip with no
                ' database lookup; Or is not short-circuiting, so both tests always run.
                If (CategoriaMaterialeTemp = "Pacchetti" Or nd.Tag < 0) Then
                    Dim newToolTip As New ToolTipInfo()
                    newToolTip.Header.Font = Strumenti.Programma.fontNuovoBold
                    newToolTip.Header.Text = nd.Text
                    newToolTip.BackColor = System.Drawing.Color.WhiteSmoke
                    newToolTip.Body.Font = Strumenti.Programma.fontNuovoPiccolo
                    newToolTip.Body.Text = " " & nd.Text
                    newToolTip.Footer.Font = Strumenti.Programma.fontNuovoPiccolo
                    newToolTip.Footer.Text = My.Resources.Trascina_nella_griglia_per_agg
                    SuperToolTip1.SetToolTip(TWElencoMateriali, newToolTip)
                    SuperToolTip1.ToolTipDuration = 10
                Else
                    ' Non-negative ids load the record (third argument True) so the tooltip can
                    ' list Lambda, M, Ro, DeltaA and DeltaU, each on its own line.
                    Dim mat As New Materiale
                    mat.RetrieveFromId(nomeDb, p_IdMatSel, True)
                    Dim newToolTip As New ToolTipInfo
                    newToolTip.Header.Font = Strumenti.Programma.fontNuovoBold
                    newToolTip.Header.Text = mat.Categoria & " - " & mat.Nome
                    newToolTip.BackColor = c1.WhiteSmoke

                    newToolTip.Body.Font = Strumenti.Programma.fontNuovoPiccolo
                    newToolTip.Body.Text = My.Resources._Lambda & mat.Lambda & " W/mK" & vbCrLf
                    newToolTip.Body.Text &= My.Resources._Magg & mat.M & " % " & vbCrLf
                    newToolTip.Body.Text &= My.Resources._Densità & mat.Ro & " kg/m³" & vbCrLf
                    newToolTip.Body.Text &= My.Resources._Perm_0_49 & mat.DeltaA & vbCrLf
                    newToolTip.Body.Text &= My.Resources._Perm_50_100 & mat.DeltaU
                    ' IIf evaluates both branches; the manufacturer line is added only when
                    ' Produttore is non-empty, so no trailing blank line appears otherwise.
                    newToolTip.Body.Text &= IIf(mat.Produttore <> "", vbCrLf & My.Resources._Produttore & mat.Produttore, "")

                    newToolTip.Footer.Font = Strumenti.Programma.fontNuovoPiccolo
                    newToolTip.Footer.Text = My.Resources.Trascina_il_materiale_nella_gr
                    SuperToolTip1.SetToolTip(TWElencoMateriali, newToolTip)
                    SuperToolTip1.ToolTipDuration = 10
                End If
            End If
            ' The sign of the Tag picks the menu items: a tag of 12 enables these four and
            ' disables delete, -3 does the reverse, and 0 disables all five.
            NuovoToolStripMenuItem.Enabled = nd.Tag > 0
            PreferitoToolStripMenuItem.Enabled = nd.Tag > 0
            ModificaToolStripMenuItem.Enabled = nd.Tag > 0
            RimuoviDaiPreferitiToolStripMenuItem.Enabled = nd.Tag > 0

            EliminaPacchettoToolStripMenuItem.Enabled = nd.Tag < 0 'elimina pacchetto dall’archivio
        End If

    End Sub

    ''' <summary>
    ''' Does nothing unless the last mouse-down captured a positive id; the -1 left by empty or root
    ''' clicks makes it a no-op.
    ''' </summary>
    Private Sub RimuoviDaiPreferitiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RimuoviDaiPreferitiToolStripMenuItem.Click
        ' On Error Resume Next

        If p_IdMatSel > 0 Then clCollezioneMateriali.SetPreferito(nomeDb, p_IdMatSel, False)
    End Sub

    ''' <summary>
    ''' The guard keeps Archivio_ModificaMateriale from being called with the -1 that means no tree
    ''' selection.
    ''' </summary>
    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        ' On Error Resume Next
        If p_IdMatSel = -1 Then
            MsgBox(My.Resources.Seleziona_un_materiale_con_un_, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If

        Archivio_ModificaMateriale(nomeDb, p_IdMatSel)
    End Sub

    ''' <summary>
    ''' Recalculates with False on every month change, including changes made in code.
    ''' </summary>
    Private Sub cmbToolMese_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbToolMese.SelectedIndexChanged
        Calcolo_Calcola(False)
    End Sub

    Private Sub cmbAnno_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbAnno.SelectedIndexChanged
        PicTrasmittanza.Refresh()
    End Sub

    ''' <summary>
    ''' The Tag is set before showing, so the floating sort panel opens already marked with
    ''' "Archivio"; it is anchored 16 pixels left of the text box's right edge, just below it.
    ''' </summary>
    Private Sub txtCercaMateriali_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtCercaMateriali.ButtonCustom2Click
        ' On Error Resume Next
        floatOrdinaMateriale.Tag = "Archivio"
        floatOrdinaMateriale.Show(txtCercaMateriali, txtCercaMateriali.Width - 16, txtCercaMateriali.Height)
    End Sub

    ''' <summary>
    ''' Empties the search text and reloads, the same two steps btnFind uses with a row's material
    ''' name.
    ''' </summary>
    Private Sub txtCercaMateriali_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCercaMateriali.ButtonCustomClick
        txtCercaMateriali.Text = ""
        Materiali_Carica()
    End Sub

    Private Sub txtCercaMateriali_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaMateriali.KeyDown
        If e.KeyCode = Keys.Enter Then Materiali_Carica()

    End Sub

    ''' <summary>
    ''' Bound to SelectionChangeCommitted, which fires only for user picks, so the SelectedIndex
    ''' assignments made when the structure type changes do not trigger a second recalculation here.
    ''' </summary>
    Private Sub ComboDisposizione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDisposizione.SelectionChangeCommitted
        Calcolo_Calcola(False)
    End Sub

    ''' <summary>
    ''' Reconfigures the dependent controls for the chosen structure type, then recalculates and
    ''' refreshes the cost panel.
    ''' </summary>
    Private Sub ComboCategoria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        ' On Error Resume Next

        cmbNorme.Enabled = True
        ' Restores the three-item list when a previous "Copertura" left only two, so that index 1
        ' below means "Verticale" again.
        If cmbDisposizione.Items.Count <> 3 Then
            cmbDisposizione.BeginUpdate()
            cmbDisposizione.Items.Clear()
            cmbDisposizione.Items.Add("Orizzontale")
            cmbDisposizione.Items.Add("Verticale")
            cmbDisposizione.Items.Add("Inclinata")
            cmbDisposizione.EndUpdate()
        End If
        PanelArea.Visible = False
        Dim visDisposizione As Boolean = cmbTipo.Text = "Copertura"
        lblDisposizione.Visible = visDisposizione
        cmbDisposizione.Visible = visDisposizione
        ' The two Enabled = True lines just below are overwritten at once, so the colour controls
        ' end up enabled only for "Parete" or "Copertura".
        Dim visColore As Boolean = cmbTipo.Text = "Parete" Or visDisposizione
        lblColore.Enabled = True
        cmbColore.Enabled = True
        lblColore.Enabled = visColore
        cmbColore.Enabled = visColore

        ' Each case chooses the Disposizione index and fills cmbDisperdeVerso for its opaque
        ' subtype; only "Porta" shows PanelArea.
        Select Case cmbTipo.Text
            Case "Parete"
                cmbDisposizione.SelectedIndex = 1
                riempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_OPACA.parete)
                ' "Parete" fixes cmbAmbienteConfinante_11300 at index 1 and locks it, while
                ' "Pavimento" and "Soffitto" set index 0 and unlock it; other types leave it as it
                ' was.
                cmbAmbienteConfinante_11300.SelectedIndex = 1
                cmbAmbienteConfinante_11300.Enabled = False
            Case "Porta"
                cmbDisposizione.SelectedIndex = 1
                cmbColore.SelectedIndex = -1
                PanelArea.Visible = True
                riempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_OPACA.E_PORTE)
            Case "Cassonetto"
                cmbDisposizione.SelectedIndex = 1
                cmbColore.SelectedIndex = -1
                riempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_OPACA.cassonetto)
            Case "Vetro"
                cmbDisposizione.SelectedIndex = 1
                cmbColore.SelectedIndex = -1
                riempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE)
            Case "Pavimento", "Soffitto"
                cmbDisposizione.SelectedIndex = 0
                cmbColore.SelectedIndex = -1
                If cmbTipo.Text = "Soffitto" Then
                    riempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_OPACA.soffitto)
                Else
                    riempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_OPACA.pavimento)
                End If
                cmbAmbienteConfinante_11300.SelectedIndex = 0
                cmbAmbienteConfinante_11300.Enabled = True
            ' With two items, index 0 is "Orizzontale" and index 1 is "Inclinata", unlike the
            ' three-item list used by the other types.
            Case "Copertura"
                If cmbDisposizione.Items.Count <> 2 Then
                    cmbDisposizione.BeginUpdate()
                    cmbDisposizione.Items.Clear()
                    cmbDisposizione.Items.Add("Orizzontale")
                    cmbDisposizione.Items.Add("Inclinata")
                    cmbDisposizione.EndUpdate()
                End If
                cmbDisposizione.SelectedIndex = 0

                riempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_OPACA.copertura)
            ' Any type text not listed falls back to riempiComboVerso with no arguments.
            Case Else
                riempiComboVerso()
        End Select
        ImponiBtrg()

        ' Places chkRiuso 5 pixels after whichever combo is visible, so it moves when Disposizione
        ' hides.
        If cmbDisposizione.Visible Then
            chkRiuso.Left = cmbDisposizione.Left + cmbDisposizione.Width + 5
        Else
            chkRiuso.Left = cmbTipo.Left + cmbTipo.Width + 5
        End If

        Calcolo_Calcola(False)
        mostraNascondiPannelloComputo()
    End Sub

    ''' <summary>
    ''' Syncs panels, ribbons and the title with the selected page, and builds that page's content
    ''' on entry.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdvMain.SelectedIndexChanged
        ' On Error Resume Next

        If e.GetType.Name = "KeyEventArgs" Then Exit Sub


        ' The right panel collapses when none of the three checks is ticked, when
        ' VisualizzaComeCERTIFICATORE is set, or when ModalitàVeloce is set; with chkIgro ticked
        ' and both flags off, the inner test is True, "= False" gives False, and the panel stays
        ' open.
        SplitContainerRight.Panel2Collapsed = (Not (chkIgro.Checked = False And chkTrasmittanza.Checked = False And chkSfasa.Checked = False) And Not VisualizzaComeCERTIFICATORE) = False Or ModalitàVeloce

        PanelIgro.Visible = True
        PanelVerifica.Visible = chkTrasmittanza.Checked = True Or chkSfasa.Checked = True Or chkIgro.Checked = True
        RibbonBarGeometria.Enabled = (TabControlAdvMain.SelectedTab Is TabPageAdvGeometria) Or (TabControlAdvMain.SelectedTab Is TabPageAdvCAM)
        RibbonBarGeometria.Visible = RibbonBarGeometria.Enabled
        ' The title is rebuilt on every tab change from type, name and the verso text.
        Me.Text = cmbTipo.Text & ": " & txtNome.Text & " [verso: " & cmbDisperdeVerso.Text & "]"
        ' Indexes 0 and 1 are handled by position; index 3 also checks the page name before
        ' computing, and index 2 does nothing here.
        Select Case TabControlAdvMain.SelectedIndex
            Case 0
                Immagine_Anteprima(txtImmagineAlternativa.Text)
            Case 1
                Calcolo_Calcola(True)
                Struttura_SistemaRighe()
            Case 2
            Case 3
                If TabControlAdvMain.SelectedTab.Name.ToLower = "TabPageAdvSfasa".ToLower Then
                    LeggiInterfaccia()
                    Calcolo_Sfasamento()
                    ' NaN in either result triggers a warning, but the grid is still resized
                    ' below.
                    If Double.IsNaN(p_sfasamento) Or Double.IsNaN(p_attenuazione) Then
                        MsgBox(My.Resources.Errore_durante_il_calcolo_cont, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    End If
                    ' Columns 2 and 3 get 80 pixels each and column 1 takes the rest less 2; a
                    ' grid 500 wide gives column 1 338.
                    foglioSfasamento.ColWidths.SetSize(2, 80)
                    foglioSfasamento.ColWidths.SetSize(3, 80)
                    foglioSfasamento.ColWidths.SetSize(1, foglioSfasamento.GridBounds.Width - 80 - 80 - 2)

                End If
        End Select
        ' These checks compare page objects, so they apply whatever index the page has.
        If TabControlAdvMain.SelectedTab Is TabPageAdvDisegno Then DisegnaAnteprima()
        If TabControlAdvMain.SelectedTab Is TabPageAdvAcustica Then Acustica_creaInterfaccia()

        If TabControlAdvMain.SelectedTab Is TabPageAdvRC Then
            ' Unless the user's own schema is ticked, the structure is simulated with
            ' INDETERMINATO before the calculation nodes are generated.
            If chkOrario_SchemaUtente.Checked = False Then MotoreOrario_SimulaStruttura(Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO)
            generaNodiDiCalcolo()
        End If
        ' The tree is loaded only on the first visit to index 1 while it is still empty; the glass
        ' setup runs only then.
        If TabControlAdvMain.SelectedIndex = 1 And TWElencoMateriali.Nodes.Count = 0 Then
            Materiali_Carica()
            If Struttura_isVetro(False) Then initFormPerVetro()
        End If
        If TabControlAdvMain.SelectedTab Is TabPageAdvDocumenti Then
            Interfaccia_CreaDocumentiAssociati()
            CtrDocs1.Mostra(IDStruttura, nomeDb, Documenti.E_ELEMENTO.E_OPACHE)
        End If
        If TabControlAdvMain.SelectedTab Is TabPageAdvCAM Then
            Struttura_SistemaRighe()
        End If

        ' Ribbons are updated last, after every page-specific step.
        sistemaRibbons()
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for items it is attached to with AddHandler; it swaps
    ''' the current row's material for the one whose id is in the sender's Tag and keeps the row's
    ''' column 2 value.
    ''' </summary>
    Private Sub menuMaterialeClick(sender As Object, e As EventArgs)
        ' On Error Resume Next

        Dim idm As Integer = sender.tag
        ' Column 2 is read before the rows are removed, since removal discards it.
        Dim s As Double = foglio(foglio.CurrentCell.RowIndex, 2).CellValue

        ' RemoveRange with the same start and end removes one row, and both grids lose the same
        ' index so they stay aligned.
        foglioCAM.Rows.RemoveRange(foglio.CurrentCell.RowIndex, foglio.CurrentCell.RowIndex)
        foglio.Rows.RemoveRange(foglio.CurrentCell.RowIndex, foglio.CurrentCell.RowIndex)
        Dim tmpmat As New Materiale
        tmpmat.RetrieveFromId(nomeDb, idm, False)
        ' Id > 0 means the lookup found a record; otherwise the row stays removed and nothing is
        ' inserted.
        If tmpmat.Id > 0 Then
            Materiale_Aggiungi(foglio.CurrentCell.RowIndex, tmpmat, False, False)
            foglio(foglio.CurrentCell.RowIndex, 2).CellValue = s
            ' Puts the saved value back, then lets Struttura_AggiornaRiga recompute the row from
            ' it.
            Struttura_AggiornaRiga(foglio.CurrentCell.RowIndex, s, False)
        End If

    End Sub

    ''' <summary>
    ''' A right-click reads column 8 and column 22 of the row under the pointer, and a non-empty
    ''' column 22 expands that category; any other button clears the grid's context menu.
    ''' </summary>
    Private Sub foglio_MouseUp(sender As Object, e As MouseEventArgs) Handles foglio.MouseUp
        ' On Error Resume Next


        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim pt As New Point(e.X, e.Y)
            Dim r As Integer, c As Integer
            foglio.PointToRowCol(pt, r, c)
            Dim s As Single = foglio(r, 8).CellValue
            Dim n As String = foglio(r, 22).Text
            If n <> "" Then
                Struttura_EstraiMaterialiDaCategoria(n, s)
            End If
        Else
            foglio.ContextMenuStrip = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Opens the editor with id 0, pre-filled with the category of the last tree click, and reloads
    ''' the tree only if the dialog reports an inserted id.
    ''' </summary>
    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoToolStripMenuItem.Click
        ' On Error Resume Next

        Using frm As New Archivi.frm_Materiale(progettoCorrente, nomeDb, 0, FolderTemp)
            frm.Categoria = CategoriaMaterialeTemp
            frm.PreparaPerNuovo()
            frm.ShowDialog()
            If frm.idUltimoMaterialeInserito <> 0 Then Materiali_Carica()
        End Using
    End Sub

    ''' <summary>
    ''' A set p_EsciSubito or a non-empty Tag skips the whole handler; otherwise "N", "NW" and "NE"
    ''' untick chkSfasa, every other text ticks it, and sfasamento is recomputed.
    ''' </summary>
    Private Sub cmbOrientamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbOrientamento.SelectedIndexChanged
        ' On Error Resume Next
        If p_EsciSubito Then Exit Sub
        If cmbOrientamento.Tag <> "" Then Exit Sub
        If chkMuroTrombe.Checked Then MuroTrombe_ControlloOrientamento()

        ' Index 0 disables the colour combo; any later orientation enables it.
        cmbColore.Enabled = cmbOrientamento.SelectedIndex > 0
        Select Case cmbOrientamento.Text
            Case "N", "NW", "NE"
                chkSfasa.Checked = False
            Case Else
                chkSfasa.Checked = True
        End Select
        Calcolo_Sfasamento()
    End Sub

    Private Sub cmbColore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbColore.SelectedIndexChanged
        ' Same Tag rule as the orientation combo: a non-empty Tag suppresses the recalculation.
        If cmbColore.Tag = "" Then Calcolo_Sfasamento()
    End Sub

    Private Sub cmbComune_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbComune.KeyDown
        ' On Error Resume Next

        If e.KeyCode = Keys.Enter Then Struttura_CercaComune(False, True)
    End Sub

    ''' <summary>
    ''' After recomputing, a p_DeltaTMax of 0 prompts the user, and only a Yes runs the town
    ''' calculation before limits and boundary conditions are refreshed.
    ''' </summary>
    Private Sub cmbComune_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbComune.SelectedIndexChanged
        ' On Error Resume Next

        Calcolo_Sfasamento()
        If p_DeltaTMax = 0 Then
            If MsgBox(My.Resources.Attenzione_il_comune_che_hai_s, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Calcolo_CalcolaComune()
            End If
        End If
        Controllo_Comune_Limiti()
        Calcolo_ricalcolaCondizioniContorno(True)
        PicTrasmittanza.Refresh()
    End Sub

    Private Sub TabControlAdv2_SelectedIndexChanged1(sender As Object, e As EventArgs) Handles TabControlAdvGlaser.SelectedIndexChanged
        ' Pending window messages are processed before the recalculation starts.
        Application.DoEvents()

        Calcolo_Calcola(False)
    End Sub

    Private Sub btnColore_Click(sender As Object, e As EventArgs) Handles btnColore.Click
        ' On Error Resume Next

        Using cd As New ColorDialog
            ' The dialog starts from the current button colour; Cancel leaves the button
            ' unchanged.
            cd.Color = btnColore.BackColor
            If cd.ShowDialog() = DialogResult.OK Then btnColore.BackColor = cd.Color
        End Using

    End Sub

    Private Sub txtAngolo_TextChanged(sender As Object, e As EventArgs) Handles txtAngolo.TextChanged
        ' Recalculates on every keystroke, including partial or empty text.
        Calcolo_Trasmittanza()
    End Sub

    Private Sub btnNuova_copertina_Click(sender As Object, e As EventArgs) Handles btnNuova_copertina.Click
        Immagine_Chiedi()
    End Sub

    Private Sub btnEliminaCopertina_Click(sender As Object, e As EventArgs) Handles btnEliminaCopertina.Click
        ' On Error Resume Next
        txtImmagineAlternativa.Text = ""
        ' Clears the path, the image and the preview, passing the same empty path to the preview
        ' routine.
        pctImmagine.Image = Nothing
        Immagine_Anteprima("")
    End Sub

    Private Sub btnModifica_Copertina_Click(sender As Object, e As EventArgs) Handles btnModifica_Copertina.Click
        ' On Error Resume Next

        If IO.File.Exists(txtImmagineAlternativa.Text) Then
            ' Process.Start opens the file with the program the system associates with it; a
            ' missing file only shows a message.
            Process.Start(txtImmagineAlternativa.Text)
        Else
            MsgBox(My.Resources.Il_file_richiesto_non_esiste0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' The acoustic page is saved before any switch away from it; entry to the Sfasa page is
    ''' cancelled in demo mode, so the changed handler never builds it there.
    ''' </summary>
    Private Sub TabControlAdvMain_SelectedIndexChanging(sender As Object, args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlAdvMain.SelectedIndexChanging
        ' On Error Resume Next

        If TabControlAdvMain.SelectedTab Is TabPageAdvAcustica Then ctrAcustica1.Registra()
        If TabControlAdvMain.TabPages(args.NewSelectedIndex) Is TabPageAdvSfasa Then
            If Strumenti.Programma.VersioneDEMO Then
                MsgBox(My.Resources.Questa_funzione_non_è_disponib, MsgBoxStyle.Information, My.Resources.Versione_Dimostrativa)
                args.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

    Private Sub foglio_CurrentCellChanged(sender As Object, e As EventArgs) Handles foglio.CurrentCellChanged
        ' Runs AbilitaTasti on both cell events so the buttons follow the current cell.
        AbilitaTasti()
    End Sub

    Private Sub btnFind_Click(sender As Object, e As EventArgs) Handles btnFind.Click
        ' On Error Resume Next

        Dim r As Integer = foglio.CurrentCell.RowIndex
        ' r > 0 skips row 0; And is not short-circuiting, so column 1 of row 0 is still read.
        If r > 0 And foglio(r, 1).Text <> "" Then
            txtCercaMateriali.Text = foglio(r, 1).Text.Trim
            Materiali_Carica()
        End If
    End Sub

    Private Sub foglio_CurrentCellMoved(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovedEventArgs) Handles foglio.CurrentCellMoved
        AbilitaTasti()
    End Sub

End Class
