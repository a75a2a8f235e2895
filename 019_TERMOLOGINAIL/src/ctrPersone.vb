' Shows people and companies as a two-folder tree and lets the user edit, mark as favourite,
' duplicate or hand over the selected entry. Loading runs on BackgroundWorker1: New_Load, the
' search box, the favourites toggle and the edit button clear the cached collection and start the
' worker, or set pRicaricaInAttesa if it is busy. DoWork reads the filters on the UI thread and
' fills pPersoneImprese, and RunWorkerCompleted rebuilds the tree with Mostra and then starts any
' queued reload. A floating panel of buttons is placed beside the clicked row and hidden whenever
' the tree scrolls, resizes, expands or collapses.
Imports TERMOLOG.Strumenti
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Public Class ctrPersone


    ''' <summary>
    ''' Cached list used by Mostra. DoWork reads from the database only while this is Nothing, so
    ''' every caller that wants fresh data sets it to Nothing first.
    ''' </summary>
    Private pPersoneImprese As Archivi.Elementi.clCollezione_Anagrafica
    ''' <summary>
    ''' The two styles differ only by object identity, since both get the same font; btnPreferito
    ''' tells a favourite row from a normal one by comparing the node's style reference with these
    ''' fields.
    ''' </summary>
    Private pStileNormale As New DevComponents.DotNetBar.ElementStyle
    Private pStilePreferito As New DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' ID of the row Mostra should select after the next rebuild. RunWorkerCompleted resets it to 0
    ''' once the tree is rebuilt.
    ''' </summary>
    Private pIdDaSelezionare As Integer
    ''' <summary>
    ''' Set when a reload is requested while a load is running; the reload starts when it ends.
    ''' </summary>
    Private pRicaricaInAttesa As Boolean

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        pStilePreferito.Font = Strumenti.Programma.fontNuovoSimbolo
        pStileNormale.Font = Strumenti.Programma.fontNuovoSimbolo

    End Sub

    ''' <summary>
    ''' pId comes from the selected node's Tag. The folder nodes carry -1 and -2, so the negative
    ''' checks keep edit and favourite away from them. With nothing selected, pId stays 0.
    ''' </summary>
    Private Sub btnComprimi_Click(sender As Object, e As EventArgs) Handles btnComprimi.Click, btnModifica.Click, btnPreferito.Click, btnImporta.Click
        On Error Resume Next
        Dim pId As Integer
        If Not AdvTree2.SelectedNode Is Nothing Then pId = AdvTree2.SelectedNode.Tag
        Select Case True
            Case sender Is btnModifica
                If pId < 0 Then Exit Sub
                Archivi.Anagrafiche.helperPersone.ModificaAnagrafica(pId)
                ' pIdDaSelezionare is set after the worker starts, but Mostra only runs in
                ' RunWorkerCompleted on this same UI thread, so it still sees the value.
                pPersoneImprese = Nothing
                If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True Else BackgroundWorker1.RunWorkerAsync()
                pIdDaSelezionare = pId
            Case sender Is btnPreferito
                If pId < 0 Then Exit Sub
                ' Only the style is swapped here and there is no reload, so the " ❤ " or " ▪ "
                ' text prefix added by Mostra stays as it was until the next rebuild.
                Archivi.Elementi.clAnagrafica.TogglePreferito(pId, Strumenti.Programma.Nome_db)
                If AdvTree2.SelectedNode.Style Is pStileNormale Then
                    AdvTree2.SelectedNode.Style = pStilePreferito
                Else
                    AdvTree2.SelectedNode.Style = pStileNormale
                End If
            Case sender Is btnComprimi
                AdvTree2.CollapseAll()
            Case sender Is btnImporta
                ' The selected ID travels as the event's sender argument, not the control.
                RaiseEvent AddElement(pId, New EventArgs)
            Case Else
        End Select
    End Sub
    Private Sub btnPreferiti_CheckedChanged(sender As Object, e As EventArgs) Handles btnPreferiti.CheckedChanged
        On Error Resume Next
        If btnPreferiti.Checked Then btnPreferiti.Text = "❤" Else btnPreferiti.Text = ChrW(&HE006)
        ' A queued reload will read the new Checked state, because DoWork takes the filters when
        ' it starts.
        If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True : Exit Sub
        pPersoneImprese = Nothing
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.ProgressBar1.Visible = False
        ' Mostra runs before the cache decision below, so even data from a failed read is drawn
        ' once.
        Mostra()
        ' A failed read is shown once but not kept as cache.
        If e.Error Is Nothing AndAlso e.Result IsNot Nothing Then pPersoneImprese = Nothing
        pIdDaSelezionare = 0
        Me.PanelGen.Visible = True
        Me.AdvTree2.Visible = True
        Me.PanelCerca.Visible = True
        Me.PanelGen.BringToFront()
        ' The queued reload clears the cache again so that it picks up filters changed during the
        ' previous run.
        If pRicaricaInAttesa Then
            pRicaricaInAttesa = False
            pPersoneImprese = Nothing
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Called through Invoke from DoWork, because the worker thread must not read txtCerca or
    ''' btnPreferiti directly. It returns the search text at index 0 and the favourites flag at
    ''' index 1.
    ''' </summary>
    Private Function LeggiFiltri() As Object()
        Return New Object() {Me.txtCerca.Text, btnPreferiti.Checked}
    End Function

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        Dim pValori As Object() = CType(Me.Invoke(New Func(Of Object())(AddressOf LeggiFiltri)), Object())
        Dim pFiltro As String = CStr(pValori(0))
        Dim pPref As Boolean = CBool(pValori(1))
        If pPersoneImprese Is Nothing Then
            pPersoneImprese = New Archivi.Elementi.clCollezione_Anagrafica
            ' Err is cleared just before the read, so a non-zero Err.Number afterwards comes from
            ' readFromDBFastLite alone. Result is then set to False, which RunWorkerCompleted uses
            ' to drop the cache.
            Err.Clear()
            pPersoneImprese.readFromDBFastLite(Nothing, New Date(1999, 1, 1), pFiltro, pPref)
            If Err.Number <> 0 Then e.Result = False
        End If
    End Sub

    Private Sub txtCerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCerca.KeyDown
        ' 13 is the Enter key code, so the search only runs on Enter and not on each keystroke.
        If e.KeyCode = 13 Then
            If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True : Exit Sub
            pPersoneImprese = Nothing
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub AdvTree2_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles AdvTree2.MouseWheel
        ' The float panel's position is computed from the node bounds at click time. Any scroll,
        ' resize, expand or collapse moves the rows, so these handlers hide the panel instead of
        ' leaving it misplaced.
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_Resize(sender As Object, e As System.EventArgs) Handles AdvTree2.Resize
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_NodeClick(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree2.NodeClick
        FlottanteRelazione_Mostra()
    End Sub

    Private Sub AdvTree2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles AdvTree2.Scroll
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_AfterCollapse(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree2.AfterCollapse
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_AfterExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree2.AfterExpand
        Me.PanelFloat.Visible = False
    End Sub

    ''' <summary>
    ''' visualizza bottoni flottanti alla destra della riga selezionata se la
    ''' riga è un elemento, altrimenti li nasconde
    ''' </summary>
    Private Sub FlottanteRelazione_Mostra()
        On Error Resume Next
        Dim pNodoSel As Node = AdvTree2.SelectedNode
        Dim pIdPersona As Integer
        PanelFloat.BackColor = Color.White
        ' The folder nodes are named "_persone" and "_imprese", so they do not match these
        ' prefixes; the negative Tag check below is what hides the panel for them.
        If pNodoSel Is Nothing OrElse pNodoSel.Name.StartsWith("--") OrElse pNodoSel.Name.StartsWith("&&") Then
            Me.PanelFloat.Visible = False
        Else
            pIdPersona = pNodoSel.Tag
            If pIdPersona < 0 Then
                Me.PanelFloat.Visible = False
            Else
                ' The panel sits at the tree's right edge, 1 pixel in, and is centred vertically
                ' on the row. For example, with row Y 40, row height 20, panel height 24 and tree
                ' top 10, the top is 40 + 10 - 12 + 10 = 48.
                PanelFloat.Location = New Point(AdvTree2.Left + AdvTree2.Width - Me.PanelFloat.Width - 1, pNodoSel.Bounds.Location.Y + (pNodoSel.Bounds.Height / 2) - Me.PanelFloat.Height / 2 + AdvTree2.Top)

                ' When the vertical scrollbar is shown, the panel is moved left by the scrollbar's
                ' width so that it does not cover it.
                If AdvTree2.VScrollBarVisible AndAlso Not AdvTree2.VScrollBar Is Nothing Then
                    With PanelFloat
                        .Left -= AdvTree2.VScrollBar.Width
                    End With
                End If

                ' Visibility only changes when the panel is hidden, and then it follows whether
                ' the row is actually on screen.
                If Not Me.PanelFloat.Visible Then PanelFloat.Visible = pNodoSel.IsVisible
            End If
        End If
    End Sub

    ''' <summary>
    ''' hard = True drops the cached list so that the database is read again; otherwise DoWork
    ''' reuses the list from the last successful load.
    ''' </summary>
    Sub New_Load(Optional hard As Boolean = False)
        On Error Resume Next
        If hard Then pPersoneImprese = Nothing
        Me.btnPreferiti.Text = ChrW(&HE006)
        Me.btnComprimi.Text = ChrW(&HE2B2)
        PanelGen.Visible = False
        Me.ProgressBar1.Visible = True
        ' DoEvents lets the progress bar and the hidden panel paint before the tree setup and the
        ' worker start.
        Application.DoEvents()
        initAdvtree()
        If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True Else BackgroundWorker1.RunWorkerAsync()
    End Sub

    Sub Mostra()
        On Error Resume Next
        Dim immagTV As Image = Archivi.My.Resources.Resources.generica_TV
        Me.Cursor = Cursors.WaitCursor

        ' The expanded state of the top-level folders is saved by node name before the nodes are
        ' disposed, so it can be restored on the rebuilt folders.
        Dim pListaEspansi As New List(Of Boolean)
        Dim pListaNode As New List(Of String)
        For i As Integer = 0 To Me.AdvTree2.Nodes.Count - 1
            pListaEspansi.Add(Me.AdvTree2.Nodes(i).Expanded)
            pListaNode.Add(Me.AdvTree2.Nodes(i).Name)
        Next

        AdvTree2.BeginUpdate()
        AdvTree2.ClearAndDisposeAllNodes()


        'persone e imprese
        Dim nodoRel As Node, nodoDoc As Node
        nodoRel = New Node
        nodoRel.Text = "PERSONE"
        nodoRel.Tag = -1
        nodoRel.Name = "_persone"
        nodoRel.Image = Archivi.My.Resources.Resources.Folder_16x16
        AdvTree2.Nodes.Add(nodoRel)

        nodoRel = New Node
        nodoRel.Text = "IMPRESE"
        nodoRel.Image = Archivi.My.Resources.Resources.Folder_16x16
        nodoRel.Tag = -2
        nodoRel.Name = "_imprese"
        AdvTree2.Nodes.Add(nodoRel)

        AdvTree2.GridRowLines = False
        AdvTree2.GridColumnLines = False
        For Each pr As Archivi.Elementi.clAnagrafica In pPersoneImprese
            nodoDoc = New Node
            nodoDoc.Text = pr.ToString
            nodoDoc.Tag = pr.ID
            ' The node is selected before it is attached to its folder. EnsureVisible further down
            ' then scrolls to it once the tree is filled.
            If pr.ID = pIdDaSelezionare Then AdvTree2.SelectedNode = nodoDoc
            If pr.Impresa Then
                nodoRel = AdvTree2.Nodes(1) 'imprese
            Else
                nodoRel = AdvTree2.Nodes(0) 'persone
            End If
            If pr.Preferito Then
                nodoDoc.Text = String.Concat(" ❤ ", nodoDoc.Text)
                nodoDoc.Style = pStilePreferito
            Else
                nodoDoc.Text = String.Concat(" ▪ ", nodoDoc.Text)
                nodoDoc.Style = pStileNormale
            End If
            nodoRel.Nodes.Add(nodoDoc)
        Next
        ' With a search text or the favourites filter on, every folder is expanded so the matches
        ' show. Otherwise the previous expanded state is restored by name.
        If Me.txtCerca.Text <> "" Or btnPreferiti.Checked Then
            AdvTree2.ExpandAll()
        Else
            For i As Integer = 0 To pListaEspansi.Count - 1
                If AdvTree2.Nodes.Find(pListaNode(i), False).Length > 0 Then
                    If pListaEspansi(i) Then AdvTree2.Nodes.Find(pListaNode(i), False)(0).Expand()
                End If
            Next
        End If
        If Not AdvTree2.SelectedNode Is Nothing Then AdvTree2.SelectedNode.EnsureVisible()
        ' Drag and drop stays off after initAdvtree and is turned on only here, once the tree has
        ' been filled.
        AdvTree2.AllowDrop = True
        AdvTree2.EndUpdate()
        AdvTree2.Focus()
        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub initAdvtree()
        On Error Resume Next
        ' Tag "A" marks that the styles were already added, so repeated New_Load calls do not add
        ' them again.
        If AdvTree2.Tag = "A" Then Exit Sub
        helper.advTree_SistemaColori14(AdvTree2, False, False, 5)
        AdvTree2.NodeSpacing = 6
        AdvTree2.AllowDrop = False
        Dim st As New DevComponents.DotNetBar.ElementStyle
        st.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        AdvTree2.Styles.Add(st)
        st = New DevComponents.DotNetBar.ElementStyle
        st.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        st.TextColor = Color.Blue
        AdvTree2.Styles.Add(st)
        st = New DevComponents.DotNetBar.ElementStyle
        st.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        st.TextColor = Color.Red
        AdvTree2.Styles.Add(st)
        st = New DevComponents.DotNetBar.ElementStyle
        st.TextColor = Color.Red
        AdvTree2.Styles.Add(st)

        Dim stStile As New DevComponents.DotNetBar.ElementStyle
        stStile.BackColor = System.Drawing.Color.White
        stStile.BackColor2 = System.Drawing.Color.White
        stStile.TextColor = System.Drawing.Color.Gray
        stStile.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        stStile.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        stStile.BorderBottomColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        stStile.BorderBottomWidth = 1
        stStile.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Bold)
        stStile.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        AdvTree2.Styles.Add(stStile)
        AdvTree2.ColumnStyleNormal = stStile
        AdvTree2.ColumnsBackgroundStyle = stStile
        AdvTree2.Tag = "A"
    End Sub
    Private Sub AdvTree2_DragOver(sender As Object, e As DragEventArgs) Handles AdvTree2.DragEnter, AdvTree2.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub AdvTree2_DragDrop(sender As Object, e As DragEventArgs) Handles AdvTree2.DragDrop
        'si duplica la persona e va in modalita modifica
        On Error Resume Next
        ' The dropped item is read as an AdvTree node and its Tag is used as the record ID. IDs of
        ' 0 or below, which include both folders, are ignored.
        Dim pId As Integer = e.Data.GetData("DevComponents.AdvTree.Node").tag
        If pId <= 0 Then Exit Sub
        If MsgBox(String.Format("Vuoi duplicare [{0}]?", AdvTree2.SelectedNode.Text), MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Duplica") = MsgBoxResult.No Then Exit Sub
        Dim pPersona As New Archivi.Elementi.clAnagrafica
        pPersona.RetrieveFromDbSqlce(pId, False)
        ' After ID is reset to 0 and the record is written, a positive ID is taken as the new copy
        ' and opened for editing. The " (1)" suffix goes on RagioneSociale for a company and on
        ' Nome for a person.
        pPersona.ID = 0
        If pPersona.Impresa Then
            pPersona.RagioneSociale = String.Concat(pPersona.RagioneSociale, " (1)")
        Else
            pPersona.Nome = String.Concat(pPersona.Nome, " (1)")
        End If
        pPersona.WriteOnDBSqlce()
        If pPersona.ID > 0 Then TERMOLOG.Archivi.Anagrafiche.helperPersone.ModificaAnagrafica(pPersona.ID)
        ' hard = True forces a new database read, so the copy shows up in the tree.
        Me.New_Load(True)
    End Sub

    Public Event AddElement(ByVal sender As Object, ByVal e As System.EventArgs)

End Class
