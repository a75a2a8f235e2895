' Handles the user events of a control that shows a tree of buildings, plants and generators
' (AdvTree1) beside a searchable archive list of generators (AdvTree2) in a collapsible panel. The
' tree's context menu is prepared in ContextMenuStrip1_Opening, which stores a node-name code in
' ContextMenuStrip1.Tag; the item click handlers then read that Tag to choose the action. The
' archive data lives in pGeneratori, which is filled either by the background worker or directly
' by the search and favourites handlers, and each filter change redraws it through
' ArchivioGeneratori_Mostra. Events from CtrGestioneGeneratori1 first select the matching tree
' node by GUID and then reuse the same actions or raise this control's own events. The isInit flag
' stops the splitter handlers from recording positions that this code sets itself.
Imports System.ComponentModel
Imports ArchiviUI
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl


    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Any failure while loading or clearing is skipped silently. The list is built apart, from
        ' the search text and favourites flag read on the UI thread (the argument), and handed over
        ' when the load is done.
        On Error Resume Next
        Dim generatori As New Archivi.Elementi.clCollezioneGeneratori
        generatori.retrieveFromDBFast(Programma.Nome_db, e.Argument(0), Archivi.Elementi.clCollezioneGeneratori.E_SORT.DATA_MODIFICA, e.Argument(1))


        ' Every loaded item has these four text fields blanked and, below, its Dati0, Dati30 and
        ' DatiACS set to Nothing, so the list handed back never carries those values.
        generatori.ForEach(Sub(p) p.PompaCalore = "")
        generatori.ForEach(Sub(p) p.GUID = "")
        generatori.ForEach(Sub(p) p.Codice = "")
        generatori.ForEach(Sub(p) p.Programma = "")


        generatori.ForEach(Sub(p) p.Dati0 = Nothing)
        generatori.ForEach(Sub(p) p.Dati30 = Nothing)
        generatori.ForEach(Sub(p) p.DatiACS = Nothing)
        e.Result = generatori

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' A list that the favourites or search handlers loaded meanwhile is newer, and stays.
        If pGeneratori Is Nothing Then pGeneratori = e.Result
    End Sub

    ''' <summary>
    ''' The star icon follows the check state, and the list is then reloaded on the UI thread with
    ''' the current search text. Because pGeneratori is no longer Nothing afterwards, a background
    ''' result that arrives later is discarded.
    ''' </summary>
    Private Sub chkPreferiti_CheckedChanged(sender As Object, e As EventArgs) Handles chkPreferiti.CheckedChanged
        If CType(sender, CheckBox).Checked Then
            btnPreferiti.Image = Archivi.My.Resources.Resources.preferiti2_16
        Else
            btnPreferiti.Image = Archivi.My.Resources.Resources.preferiti_16
        End If

        ' A new collection replaces the old one rather than adding to it, so no entries from an
        ' earlier query remain.
        pGeneratori = New Archivi.Elementi.clCollezioneGeneratori
        pGeneratori.retrieveFromDBFast(Programma.Nome_db, txtCercaGenerale.Text, Archivi.Elementi.clCollezioneGeneratori.E_SORT.DATA_MODIFICA, chkPreferiti.Checked)

        ArchivioGeneratori_Mostra()
    End Sub
    Private Sub txtCercaGenerale_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaGenerale.KeyDown
        ' Only Enter starts a search. It runs the same query as the favourites handler, so each of
        ' the two filters keeps the other's current value.
        If e.KeyCode = Keys.Enter Then
            pGeneratori = New Archivi.Elementi.clCollezioneGeneratori
            pGeneratori.retrieveFromDBFast(Programma.Nome_db, txtCercaGenerale.Text, Archivi.Elementi.clCollezioneGeneratori.E_SORT.DATA_MODIFICA, chkPreferiti.Checked)
            ArchivioGeneratori_Mostra()
        End If
    End Sub
    Private Sub ExpandableSplitter1_ExpandedChanged(sender As Object, e As ExpandedChangeEventArgs) Handles ExpandablePanelArchivio.ExpandedChanged
        On Error Resume Next
        ' The method stops here while no list has been loaded yet, for example before the
        ' background worker has finished.
        If pGeneratori Is Nothing Then
            Exit Sub
        End If
        Application.DoEvents()
        ' The archive tree is filled only when it is still empty and there is data to show, so
        ' reopening the panel does not rebuild it.
        If AdvTree2.Nodes.Count = 0 And pGeneratori.Count > 0 Then
            ArchivioGeneratori_Mostra()
        End If

        ' On expand, the main splitter is first set to SplitContainer1's width and then widened by
        ' Panel1's width. isInit is set meanwhile, so the SplitterMoved handlers do not store
        ' these intermediate values. The stored SplitContainer1 distance is applied again once the
        ' main splitter has moved.
        If CType(sender, ExpandablePanel).Expanded Then
            SplitContainer1.SplitterDistance = pSplitter1Position
            SplitContainerMain.SplitterDistance = SplitContainer1.Width
            isInit = True
            SplitContainerMain.SplitterDistance += SplitContainer1.Panel1.Width
            SplitContainer1.SplitterDistance = pSplitter1Position
            isInit = False
            ExpandablePanelArchivio.Height = SplitContainer1.Panel1.Height
        Else
            ' On collapse, the current distance is saved first, because
            ' SplitContainer1_SplitterMoved ignores moves while the panel is collapsed. For
            ' example, with SplitContainer1 400 wide and Panel1 250 wide, the main splitter goes
            ' to 400 and then to 150, and SplitContainer1 keeps 35 pixels for the collapsed
            ' header.
            pSplitter1Position = SplitContainer1.SplitterDistance
            SplitContainerMain.SplitterDistance = SplitContainer1.Width
            isInit = True
            SplitContainerMain.SplitterDistance -= SplitContainer1.Panel1.Width
            SplitContainer1.SplitterDistance = 35
            isInit = False
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As EventArgs) Handles btnArchivio.Click
        On Error Resume Next

        ' The archive dialog opens modally and not in selection mode. After it closes, the current
        ' pGeneratori is redrawn but not reloaded from the database.
        Dim newGen As New frmGeneratoriNew(, , , , , , False)
        newGen.StoSelezionandoGeneratore = False
        newGen.ShowDialog()

        ArchivioGeneratori_Mostra()
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        ' Nodes whose names start with "_FISC" are generators, and their deletion is left to the
        ' EliminaGeneratore event. Other nodes are dispatched on the one-letter Tag set when the
        ' menu opened, with T, F and E all going to PannelloElimina.
        If Not AdvTree1.SelectedNode.Name.StartsWith("_FISC") Then
            On Error Resume Next
            Select Case ContextMenuStrip1.Tag
                Case "A"
                    AccumuloElimina()
                Case "U"
                    UTAElimina()
                Case "T"
                    PannelloElimina()
                Case "F"
                    PannelloElimina()
                Case "C"
                    CentraleElimina()
                Case "E"
                    PannelloElimina()
                Case Else
                    MsgBox(My.Resources.Elemento_non_eliminabile, vbInformation, My.Resources.Attenzione)
            End Select
        Else
            RaiseEvent EliminaGeneratore()
        End If
    End Sub

    ''' <summary>
    ''' Opening enables move up and move down only on generator nodes, and the host reorders the
    ''' generators when these events are raised.
    ''' </summary>
    Private Sub PrimaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrimaToolStripMenuItem.Click
        RaiseEvent SuGeneratore()
    End Sub
    Private Sub DopoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DopoToolStripMenuItem.Click
        RaiseEvent GiuGeneratore()
    End Sub

    ''' <summary>
    ''' Duplicating uses the same dispatch as deleting. The menu item is hidden on generator nodes,
    ''' but if it runs on one, the DuplicaGeneratore event is raised.
    ''' </summary>
    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        On Error Resume Next
        If Not AdvTree1.SelectedNode.Name.StartsWith("_FISC") Then

            Select Case ContextMenuStrip1.Tag
                Case "A"
                    AccumuloDuplica()
                Case "U"
                    UTADuplica()
                Case "T"
                    PannelloDuplica()
                Case "F"
                    PannelloDuplica()
                Case "C"
                    CentraleDuplica()
                Case "E"
                    PannelloDuplica()
                Case Else
                    MsgBox(My.Resources.Elemento_non_duplicabile, vbInformation, My.Resources.Attenzione)
            End Select
        Else
            RaiseEvent DuplicaGeneratore()
        End If

    End Sub

    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoToolStripMenuItem.Click
        On Error Resume Next

        Dim ss00 As E_COSA_HO_SELEZIONATO = E_COSA_HO_SELEZIONATO.GENERATORE
        GetSelezione(ss00)

        ' Each creation path first shows the save and cancel panel. The three panel kinds, T, F
        ' and E, differ only in which flag of PannelloNuovo is True. Any other Tag, including a
        ' full "_FISC" node name, falls through to the new-generator item.
        Select Case ContextMenuStrip1.Tag
            Case "A"
                Visualizza_Panel_Registra_Annulla()
                AccumuloNuovo()
            Case "U"
                Visualizza_Panel_Registra_Annulla()
                UTANuova()
            Case "T"
                Visualizza_Panel_Registra_Annulla()
                PannelloNuovo(True)
            Case "F"
                Visualizza_Panel_Registra_Annulla()
                PannelloNuovo(False, True)
            Case "E"
                Visualizza_Panel_Registra_Annulla()
                PannelloNuovo(False, False, True)

            Case "C"
                Visualizza_Panel_Registra_Annulla()
                CentraleTermicaNuova()
            Case Else
                NuovoGeneratoreToolStripMenuItem.PerformClick()
        End Select
    End Sub

    Private Sub NuovoGeneratoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoGeneratoreToolStripMenuItem.Click
        On Error Resume Next

        ' The target plant node is chosen from the selection. A building node ("X") uses its first
        ' child, a plant node ("C") is used as is, and a generator node ("_FISC") uses its parent.
        ' Any other name leaves the selected node itself as the target.
        Dim myNodoCentrale As Node = AdvTree1.SelectedNode


        Dim ss00 As E_COSA_HO_SELEZIONATO = E_COSA_HO_SELEZIONATO.GENERATORE
        GetSelezione(ss00)

        If AdvTree1.SelectedNode.Name.StartsWith("X") Then
            'siamo sullo stabile, prendiamo il primo nodo! (CENTRALE)
            myNodoCentrale = If(myNodoCentrale.Nodes.Count > 0, myNodoCentrale.Nodes(0), Nothing)

            If myNodoCentrale Is Nothing Then
                'non esiste centrale
                MsgBox(My.Resources.Devi_aggiungere_le_centrali, vbExclamation, My.Resources.Attenzione)
                Exit Sub
            End If
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("C") Then
            'la centrale è già selezionata
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("_FISC") Then
            myNodoCentrale = myNodoCentrale.Parent
        End If

        ss00 = E_COSA_HO_SELEZIONATO.GENERATORE
        GetSelezione(ss00)


        ' The plant node's Tag is the index into pEdificio.CentraliTermiche, and the plant's
        ' service chooses the Nuovo_Generatore flags. HCW passes (False, True), H and C pass
        ' (True), and W uses the defaults. Any other service creates nothing.
        Select Case pEdificio.CentraliTermiche(CType(myNodoCentrale.Tag, Integer)).Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                Nuovo_Generatore(False, True)
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                Nuovo_Generatore(True)
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Nuovo_Generatore(True)
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Nuovo_Generatore()

        End Select


    End Sub

    Private Sub cmbTipoGeneratore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        On Error Resume Next
        ' The cooling-only flag is reset first so that every index except 4 clears it. Indexes 3
        ' and 4 both select heat pumps, and an index outside 0 to 4 leaves TipoDiGeneratore
        ' unchanged.
        pSoloRaffrescamento = False
        Select Case cmbTipoGeneratore.SelectedIndex
            Case 0 : TipoDiGeneratore = frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE
            Case 1 : TipoDiGeneratore = frmGeneratoriNew.E_TIPO_GENERATORE.SCAMBIATORE
            Case 2 : TipoDiGeneratore = frmGeneratoriNew.E_TIPO_GENERATORE.TELERISCALDAMENTO
            Case 3 : TipoDiGeneratore = frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
            Case 4 : TipoDiGeneratore = frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE : pSoloRaffrescamento = True
        End Select
        ArchivioGeneratori_Mostra()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        Dim myNodo As Node = AdvTree1.SelectedNode
        ' For generator nodes the Tag holds the full node name; for every other node it holds only
        ' the first letter. The click handlers above switch on exactly these values.
        If myNodo.Name.StartsWith("_FISC") Then
            NuovoToolStripMenuItem.Visible = False
            NuovoGeneratoreToolStripMenuItem.Visible = True
            EliminaToolStripMenuItem.Enabled = True
            PrimaToolStripMenuItem.Enabled = True
            DopoToolStripMenuItem.Enabled = True
            DuplicaToolStripMenuItem.Visible = False
            ContextMenuStrip1.Tag = myNodo.Name
        Else
            NuovoToolStripMenuItem.Visible = True
            NuovoGeneratoreToolStripMenuItem.Visible = myNodo.Name.StartsWith("C")
            EliminaToolStripMenuItem.Enabled = True
            PrimaToolStripMenuItem.Enabled = False
            DopoToolStripMenuItem.Enabled = False
            DuplicaToolStripMenuItem.Visible = True
            ContextMenuStrip1.Tag = myNodo.Name.Substring(0, 1)
        End If
    End Sub

    ''' <summary>
    ''' The archive tree refuses drops in all three drag events, so nothing can be dragged onto it.
    ''' </summary>
    Private Sub AdvTree2_DragEnter(sender As Object, e As DragEventArgs) Handles AdvTree2.DragEnter
        e.Effect = DragDropEffects.None
    End Sub
    Private Sub AdvTree2_DragOver(sender As Object, e As DragEventArgs) Handles AdvTree2.DragOver
        e.Effect = DragDropEffects.None
    End Sub
    Private Sub AdvTree2_DragDrop(sender As Object, e As DragEventArgs) Handles AdvTree2.DragDrop
        e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only where it is attached elsewhere. It acts
    ''' only on nodes whose names start with "W", whose Tag is passed to GetBolletta as the
    ''' category.
    ''' </summary>
    Private Sub ctrBolletta_Aggiorna(sender As Object, e As EventArgs)
        On Error Resume Next
        Dim myNodo As Node = AdvTree1.SelectedNode
        If myNodo Is Nothing Then
            Exit Sub
        End If

        If Not myNodo.Name.StartsWith("W") Then
            Exit Sub
        End If

        Dim cat As Integer = myNodo.Tag

        Dim bollette As Archivi.DIAGNOSI.clBollette = ClGlobal.edificio.GetBolletta(cat)

        AdvTree1.BeginUpdate()
        ' The second cell is removed and a new one appended, so the node needs at least two cells,
        ' and the new cell ends up last. It shows the first bill's cost in N2 format, for example
        ' 1234.5 becomes 1,234.50 € or 1.234,50 € depending on the current culture, or an empty
        ' text when there are no bills.
        myNodo.Cells.RemoveAt(1)

        If bollette.Count = 0 Then
            myNodo.Cells.Add(New Cell(""))
        Else
            myNodo.Cells.Add(New Cell(bollette.Costo(0).ToString("N2") & " €"))
        End If
        AdvTree1.EndUpdate()

    End Sub

    Private Sub btnPreferiti_Click(sender As Object, e As EventArgs) Handles btnPreferiti.Click
        ' This only flips the check box; the reload happens in chkPreferiti_CheckedChanged.
        chkPreferiti.Checked = Not chkPreferiti.Checked
    End Sub

    Private Sub btnFiltro_H_Click(sender As Object, e As EventArgs) Handles btnFiltro_H.Click, btnFiltro_HW.Click, btnFiltro_W.Click, btnFiltro_C.Click, btnFiltro_HC.Click, btnFiltro_HCW.Click
        ' The six service buttons act as a radio group that may also be left empty. Clicking the
        ' checked button unchecks it and removes the filter; clicking another clears all six and
        ' checks only the sender. The list is redrawn in either case.
        If CType(sender, ButtonItem).Checked Then
            CType(sender, ButtonItem).Checked = False
        Else
            btnFiltro_H.Checked = False
            btnFiltro_HW.Checked = False
            btnFiltro_W.Checked = False
            btnFiltro_C.Checked = False
            btnFiltro_HC.Checked = False
            btnFiltro_HCW.Checked = False
            Select Case True
                Case sender Is btnFiltro_H : btnFiltro_H.Checked = True
                Case sender Is btnFiltro_HW : btnFiltro_HW.Checked = True
                Case sender Is btnFiltro_W : btnFiltro_W.Checked = True
                Case sender Is btnFiltro_C : btnFiltro_C.Checked = True
                Case sender Is btnFiltro_HC : btnFiltro_HC.Checked = True
                Case sender Is btnFiltro_HCW : btnFiltro_HCW.Checked = True
            End Select
        End If


        ArchivioGeneratori_Mostra()
    End Sub
    Private Sub SplitContainerMain_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerMain.SplitterMoved
        ' Only moves made by the user are recorded, since code that sets the splitter raises
        ' isInit first.
        If isInit Then Exit Sub
        pSplitterMainPosition = sender.SplitterDistance
    End Sub

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved
        If isInit Then Exit Sub
        ' Moves are ignored while the panel is collapsed, so the 35-pixel collapsed distance never
        ' becomes the restore point.
        If Me.ExpandablePanelArchivio.Expanded = False Then Exit Sub
        pSplitter1Position = sender.SplitterDistance
    End Sub
    Private Sub ev_nuovoGeneratore(ByVal h As Boolean, ByVal c As Boolean, ByVal guidcentrale As String) Handles CtrGestioneGeneratori1.ev_nuovoGeneratore
        Dim trovato = False
        ' Only the second tree level, plants under buildings, is searched, and the first node
        ' whose name contains the GUID is selected. If no node matches, the selection stays as it
        ' was, yet the GUID is still stored and a generator is still created.
        For i = 0 To AdvTree1.Nodes.Count - 1
            For j = 0 To AdvTree1.Nodes(i).Nodes.Count - 1
                If AdvTree1.Nodes(i).Nodes(j).Name.Contains(guidcentrale) Then
                    AdvTree1.SelectedNode = AdvTree1.Nodes(i).Nodes(j)
                    trovato = True
                    Exit For
                End If
            Next
            If trovato Then
                Exit For
            End If
        Next

        pGUIDCentraleSelezionata = guidcentrale
        Nuovo_Generatore(h, c)
    End Sub
    Private Sub ev_nuovaCentrale() Handles CtrGestioneGeneratori1.ev_nuovaCentrale
        CentraleTermicaNuova()
    End Sub

    Private Sub ev_su(ByVal guidgeneratore As Object) Handles CtrGestioneGeneratori1.ev_su
        selezionaNodoGeneratore(guidgeneratore)
        RaiseEvent SuGeneratore()
    End Sub

    Private Sub ev_giu(ByVal guidgeneratore As Object) Handles CtrGestioneGeneratori1.ev_giu
        selezionaNodoGeneratore(guidgeneratore)
        RaiseEvent GiuGeneratore()
    End Sub

    Private Sub ev_duplica() Handles CtrGestioneGeneratori1.ev_duplicaCentrale
        CentraleDuplica()
    End Sub

    Private Sub ev_eliminaCentrale() Handles CtrGestioneGeneratori1.ev_eliminaCentrale
        CentraleElimina()
    End Sub

    Private Sub ev_eliminaGeneratore(ByVal guidgeneratore As String) Handles CtrGestioneGeneratori1.ev_eliminaGeneratore
        selezionaNodoGeneratore(guidgeneratore)
        RaiseEvent EliminaGeneratore()
    End Sub
    ''' <summary>
    ''' The search goes one level deeper, to generators under plants under buildings, and stops at
    ''' the first name containing the GUID. If nothing matches, the selection is unchanged, so the
    ''' event raised next acts on whatever node was selected before.
    ''' </summary>
    Private Sub selezionaNodoGeneratore(ByVal guidgeneratore As String)
        Dim trovato = False
        For k = 0 To AdvTree1.Nodes.Count - 1
            For i = 0 To AdvTree1.Nodes(k).Nodes.Count - 1
                For j = 0 To AdvTree1.Nodes(k).Nodes(i).Nodes.Count - 1
                    If AdvTree1.Nodes(k).Nodes(i).Nodes(j).Name.Contains(guidgeneratore) Then
                        AdvTree1.SelectedNode = AdvTree1.Nodes(k).Nodes(i).Nodes(j)
                        trovato = True
                        Exit For
                    End If
                Next
                If trovato Then
                    Exit For
                End If
            Next
            If trovato Then
                Exit For
            End If
        Next
    End Sub


    Private Sub pSolareFoto20141_CreaImpiantoCompleto(ByVal ListaImpiantiDaCompletare As List(Of cl_SolareFotovoltaico)) Handles ctrSolareFoto1.CreaImpiantoCompleto
        On Error Resume Next
        ' A Nothing or empty list is ignored.
        If ListaImpiantiDaCompletare Is Nothing Then Exit Sub
        If ListaImpiantiDaCompletare.Count <= 0 Then Exit Sub

        'cerco un eventuale cdf relativo a questo progetto già inserito
        Dim fileName As String = ctrSolareFoto1.getNameFileSolare

        'creo i file cdf
        For Each solfoto As cl_SolareFotovoltaico In ListaImpiantiDaCompletare
            ' Each new plant gets a copy of the current solar file at the path that nomeFileSlrY
            ' builds in folderTemp, but only when the source file exists. A copy that fails, for
            ' instance because the destination already exists, is skipped.
            If IO.File.Exists(fileName) Then
                IO.File.Copy(fileName, solfoto.nomeFileSlrY(folderTemp))
            End If
        Next

        ' All the plants are added to the building even when their file copy failed, and the grid
        ' is then reloaded.
        ClGlobal.edificio.SolariFotovoltaici.AddRange(ListaImpiantiDaCompletare)

        Carica_Griglia(True)
    End Sub

    Private Sub Panel1_SizeChanged(sender As Object, e As EventArgs) Handles Panel1.SizeChanged
        On Error Resume Next

        ' Both rows are laid out with 5-pixel gaps and fill Panel1's width. For example, with
        ' Panel1 300 wide and btnFiltro 30 wide, the combo gets 300 - 30 - 15 = 255, the button
        ' starts at 265, and a 5-pixel gap remains on the right.
        Dim mySepX As Integer = 5

        cmbTipoGeneratore.Left = mySepX
        cmbTipoGeneratore.Width = Panel1.Width - btnFiltro.Width - (3 * mySepX)
        btnFiltro.Left = mySepX + cmbTipoGeneratore.Left + cmbTipoGeneratore.Width
        btnFiltro.Top = cmbTipoGeneratore.Top

        txtCercaGenerale.Left = mySepX
        ' The search row has three controls, so it needs four gaps. The box's width is what is
        ' left after both buttons and 20 pixels of gaps.
        txtCercaGenerale.Width = Panel1.Width - btnArchivio.Width - btnPreferiti.Width - (4 * mySepX)
        btnArchivio.Left = mySepX + txtCercaGenerale.Left + txtCercaGenerale.Width
        btnPreferiti.Left = btnArchivio.Left + btnArchivio.Width + mySepX

        btnArchivio.Top = txtCercaGenerale.Top
        btnPreferiti.Top = txtCercaGenerale.Top


    End Sub

End Class
