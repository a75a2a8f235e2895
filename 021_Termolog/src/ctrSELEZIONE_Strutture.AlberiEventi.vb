' Drives the events of a user control with two trees: trvStruA lists archive items, and AdvTree1
' lists the structures placed in the report. Checkbox handlers send a flag to the archive class
' that matches the selected report item. Tree events track user-opened archive nodes and run check
' cascades. Drag-and-drop moves archive items between folders, copies them into the report, or
' groups report structures under a path. Drops of ten or more nodes report progress through one
' shared frmStatus window, which is created once, shown, stepped per node, polled for cancel and
' hidden. Each tree's Tag is set to "A" while a check cascade runs.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.AdvTree
Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Not bound with Handles, so it must be attached at run time; while pEsci is set it does
    ''' nothing. id and tipo come from GetInfoSelezione_Relazione, and the checkbox state goes to
    ''' Verifica_Ht of the class for that kind. The opaque kinds (cassonetto, copertura, parete,
    ''' pavimento, soffitto, porta) share Opaca; finestra, ponte, precalcolata and terreno each have
    ''' their own class.
    ''' </summary>
    Private Sub CambiaHt(sender As System.Object, e As System.EventArgs)
        If pEsci Then
            Exit Sub
        End If
        ' Any failure in the cast or in an archive call is skipped, and execution carries on with
        ' the next statement.
        On Error Resume Next
        Dim cbP As DevComponents.DotNetBar.Controls.CheckBoxX
        cbP = CType(sender, DevComponents.DotNetBar.Controls.CheckBoxX)

        Dim id As Integer
        Dim tipo As frmTermolog.E_QUALE_STRUTTURA
        GetInfoSelezione_Relazione(id, tipo)

        Dim nomeDb As String = Archivi.ClGlobal.File_DB
        Dim cS As Boolean = cbP.Checked


        ' A tipo outside these cases matches nothing, so no record is written.
        Select Case tipo
            Case frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                Archivi.Elementi.Opaca.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Archivi.Elementi.Opaca.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
                Archivi.Elementi.Finestra.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                Archivi.Elementi.Opaca.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                Archivi.Elementi.Opaca.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Archivi.Elementi.Opaca.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
                Archivi.Elementi.PonteTermico.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                Archivi.Elementi.Opaca.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
                Archivi.Elementi.Precalcolata.Verifica_Ht(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
                Archivi.Elementi.Pavimento.Verifica_Ht(id, cS, nomeDb)
        End Select

    End Sub


    ''' <summary>
    ''' Same flow as CambiaHt, but calls Verifica_Glaser. Only the opaque kinds are written; the
    ''' finestra, ponte, precalcolata and terreno cases are empty, so toggling the box for them has
    ''' no effect.
    ''' </summary>
    Private Sub CambiaGlaser(sender As System.Object, e As System.EventArgs)
        If pEsci Then
            Exit Sub
        End If
        On Error Resume Next
        Dim cbP As DevComponents.DotNetBar.Controls.CheckBoxX
        cbP = CType(sender, DevComponents.DotNetBar.Controls.CheckBoxX)

        Dim id As Integer
        Dim tipo As frmTermolog.E_QUALE_STRUTTURA

        GetInfoSelezione_Relazione(id, tipo)


        Dim nomeDb As String = Archivi.ClGlobal.File_DB
        Dim cS As Boolean = cbP.Checked


        Select Case tipo
            Case frmTermolog.E_QUALE_STRUTTURA.E_CASSONETTO
                Archivi.Elementi.Opaca.Verifica_Glaser(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Archivi.Elementi.Opaca.Verifica_Glaser(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_FINESTRA
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                Archivi.Elementi.Opaca.Verifica_Glaser(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                Archivi.Elementi.Opaca.Verifica_Glaser(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Archivi.Elementi.Opaca.Verifica_Glaser(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PONTE
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                Archivi.Elementi.Opaca.Verifica_Glaser(id, cS, nomeDb)
            Case frmTermolog.E_QUALE_STRUTTURA.E_PRECALCOLATA
            Case frmTermolog.E_QUALE_STRUTTURA.E_STRU_VS_TERRENO
        End Select

    End Sub

    ''' <summary>
    ''' Builds the progress window only on the first call; later runs reuse the same instance with
    ''' its caption, status text and enabled cancel button.
    ''' </summary>
    Private Sub FrmStatusInit()
        On Error Resume Next

        If IsNothing(frmStatus) Then
            frmStatus = New frmStatus
            frmStatus.Text = "Importazione strutture nella relazione"
            frmStatus.StatoVisibile = True
            frmStatus.Stato = "Importazione in corso..."
            frmStatus.AnnullaAbilitato = True
        End If

    End Sub
    ''' <summary>
    ''' Restarts the bar at 0 with Maximum equal to the number of nodes to process. DoEvents lets
    ''' the window paint before the caller's loop keeps the UI thread busy.
    ''' </summary>
    Private Sub FrmStatusShow(max As Integer)
        On Error Resume Next

        If IsNothing(frmStatus) Then
            FrmStatusInit()
        End If
        frmStatus.Value = 0
        frmStatus.Maximum = max
        frmStatus.Show()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Steps by one only when the window is showing, so drops under ten nodes, where it was never
    ''' shown, can call this in their loops without effect.
    ''' </summary>
    Private Sub FrmStatusAvanza()
        On Error Resume Next

        If IsNothing(frmStatus) OrElse frmStatus.Visible = False Then
            Exit Sub
        End If

        frmStatus.Avanza(1)
    End Sub
    ''' <summary>
    ''' Reports a cancel only from a visible window, so loops that never showed it are never stopped
    ''' by it.
    ''' </summary>
    Private Function FrmStatusAnnullato() As Boolean

        If IsNothing(frmStatus) OrElse frmStatus.Visible = False Then
            Return False
        End If
        Return frmStatus.Annullato
    End Function
    ''' <summary>
    ''' Hides instead of disposing, so FrmStatusShow can reuse the same instance next time.
    ''' </summary>
    Private Sub FrmStatusClose()
        On Error Resume Next

        If IsNothing(frmStatus) OrElse frmStatus.Visible = False Then
            Exit Sub
        End If
        frmStatus.Hide()
    End Sub

    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
        trvStruA.CollapseAll()
    End Sub

    ''' <summary>
    ''' Works as a toggle: a closed branch is opened with all its descendants, and an open one is
    ''' closed. EnsureVisible scrolls the node into view in both cases.
    ''' </summary>
    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
        If IsNothing(trvStruA.SelectedNode) Then
            Exit Sub
        End If

        If trvStruA.SelectedNode.Expanded = False Then
            trvStruA.SelectedNode.ExpandAll()
            trvStruA.SelectedNode.EnsureVisible()
        Else
            trvStruA.SelectedNode.CollapseAll()
            trvStruA.SelectedNode.EnsureVisible()
        End If

    End Sub

    ''' <summary>
    ''' Opens only the first and third root nodes and leaves Nodes(1) as it is. It needs at least
    ''' three roots; with fewer, Nodes(2) throws, because this handler has no error trap.
    ''' </summary>
    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
        trvStruA.Nodes(0).ExpandAll()
        trvStruA.Nodes(2).ExpandAll()
    End Sub

    Private Sub btnComprimiTuttoRelazione_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto_Relazione.Click
        AdvTree1.CollapseAll()
    End Sub

    Private Sub btnEspandiSoloSelezioneRelazione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione_Relazione.Click
        If IsNothing(AdvTree1.SelectedNode) Then
            Exit Sub
        End If

        If AdvTree1.SelectedNode.Expanded = False Then
            AdvTree1.SelectedNode.ExpandAll()
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            AdvTree1.SelectedNode.CollapseAll()
            AdvTree1.SelectedNode.EnsureVisible()
        End If

    End Sub

    Private Sub btnEspandiTuttRelazioneo_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto_Relazione.Click
        AdvTree1.ExpandAll()
    End Sub

    ''' <summary>
    ''' ArchivioGenerale_CheckNodi changes checks across the subtree of the node that owns the cell,
    ''' and that raises AfterCheck again. Tag "A" makes those nested calls return at once.
    ''' BeginUpdate/EndUpdate hold repainting until the cascade ends.
    ''' </summary>
    Private Sub trvStruA_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles trvStruA.AfterCheck

        On Error Resume Next

        If trvStruA.Tag = "A" Then Exit Sub

        trvStruA.Tag = "A"

        trvStruA.BeginUpdate()
        If e.Cell.Checked Then
            ArchivioGenerale_CheckNodi(e.Cell.Parent, True)
        Else
            ArchivioGenerale_CheckNodi(e.Cell.Parent, False)
        End If

        trvStruA.EndUpdate()
        ' Because of Resume Next, a failure inside the cascade still reaches this line, so the
        ' guard is always cleared.
        trvStruA.Tag = ""

    End Sub

    ''' <summary>
    ''' Refreshes the preview first, so handlers of CambiataSelezione_Archivio see the new selection
    ''' already shown.
    ''' </summary>
    Private Sub trvStruA_AfterSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles trvStruA.AfterNodeSelect
        Anteprima_MostraSelezioneArchivio()

        RaiseEvent CambiataSelezione_Archivio()
    End Sub


    ''' <summary>
    ''' The floating panel is hidden on every expand. pDizioAperteArch records, by node name, only
    ''' expands made with mouse or keyboard; expands made by code return before it. A node with
    ''' exactly one child opens that child too.
    ''' </summary>
    Private Sub trvStruA_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles trvStruA.AfterExpand
        On Error Resume Next

        PanelFloatArchivio.Visible = False
        If e.Action = eTreeAction.Code Then
            Exit Sub
        End If
        If Not pDizioAperteArch.ContainsKey(e.Node.Name) Then
            pDizioAperteArch.Add(e.Node.Name, e.Node.Name)
        End If

        If e.Node.Nodes.Count = 1 Then
            e.Node.Nodes(0).Expand()
        End If
    End Sub
    ''' <summary>
    ''' Unlike the expand handler, this removes the name whatever caused the collapse, so a node
    ''' closed by code is also dropped from pDizioAperteArch.
    ''' </summary>
    Private Sub trvStruA_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles trvStruA.AfterCollapse
        On Error Resume Next

        PanelFloatArchivio.Visible = False
        If pDizioAperteArch.ContainsKey(e.Node.Name) Then
            pDizioAperteArch.Remove(e.Node.Name)
        End If

    End Sub


    ''' <summary>
    ''' Accepts only a dragged AdvTree Node. With pArchivio set, a drop onto a node whose Name
    ''' contains "\" files the item in that folder. Any other drop can only duplicate with Shift.
    ''' Without pArchivio, the node goes back through gestiscoDragDropDaRelAArchivio.
    ''' </summary>
    Private Sub trvStruA_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvStruA.DragDrop


        On Error Resume Next


        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) = False Then
            Exit Sub
        End If

        If pArchivio Then

            ' Retrieve the client coordinates of the Drop location.
            Dim targetPoint As New System.Drawing.Point
            targetPoint = trvStruA.PointToClient(New System.Drawing.Point(e.X, e.Y))

            Dim targetNode As DevComponents.AdvTree.Node
            targetNode = trvStruA.GetNodeAt(targetPoint.X, targetPoint.Y)

            If Not IsNothing(targetNode) Then
                ' A backslash in the node name marks the target as a folder. The target is
                ' selected, so SelectedNode.Name below is the folder name.
                If targetNode.Name.Contains("\") Then
                    targetNode.ExpandAll()
                    trvStruA.SelectedNode = targetNode
                    Dim nSorgente As DevComponents.AdvTree.Node
                    nSorgente = e.Data.GetData("DevComponents.AdvTree.Node")
                    Dim pDest As String
                    pDest = trvStruA.SelectedNode.Name

                    Dim ss() As String
                    ss = trvStruA.SelectedNode.Name.Split("\")

                    ' The first path segment is dropped: a name "R\Muri\Esterni" splits into 3
                    ' parts, and joining 2 of them from index 1 gives "Muri\Esterni".
                    pDest = String.Join("\", ss, 1, ss.Length - 1)

                    Dim idStr As String
                    ' The numeric id is cut out of the source name by dropping its first two
                    ' characters and its last one, e.g. "ab42z" becomes "42z" and then "42".
                    idStr = Mid(nSorgente.Name, 3)
                    idStr = Strings.Left(idStr, idStr.Length - 1)

                    ' The source Tag picks the collection whose SetPercorso stores the new path;
                    ' ids of 0 or less are skipped, and an unknown Tag changes nothing.
                    Select Case nSorgente.Tag
                        Case "Struttura"
                            If CInt(idStr) > 0 Then
                                Archivi.Elementi.clCollezioneOpache.SetPercorso(Strumenti.Programma.Nome_db, CInt(idStr), pDest)
                            End If

                        Case "Finestre"
                            If CInt(idStr) > 0 Then
                                Archivi.Elementi.clCollezioneGenerica.SetPercorso(Strumenti.Programma.Nome_db, CInt(idStr), pDest, Archivi.Elementi.clCollezioneGenerica.E_TIPO.FINESTRA)
                            End If

                        Case "Precalcolate"
                            If CInt(idStr) > 0 Then
                                Archivi.Elementi.clCollezionePrecalcolate.SetPercorso(Strumenti.Programma.Nome_db, CInt(idStr), pDest)
                            End If

                        Case "PontiTermici"
                            If CInt(idStr) > 0 Then
                                Archivi.Elementi.clCollezionePontiTermici.SetPercorso(Strumenti.Programma.Nome_db, CInt(idStr), pDest)
                            End If
                        Case Else

                    End Select

                    ' Rebuilds the archive tree so the item shows under its new folder. The Exit
                    ' Sub keeps the duplicate branch below from also running.
                    MostraStrutture_ArchivioGenerale(trvStruA, True, True)

                    Exit Sub
                End If
            End If


            ' Only Shift on its own counts, because the test is equality with Keys.Shift, so
            ' Shift+Ctrl does nothing. After a Yes, the selected archive item is duplicated.
            If ModifierKeys = Keys.Shift Then
                If MsgBox(My.Resources.Vuoi_duplicare_la_struttura & trvStruA.SelectedNode.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

                Dim id As Integer
                Dim tipo As frmTermolog.E_QUALE_STRUTTURA

                GetInfoSelezione_Archivio(id, tipo)


                DuplicaStruttura(True, tipo, id)
            End If
        Else

            Dim nSorgente As DevComponents.AdvTree.Node
            nSorgente = e.Data.GetData("DevComponents.AdvTree.Node")

            gestiscoDragDropDaRelAArchivio(nSorgente, "", True)
        End If

    End Sub

    ''' <summary>
    ''' Same re-entry guard and batched repaint as trvStruA_AfterCheck, using
    ''' ArchiviRelazione_CheckNodi on the report tree.
    ''' </summary>
    Private Sub AdvTree1_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTree1.AfterCheck

        On Error Resume Next
        If AdvTree1.Tag = "A" Then Exit Sub

        AdvTree1.Tag = "A"
        AdvTree1.BeginUpdate()
        If e.Cell.Checked Then
            ArchiviRelazione_CheckNodi(e.Cell.Parent, True)
        Else
            ArchiviRelazione_CheckNodi(e.Cell.Parent, False)
        End If

        AdvTree1.EndUpdate()
        AdvTree1.Tag = ""


    End Sub

    ''' <summary>
    ''' After the preview is refreshed, inline editing opens on column pIndiceCella when Shift or
    ''' Ctrl is held alone, or Alt with pIndiceCella set. Items whose Relazione_GetID is 0 or less
    ''' are never edited.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        If IsNothing(AdvTree1.SelectedNode) Then
            Exit Sub
        End If


        Anteprima_MostraSelezioneRelazione()

        If Not (ModifierKeys <> Keys.Shift AndAlso ModifierKeys <> Keys.Control) _
            OrElse (ModifierKeys = Keys.Alt AndAlso pIndiceCella <> -1) Then

            Dim id As Integer
            id = Relazione_GetID()
            If id > 0 Then
                AdvTree1.SelectedNode.BeginEdit(pIndiceCella)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Only edits made by the user with non-blank text are stored. The text is trimmed and
    ''' normalised first. controllaCaratteriVietati returns a positive value for a rejected
    ''' character; that value is shown as its position, and the edit is cancelled.
    ''' </summary>
    Private Sub AdvTree1_AfterCellEditComplete(sender As Object, e As DevComponents.AdvTree.CellEditEventArgs) Handles AdvTree1.AfterCellEditComplete
        On Error Resume Next

        If (e.Action = eTreeAction.Mouse OrElse e.Action = eTreeAction.Keyboard) AndAlso e.NewText.Trim <> "" Then
            e.NewText = e.NewText.Trim
            e.NewText = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(e.NewText, False)

            Dim cv As Integer
            cv = Archivi.ClGlobal.controllaCaratteriVietati(e.NewText, False)
            If cv > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & CStr(cv) & My.Resources._del_nome_della_struttura, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                e.Cancel = True
                Exit Sub
            End If

            Dim id As Integer
            id = Relazione_GetID()

            Dim nomeDb As String = Archivi.ClGlobal.File_DB
            If id > 0 Then
                ' The first two characters of the node name pick the element kind. For each kind,
                ' column 0 writes the name and any other column writes the code.
                Select Case AdvTree1.SelectedNode.Name.Substring(0, 2)
                    Case tbOPACA, tbOPACA_APERTURA
                        If pIndiceCella = 0 Then
                            Archivi.Elementi.clCollezioneOpache.SetNome(nomeDb, id, e.NewText)
                        Else
                            Archivi.Elementi.clCollezioneOpache.SetCodice(nomeDb, id, e.NewText)
                        End If
                    Case tbFINESTRA
                        If pIndiceCella = 0 Then
                            Archivi.Elementi.clCollezioneFinestre.SetNome(nomeDb, id, e.NewText)
                        Else
                            Archivi.Elementi.clCollezioneFinestre.SetCodice(nomeDb, id, e.NewText)
                        End If
                    Case tbPONTE
                        If pIndiceCella = 0 Then
                            ' Thermal bridges flagged by isFEM take a stricter name: it is made
                            ' path-safe, each "\" becomes "_", and only letters, digits, space,
                            ' "-" and "_" are accepted. On rejection the cell text goes back to
                            ' its Tooltip.
                            If Archivi.Elementi.clCollezionePontiTermici.isFEM(nomeDb, id) Then

                                e.NewText = Strumenti.ControlliStringhe.ControlloPercorso(e.NewText, "_")
                                e.NewText = e.NewText.Replace("\", "_")
                                If Not Archivi.ClGlobal.controllaCaratteri_soloNumeriELettereSenzaAccento(e.NewText) Then
                                    MsgBox("Sono ammessi solo numeri, lettere non accentate, lo spazio e i caratteri - e _", MsgBoxStyle.Information, My.Resources.Attenzione)
                                    e.Cell.Text = e.Cell.Tooltip
                                    e.Cancel = True
                                    Exit Sub
                                End If

                            End If

                            ' The Tooltip keeps the last stored name, so the rejection branch
                            ' above can restore it after a failed rename.
                            e.Cell.Tooltip = e.NewText
                            Archivi.Elementi.clCollezionePontiTermici.SetNome(nomeDb, id, e.NewText)
                        Else
                            Archivi.Elementi.clCollezionePontiTermici.SetCodice(nomeDb, id, e.NewText)
                        End If
                    Case tbSTRUVSTERRENO
                        If pIndiceCella = 0 Then
                            Archivi.Elementi.clCollezionePavimenti.SetNome(nomeDb, id, e.NewText)
                        Else
                            Archivi.Elementi.clCollezionePavimenti.SetCodice(nomeDb, id, e.NewText)
                        End If

                    Case tbPRECALCOLATA
                        If pIndiceCella = 0 Then
                            Archivi.Elementi.clCollezionePrecalcolate.SetNome(nomeDb, id, e.NewText)
                        Else
                            Archivi.Elementi.clCollezionePrecalcolate.SetCodice(nomeDb, id, e.NewText)
                        End If
                End Select

            End If
        End If

    End Sub

    ''' <summary>
    ''' Without pArchivio, the drop rearranges the report tree. FromNodeToElement classifies the
    ''' source and the target, and fills pPercorso and the index from the target. Destination kinds
    ''' other than those listed fall through to the archive-to-report insert below.
    ''' </summary>
    Private Sub AdvTree1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles AdvTree1.DragDrop
        On Error Resume Next

        Dim pPercorso As String = String.Empty
        Dim nSorgente As DevComponents.AdvTree.Node

        nSorgente = e.Data.GetData("DevComponents.AdvTree.Node")

        Dim indiceElementoDest As Integer
        Dim tipoElementoDest As E_SELEZIONE
        Dim tipoElementoSorg As E_SELEZIONE

        If Not pArchivio Then
            Dim nDest As DevComponents.AdvTree.Node
            nDest = GetNodoAtXY(e.X, e.Y)
            If nDest Is Nothing Then
                Exit Sub
            End If

            tipoElementoSorg = FromNodeToElement(nSorgente, "", 0)
            tipoElementoDest = FromNodeToElement(nDest, pPercorso, indiceElementoDest)
            Select Case tipoElementoDest
                Case E_SELEZIONE.nullo
                    Exit Sub
                ' Structures dropped on a path or on the root are grouped under pPercorso: the
                ' checked nodes if there are any, otherwise the selection. The tree is redrawn
                ' only when Raggruppa_AggiornaSelezione reports a change.
                Case E_SELEZIONE.percorso, E_SELEZIONE.radice
                    If tipoElementoSorg = E_SELEZIONE.struttura Then
                        'inserisco le struttre nel percorso
                        Dim n As New NodeCollection
                        If AdvTree1.CheckedNodes.Count > 0 Then
                            n.AddRange(AdvTree1.CheckedNodes.ToArray)
                        Else
                            n = AdvTree1.SelectedNodes
                        End If
                        Dim k As Boolean = Raggruppa_AggiornaSelezione(pPercorso, Archivi.ClGlobal.File_DB, n)
                        If k Then
                            MostraStrutture_Relazione(AdvTree1, True)
                        End If
                    Else
                        Exit Sub
                    End If
                Case E_SELEZIONE.struttura
                    ' A structure dropped on another structure is ignored. Any other source is
                    ' classified again into pPercorso, replacing the target's path, and the
                    ' checked nodes or the target structure are grouped under it.
                    If tipoElementoSorg = E_SELEZIONE.struttura Then
                        Exit Sub
                    Else
                        'aggiungo una struttura al gruppo 
                        FromNodeToElement(nSorgente, pPercorso, 0)


                        Dim n As New NodeCollection
                        If AdvTree1.CheckedNodes.Count > 0 Then
                            n.AddRange(AdvTree1.CheckedNodes.ToArray)
                        Else
                            n.Add(nDest)
                        End If
                        Dim k As Boolean = Raggruppa_AggiornaSelezione(pPercorso, Archivi.ClGlobal.File_DB, n)


                        If k Then
                            MostraStrutture_Relazione(AdvTree1, True)
                        End If
                    End If
                    Exit Sub
            End Select
        End If

        ' Items named with a "UNI|" or "UNO|" prefix go to CreaUNI11552 and skip the normal
        ' insert.
        If nSorgente.Name.StartsWith("UNI|") Or nSorgente.Name.StartsWith("UNO|") Then
            'creo un canale
            CreaUNI11552(nSorgente)
            Exit Sub
        End If

        ' Runs before any insert, so every path below starts after this correction.
        Archivi.Elementi.clCollezioneMateriali.CorreggiCapacitaNulleRelazione(Archivi.ClGlobal.File_DB)

        ' After confirmation, the branch is checked by code, so the checked-nodes route below
        ' takes its contents. The prompt shows the selected node's text, not the dragged node's.
        If nSorgente.HasChildNodes Then
            If MsgBox("Vuoi inserire nella relazione tutto il contenuto di '" & trvStruA.SelectedNode.Text & "'?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            nSorgente.SetChecked(True, eTreeAction.Code)
        End If

        pPercorsoDrop = ""

        ' The dragged node is also checked so it is included. Each checked node is inserted with
        ' False, and a cancel stops the loop between nodes. The view is then refreshed on the
        ' first checked node, and the root checks are cleared.
        If trvStruA.CheckedNodes.Count > 0 Then

            If nSorgente.Checked = False Then
                nSorgente.Checked = True
            End If
            If trvStruA.CheckedNodes.Count >= 10 Then
                FrmStatusShow(trvStruA.CheckedNodes.Count)
            End If
            For i As Integer = 0 To trvStruA.CheckedNodes.Count - 1

                gestiscoDragDropDaArchivioARelNew(trvStruA.CheckedNodes(i), False)
                FrmStatusAvanza()
                If FrmStatusAnnullato() Then
                    Exit For
                End If
            Next
            FrmStatusClose()
            AggiornaVisual(trvStruA.CheckedNodes(0).Name)

            trvStruA.Nodes(0).SetChecked(False, eTreeAction.Code)
            ' Nodes(1) and Nodes(2) are cleared only when there is more than one root; this branch
            ' still needs three roots in that case.
            If trvStruA.Nodes.Count > 1 Then
                trvStruA.Nodes(1).SetChecked(False, eTreeAction.Code)
                trvStruA.Nodes(2).SetChecked(False, eTreeAction.Code)
            End If

        Else
            ' In a multi-selection, only nodes that ElementoSelezionatoIsStruttura accepts are
            ' inserted. nOrigine keeps the first of them for the refresh.
            If trvStruA.SelectedNodes.Count > 1 Then
                If trvStruA.SelectedNodes.Count >= 10 Then
                    FrmStatusShow(trvStruA.SelectedNodes.Count)
                End If
                Dim nOrigine As DevComponents.AdvTree.Node = Nothing
                For i As Integer = 0 To trvStruA.SelectedNodes.Count - 1
                    If ElementoSelezionatoIsStruttura(trvStruA.SelectedNodes(i)) Then

                        If nOrigine Is Nothing Then
                            nOrigine = trvStruA.SelectedNodes(i)
                        End If

                        gestiscoDragDropDaArchivioARelNew(trvStruA.SelectedNodes(i), False)
                        FrmStatusAvanza()
                        If FrmStatusAnnullato() Then
                            Exit For
                        End If

                    End If
                Next
                ' If no selected node was a structure, nOrigine stays Nothing. Resume Next skips
                ' the refresh, and the window is still hidden.
                AggiornaVisual(nOrigine.Name)
                FrmStatusClose()
            Else
                ' A single dragged item is the only insert called with True.
                gestiscoDragDropDaArchivioARelNew(nSorgente, True)
            End If
        End If

    End Sub


    ''' <summary>
    ''' Only AdvTree Node payloads are accepted: with pArchivio any effect is allowed, otherwise
    ''' only Copy.
    ''' </summary>
    Private Sub AdvTree1_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles AdvTree1.DragEnter
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            If pArchivio Then
                e.Effect = DragDropEffects.All
            Else
                e.Effect = DragDropEffects.Copy
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' Nodes whose Name contains "|", such as the "UNI|"/"UNO|" items, cannot be dropped onto the
    ''' archive tree; everything else is accepted here, and AdvTree Node payloads are checked again
    ''' in trvStruA_DragDrop.
    ''' </summary>
    Private Sub trv_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles trvStruA.DragEnter
        On Error Resume Next
        Dim nSorgente As DevComponents.AdvTree.Node

        nSorgente = e.Data.GetData("DevComponents.AdvTree.Node", True)

        If Not IsNothing(nSorgente) AndAlso nSorgente.Name.Contains("|") Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.All
        End If
    End Sub

    ''' <summary>
    ''' Handles AdvTree1 despite its name. Over nodes whose Name starts with pTipoStruDrag it allows
    ''' the drop, and nodes with "\" in their name are also selected and scrolled into view as the
    ''' drop target.
    ''' </summary>
    Private Sub trv_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles AdvTree1.DragOver
        On Error Resume Next
        AdvTree1.DropAsChildOffset = 0 'Così mette l'elemento nel livello n e non come figlio
        ' Retrieve the client coordinates of the Drop location.
        Dim targetPoint As System.Drawing.Point
        targetPoint = New System.Drawing.Point
        targetPoint = AdvTree1.PointToClient(New System.Drawing.Point(e.X, e.Y))

        ' Select the node at the Drop location.
        Dim targetNode As DevComponents.AdvTree.Node
        targetNode = AdvTree1.GetNodeAt(targetPoint)

        ' Verify that the target node exists.
        If Not IsNothing(targetNode) Then
            If targetNode.Name.StartsWith(pTipoStruDrag) Then
                e.Effect = DragDropEffects.All
                If targetNode.Name.Contains("\") Then
                    AdvTree1.SelectedNode = targetNode
                    targetNode.EnsureVisible()
                End If
            End If
        End If
    End Sub


    Private Sub Picture1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Picture1.Paint
        On Error Resume Next
        ' A non-empty Tag skips drawing; otherwise pContestoSTRU draws itself onto the picture's
        ' Graphics.
        If Picture1.Tag <> "" Then Exit Sub

        If Not pContestoSTRU Is Nothing Then
            pContestoSTRU.Render(e.Graphics)
        End If

    End Sub
    Private Sub trvStruA_MouseDown(sender As Object, e As MouseEventArgs) Handles trvStruA.MouseDown
        On Error Resume Next
        ' With Ctrl held, the tree keeps its own multi-select. Otherwise the node under the mouse
        ' is selected before any drag starts. GetNodeAt takes e.X and e.Y, which are already in
        ' the tree's client coordinates.
        If ModifierKeys = Keys.Control Then
            'lascio seleziona più elementi cn ctrl
        Else
            Dim targetPoint As System.Drawing.Point
            targetPoint = New System.Drawing.Point
            targetPoint = trvStruA.PointToClient(New System.Drawing.Point(e.X, e.Y))

            Dim targetNode As DevComponents.AdvTree.Node
            targetNode = trvStruA.GetNodeAt(e.X, e.Y)

            If targetNode IsNot Nothing Then
                trvStruA.SelectedNode = targetNode
            End If
        End If
    End Sub

    ''' <summary>
    ''' Delete removes the archive items, Enter opens the selected one for editing, and D duplicates
    ''' through the context-menu item's handler. Keys.Enter and Keys.Return are the same value.
    ''' </summary>
    Private Sub trvStruA_KeyDown(sender As Object, e As KeyEventArgs) Handles trvStruA.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                Elimina_Elementi_ArchivioGenerale()
            Case Keys.Enter, Keys.Return
                Modifica_Elemento_Archivio()
            Case Keys.D
                DuplicaToolStripMenuItem.PerformClick()

        End Select
    End Sub


End Class
