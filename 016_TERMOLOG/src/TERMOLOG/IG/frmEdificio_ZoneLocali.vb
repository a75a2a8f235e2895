' Lets the user assign the rooms of the current building to thermal zones by dragging them between
' two trees. The left tree (AdvTreeIFC) lists rooms not yet assigned: heated rooms (Tag 10) under
' "root" and unheated rooms (Tag 11) under "root2". The right tree (AdvTreeEpiX) holds units (Tag
' 1) with their climate zones (Tag 2) and the rooms in them (Tag 3), plus three fixed headers
' (Tags 4-6) whose rooms carry Tags 7-9. A drop writes the room's Struttura.idZona, Tipo and Nome,
' and un-assigning sets idZona to 0; both trees are then rebuilt from the building by
' MostraLocaliNonAssociatiAZone and MostraLocaliAssociatiAZone. Mostra must fill the zone lists
' before either rebuild runs, Aperti carries expand/collapse state across rebuilds, and each
' tree's Tag "A" acts as a guard flag.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class frmEdificio_ZoneLocali
    ' the building being edited: ClGlobal's, which the file's Imports of the Edificio namespace would otherwise hide
    Private ReadOnly Property edificio As Archivi.Edificio.Edificio
        Get
            Return ClGlobal.edificio
        End Get
    End Property
    ''' <summary>
    ''' Bold title style shared by the root nodes of both trees; its font is set in initForm.
    ''' </summary>
    Private stileTitolo As New DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' Where the left mouse button went down in each tree; the NodeMouseMove handlers measure the
    ''' drag distance from these points.
    ''' </summary>
    Private pPuntoIFC, pPuntoEPIX As Drawing.Point
    ''' <summary>
    ''' Set to True by drags and un-assigning, and reset to False by btnDisAssociaTutti; nothing in
    ''' this form reads it.
    ''' </summary>
    Private Property Modificato As Boolean
    ''' <summary>
    ''' True only while DoDragDrop started from the left tree is running, so AdvTreeEpiX_DragDrop
    ''' knows to read the left tree's checked nodes and remove the dropped ones from it.
    ''' </summary>
    Private Property daIFC As Boolean

    ''' <summary>
    ''' Climate-zone data copied in Mostra: listaIdZone, listaNomiZone and listaGUIDUIZone are
    ''' parallel, so index i in each describes the same zone.
    ''' </summary>
    Private Property listaIdZone As List(Of Integer) = New List(Of Integer)
    ''' <summary>
    ''' Unheated-zone data, parallel in the same way: id, TipoZNR (0, 1 or 2, matched to the three
    ''' headers), GUIDUI_ZR and name share an index.
    ''' </summary>
    Private Property listaIdZoneNon As List(Of Integer) = New List(Of Integer)
    Private Property listaTipoZoneNon As List(Of Integer) = New List(Of Integer)
    Private Property listaNomiZone As List(Of String) = New List(Of String)
    Private Property listaGUIDUIZone As List(Of String) = New List(Of String)
    Private Property listaNomiZoneNon As List(Of String) = New List(Of String)
    Private Property listaGUIDUIZoneNon As List(Of String) = New List(Of String)
    ''' <summary>
    ''' Expanded state keyed by node name for both trees, so a rebuild reopens the nodes the user
    ''' had open; names with no entry keep the default.
    ''' </summary>
    Private Property Aperti As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)
    ''' <summary>
    ''' When True, Load closes the form right away if the left tree ends up with no rooms to assign.
    ''' </summary>
    Public Property SpegnitiSeNonServi As Boolean

    Public Sub New()


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initForm()


    End Sub
    Private Sub frmEdificio_ZoneLocali_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Errors anywhere in Mostra or the close check are ignored and execution carries on.
        On Error Resume Next

        Mostra()

        ' MostraLocaliNonAssociatiAZone leaves AdvTreeIFC.Tag at "A" only when it added no room
        ' node, so this closes the form when there is nothing left to assign.
        If SpegnitiSeNonServi AndAlso AdvTreeIFC.Tag = "A" Then
            Me.Close()
        End If

    End Sub

    Private Sub frmEdificio_ZoneLocali_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Closes the form; the edits have already been written straight into the building's
    ''' structures.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Un-assigns rooms on the right tree. Checked nodes take priority; with none checked, the
    ''' selected node decides the scope by its Tag. NomeSelezionato remembers which node to reselect
    ''' after the rebuild.
    ''' </summary>
    Private Sub btnDisAssocia_Click(sender As Object, e As EventArgs) Handles btnDisAssocia.Click
        On Error Resume Next

        If AdvTreeEpiX.SelectedNode Is Nothing Then
            Exit Sub
        End If

        Dim tiDove As Integer
        Dim iTipo As Integer
        Dim NomeSelezionato As String

        NomeSelezionato = String.Empty

        'scorro gli elementi selezionati per associare, se ce ne sono
        If AdvTreeEpiX.CheckedNodes.Count = 0 Then
            ' Default reselection target: the node that was selected.
            NomeSelezionato = AdvTreeEpiX.SelectedNode.Name

            Select Case AdvTreeEpiX.SelectedNode.Tag
                ' A unit node: its children are zones and their children are rooms, so every room
                ' two levels down is cleared.
                Case 1  'unità immobiliare sul cmbEpiX
                    For i = 0 To AdvTreeEpiX.SelectedNode.Nodes.Count - 1
                        For k = 0 To AdvTreeEpiX.SelectedNode.Nodes(i).Nodes.Count - 1
                            edificio.GetStruttura(AdvTreeEpiX.SelectedNode.Nodes(i).Nodes(k).Name, 0).idZona = 0
                        Next
                    Next
                Case 2 'Zona clima
                    ' A zone node: each child is a room.
                    For i = 0 To AdvTreeEpiX.SelectedNode.Nodes.Count - 1
                        edificio.GetStruttura(AdvTreeEpiX.SelectedNode.Nodes(i).Name, 0).idZona = 0
                    Next
                Case 3
                    'Locale riscaldato su zona clima
                    edificio.GetStruttura(AdvTreeEpiX.SelectedNode.Name, 0).idZona = 0
                    ' The room node disappears after the rebuild, so a neighbour is reselected:
                    ' the previous sibling, else the next, else the parent zone when the room was
                    ' alone.
                    If AdvTreeEpiX.SelectedNode.PrevNode Is Nothing Then
                        If AdvTreeEpiX.SelectedNode.NextNode Is Nothing Then
                            NomeSelezionato = AdvTreeEpiX.SelectedNode.Parent.Name
                        Else
                            NomeSelezionato = AdvTreeEpiX.SelectedNode.NextNode.Name
                        End If
                    Else
                        NomeSelezionato = AdvTreeEpiX.SelectedNode.PrevNode.Name
                    End If
                Case 4, 5, 6 'zone non riscaldate
                    ' Maps header Tag 4, 5, 6 to TipoZNR 0, 1, 2; for example "Serre solare" (Tag
                    ' 5) gives 1, and only rooms whose unheated zone has TipoZNR 1 are cleared.
                    tiDove = CInt(AdvTreeEpiX.SelectedNode.Tag) - 4
                    For i = 0 To AdvTreeEpiX.SelectedNode.Nodes.Count - 1
                        ' The room's idZona is looked up in listaIdZoneNon to read its type from
                        ' the parallel listaTipoZoneNon.
                        iTipo = listaIdZoneNon.IndexOf(edificio.GetStruttura(AdvTreeEpiX.SelectedNode.Nodes(i).Name, 0).idZona)
                        If listaTipoZoneNon.Item(iTipo) = tiDove Then
                            edificio.GetStruttura(AdvTreeEpiX.SelectedNode.Nodes(i).Name, 0).idZona = 0
                        End If
                    Next
            End Select
        Else
            ' Each checked room is cleared whatever its level; when GetStruttura gives Nothing for
            ' a node's name the node is skipped. NomeSelezionato ends as the name of the last node
            ' seen.
            For Each nodo In AdvTreeEpiX.CheckedNodes
                NomeSelezionato = nodo.Name
                If Not nodo.Checked Then
                    Continue For
                End If

                Dim struttura As ElementiGrafici.Struttura = edificio.GetStruttura(nodo.Name, 0)
                If struttura Is Nothing Then
                    Continue For
                End If

                struttura.idZona = 0


            Next
        End If

        'devo riconfigurare questo form
        MostraLocaliNonAssociatiAZone()
        ' The left tree is rebuilt first and the right one second; the right tree is rebuilt
        ' before FindNodeByName looks for the remembered name.
        MostraLocaliAssociatiAZone()

        ' If the remembered node no longer exists, SelectedNode becomes Nothing and the
        ' EnsureVisible call is skipped.
        AdvTreeEpiX.SelectedNode = AdvTreeEpiX.FindNodeByName(NomeSelezionato)
        If Not AdvTreeEpiX.SelectedNode Is Nothing Then
            AdvTreeEpiX.SelectedNode.EnsureVisible()
        End If

        Modificato = True
    End Sub

    ''' <summary>
    ''' Accepts any effect on entry; AdvTreeIFC_DragOver then narrows it by the dragged node.
    ''' </summary>
    Private Sub AdvTreeIFC_DragEnter(sender As Object, e As DragEventArgs) Handles AdvTreeIFC.DragEnter

        e.Effect = DragDropEffects.All

    End Sub

    Private Sub AdvTreeIFC_DragDrop(sender As Object, e As DragEventArgs) Handles AdvTreeIFC.DragDrop
        ' Dropping on the left tree un-assigns. It acts on the right tree's checked or selected
        ' nodes, not on the dropped data, which AdvTreeEpiX_DragOver has just made the selection.
        Call btnDisAssocia.PerformClick()
    End Sub

    Private Sub AdvTreeIFC_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeIFC.NodeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then pPuntoIFC = New Drawing.Point(e.X, e.Y)
    End Sub

    Private Sub AdvTreeIFC_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeIFC.NodeMouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' A drag starts only when the pointer has moved more than 5 px on both axes. For
            ' example, a press at (10,10) followed by a move to (30,12) does not start one,
            ' because Y changed by only 2.
            If Math.Abs(pPuntoIFC.X - e.X) > 5 AndAlso Math.Abs(pPuntoIFC.Y - e.Y) > 5 Then

                Me.daIFC = True
                ' DoDragDrop blocks until the drop ends, so daIFC is True for the whole time
                ' AdvTreeEpiX_DragDrop runs.
                AdvTreeIFC.DoDragDrop(e.Node, Windows.Forms.DragDropEffects.Copy)
                Me.daIFC = False
            End If
        End If
    End Sub

    Private Sub AdvTreeEpiX_DragEnter(sender As Object, e As DragEventArgs) Handles AdvTreeEpiX.DragEnter

        e.Effect = DragDropEffects.All

    End Sub

    ''' <summary>
    ''' Assigns the dragged rooms to the node under the drop point. The target becomes the
    ''' selection, and the Tag of that target decides the new idZona.
    ''' </summary>
    Private Sub AdvTreeEpiX_DragDrop(sender As Object, e As DragEventArgs) Handles AdvTreeEpiX.DragDrop

        On Error Resume Next
        Modificato = True
        ' e.X and e.Y are screen coordinates and must be converted to the tree's client area
        ' before hit-testing.
        Dim pPunto As Point = AdvTreeEpiX.PointToClient(New Point(e.X, e.Y))
        Dim nodoPunto As DevComponents.AdvTree.Node = AdvTreeEpiX.GetNodeAt(pPunto.X, pPunto.Y)
        If Not nodoPunto Is Nothing Then AdvTreeEpiX.SelectedNode = nodoPunto
        Dim destinatario As DevComponents.AdvTree.Node = AdvTreeEpiX.SelectedNode

        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then

            If destinatario Is Nothing Then
                ' No target, or a unit node (Tag 1): rooms can only go on a zone, a header or a
                ' room inside one.
                MsgBox(My.Resources.Devi_rilasciare_il_locale_su_u, vbInformation + vbOKOnly, My.Resources.Attenzione)
            ElseIf destinatario.Tag = 1 Then
                MsgBox(My.Resources.Devi_rilasciare_il_locale_su_u, vbInformation + vbOKOnly, My.Resources.Attenzione)
            Else

                Dim nodi As List(Of DevComponents.AdvTree.Node)
                ' Checked nodes of the source tree are moved together; the dragged node alone is
                ' used only when none are checked.
                If daIFC Then
                    nodi = Me.AdvTreeIFC.CheckedNodes
                Else
                    nodi = Me.AdvTreeEpiX.CheckedNodes
                End If


                If nodi Is Nothing OrElse nodi.Count = 0 Then

                    Dim nodo As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")
                    nodi = New List(Of DevComponents.AdvTree.Node)
                    nodi.Add(nodo)

                    ' Marked checked so the loop below, which skips unchecked nodes, processes it.
                    nodi.Item(0).Checked = True


                End If

                For Each nodo In nodi
                    If Not nodo.Checked Then
                        Continue For
                    End If

                    Dim struttura As ElementiGrafici.Struttura = edificio.GetStruttura(nodo.Name, 0)
                    If struttura Is Nothing Then Continue For


                    ' Tag 2 is a zone node named by its id, so idZona takes that id. Tag 3 is a
                    ' room inside a zone, so the room's parent supplies the id.
                    If destinatario.Tag = 2 Then
                        struttura.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.L_ZONA_CLIMA
                        struttura.idZona = destinatario.Name
                    ElseIf destinatario.Tag = 3 Then
                        struttura.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.L_ZONA_CLIMA
                        struttura.idZona = destinatario.Parent.Name
                    ElseIf destinatario.Tag >= 4 AndAlso destinatario.Tag <= 6 Then
                        struttura.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.L_ZONA_NON_RISCALDATA
                        struttura.idZona = -CInt(destinatario.Tag)
                        struttura.Nome = nodo.Text
                    ElseIf destinatario.Tag >= 7 AndAlso destinatario.Tag <= 9 Then
                        struttura.Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.L_ZONA_NON_RISCALDATA
                        struttura.idZona = -CInt(destinatario.Parent.Tag)
                        struttura.Nome = nodo.Text
                    End If

                Next

                Call MostraLocaliAssociatiAZone()
                ' The left tree has not been rebuilt yet, so its first room under "root" is looked
                ' up by name on the right and scrolled into view if it is now assigned there.
                destinatario = AdvTreeEpiX.FindNodeByName(AdvTreeIFC.Nodes(0).Nodes(0).Name)
                destinatario.EnsureVisible()

                'Ora vado a togliere dalla lista di sinistra gli elementi rilasciati a destra
                If daIFC Then
                    ' Instead of a full rebuild, the left tree loses just the nodes that were
                    ' dropped.
                    For i = 0 To nodi.Count - 1
                        nodi.Item(i).Remove()
                    Next
                End If

            End If

        End If

        daIFC = False
    End Sub

    Private Sub AdvTreeEpiX_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeEpiX.NodeMouseDown

        ' Same drag start as AdvTreeIFC_NodeMouseDown, for drags that move rooms within the right
        ' tree.
        If e.Button = Windows.Forms.MouseButtons.Left Then pPuntoEPIX = New Drawing.Point(e.X, e.Y)

    End Sub

    Private Sub AdvTreeEpiX_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeEpiX.NodeMouseMove
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Math.Abs(pPuntoEPIX.X - e.X) > 5 AndAlso Math.Abs(pPuntoEPIX.Y - e.Y) > 5 Then
                Modificato = True
                ' Dragging inside the right tree leaves daIFC False, so the drop reads
                ' AdvTreeEpiX.CheckedNodes.
                AdvTreeEpiX.DoDragDrop(e.Node, Windows.Forms.DragDropEffects.Copy)
                daIFC = False
            End If
        End If
    End Sub

    Private Sub AdvTreeIFC_DragOver(sender As Object, e As DragEventArgs) Handles AdvTreeIFC.DragOver
        'Qui stabilisce se può essere rilasciato qualcosa li sopra, in base al nodo su cui si trova
        On Error Resume Next
        Dim nodo As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")

        ' Room nodes that came from the left tree (Tags 10 and 11) cannot be dropped back on it;
        ' anything else can, and its drop un-assigns.
        If (nodo Is Nothing OrElse nodo.Tag = 10) OrElse nodo.Tag = 11 Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub AdvTreeEpiX_DragOver(sender As Object, e As DragEventArgs) Handles AdvTreeEpiX.DragOver

        On Error Resume Next
        Dim nodo As DevComponents.AdvTree.Node = e.Data.GetData("DevComponents.AdvTree.Node")

        ' Whole units (Tag 1) cannot be dragged onto the right tree.
        If nodo Is Nothing OrElse nodo.Tag = 1 Then
            e.Effect = DragDropEffects.None
        Else
            e.Effect = DragDropEffects.Copy
        End If

        Dim pPunto As Point = AdvTreeEpiX.PointToClient(New Point(e.X, e.Y))
        Dim Nodo1 As DevComponents.AdvTree.Node = AdvTreeEpiX.GetNodeAt(pPunto.X, pPunto.Y)
        ' The node under the pointer is selected and expanded while hovering, which lets the user
        ' open a zone and makes it the drop target.
        If Not Nodo1 Is Nothing Then
            AdvTreeEpiX.SelectedNode = Nodo1
            AdvTreeEpiX.SelectedNode.Expand()
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ' Index 0 is "Tutti i livelli", so this shows rooms from every level.
        cmbIFC.SelectedIndex = 0
        MostraLocaliNonAssociatiAZone()
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs)
        ' With index -1 the filter test SelectedIndex > 0 fails, so every unit is shown.
        cmbEpiX.SelectedIndex = -1
        MostraLocaliAssociatiAZone()
    End Sub

    Private Sub btnDisAssociaTutti_Click(sender As Object, e As EventArgs) Handles btnDisAssociaTutti.Click
        On Error Resume Next

        ' Answering anything other than No goes ahead.
        If MsgBox(My.Resources.Elimino_tutte_le_associazioni_, vbQuestion + vbYesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        For i = 0 To edificio.Livelli.Count - 1
            For k = 0 To edificio.Livelli(i).Strutture.Count - 1
                Dim Struttura As ElementiGrafici.Struttura

                Struttura = edificio.Livelli(i).Strutture.Item(k)
                ' Only rooms pointing at a known climate zone, or unheated rooms pointing at a
                ' known unheated zone, are reset; any other idZona value, including the negative
                ' header values, is left as is.
                If (Struttura.IsLocale AndAlso listaIdZone.Contains(Struttura.idZona)) OrElse _
                   (Struttura.IsLocaleNon AndAlso listaIdZoneNon.Contains(Struttura.idZona)) Then
                    Struttura.idZona = 0
                End If
            Next
        Next

        MostraLocaliNonAssociatiAZone()
        MostraLocaliAssociatiAZone()

        ' This reset is treated as a fresh state rather than a change.
        Modificato = False

    End Sub

    Private Sub btnNuovaZona_Click(sender As Object, e As EventArgs) Handles btnNuovaZona.Click
        On Error Resume Next
        ' Only redraws the right tree from the current data; no zone is created here.
        MostraLocaliAssociatiAZone()
    End Sub

    Private Sub AdvTreeEpiX_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTreeEpiX.AfterCollapse, AdvTreeIFC.AfterCollapse
        ' Both trees share the same dictionary, keyed only by node name.
        If Not Aperti.ContainsKey(e.Node.Name) Then
            Aperti.Add(e.Node.Name, False)
        Else
            Aperti.Item(e.Node.Name) = False
        End If
    End Sub

    Private Sub AdvTreeEpiX_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTreeEpiX.AfterExpand, AdvTreeIFC.AfterExpand
        If Not Aperti.ContainsKey(e.Node.Name) Then
            Aperti.Add(e.Node.Name, True)
        Else
            Aperti.Item(e.Node.Name) = True
        End If
    End Sub


    Private Sub AdvTreeIFC_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTreeIFC.AfterCheck
        On Error Resume Next
        ' Setting Checked below raises AfterCheck again; the "A" flag stops that recursion. The
        ' same flag is "A" when the tree holds no rooms, and this handler then does nothing.
        If AdvTreeIFC.Tag = "A" Then Exit Sub

        AdvTreeIFC.Tag = "A"

        AdvTreeIFC.BeginUpdate()

        ' The new check state is copied to every selected node, and then passed down to every
        ' descendant of the clicked node.
        For i = 0 To AdvTreeIFC.SelectedNodes.Count - 1
            AdvTreeIFC.SelectedNodes.Item(i).Checked = e.Cell.Checked
        Next

        If e.Cell.Checked Then
            ArchiviRelazione_CheckNodi(e.Cell.Parent, True)
        Else
            ArchiviRelazione_CheckNodi(e.Cell.Parent, False)
        End If

        AdvTreeIFC.EndUpdate()

        AdvTreeIFC.Tag = ""
    End Sub

    ''' <summary>
    ''' Recursive: sets the value on the node if it shows a checkbox, then repeats on all its
    ''' children at any depth.
    ''' </summary>
    Private Sub ArchiviRelazione_CheckNodi(ByVal nodo As DevComponents.AdvTree.Node, ByVal valore As Boolean)
        On Error Resume Next
        If nodo.CheckBoxVisible Then nodo.Checked = valore
        If nodo.Nodes.Count > 0 Then

            For i = 0 To nodo.Nodes.Count - 1
                ArchiviRelazione_CheckNodi(nodo.Nodes(i), valore)
            Next

        End If
    End Sub

    Private Sub AdvTreeEPIX_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTreeEpiX.AfterCheck
        On Error Resume Next

        ' Same re-entry guard as for the left tree.
        If AdvTreeEpiX.Tag = "A" Then Exit Sub

        AdvTreeEpiX.Tag = "A"

        AdvTreeEpiX.BeginUpdate()

        For i = 0 To AdvTreeEpiX.SelectedNodes.Count - 1
            AdvTreeEpiX.SelectedNodes.Item(i).Checked = e.Cell.Checked
        Next

        If e.Cell.Checked Then
            ArchiviIFC_CheckNodi(e.Cell.Parent, True)
        Else
            ArchiviIFC_CheckNodi(e.Cell.Parent, False)
        End If

        AdvTreeEpiX.EndUpdate()

        AdvTreeEpiX.Tag = ""

    End Sub

    Private Sub cmbIFC_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbIFC.SelectionChangeCommitted
        On Error Resume Next
        ' Processes pending window messages before the tree is cleared and rebuilt.
        Application.DoEvents()
        MostraLocaliNonAssociatiAZone()
    End Sub

    Private Sub cmbEpiX_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbEpiX.SelectionChangeCommitted
        On Error Resume Next
        Application.DoEvents()
        MostraLocaliAssociatiAZone()
    End Sub

    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
        Me.AdvTreeIFC.CollapseAll()
    End Sub

    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
        ' Toggles the whole subtree of the selected node: it expands fully if collapsed, otherwise
        ' collapses fully.
        If Me.AdvTreeIFC.SelectedNode Is Nothing Then Exit Sub
        If Not Me.AdvTreeIFC.SelectedNode.Expanded Then
            Me.AdvTreeIFC.SelectedNode.ExpandAll()
            Me.AdvTreeIFC.SelectedNode.EnsureVisible()
        Else
            Me.AdvTreeIFC.SelectedNode.CollapseAll()
            Me.AdvTreeIFC.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
        Me.AdvTreeIFC.ExpandAll()
    End Sub

    Private Sub btnComprimiTuttoDX_Click(sender As Object, e As EventArgs) Handles btnComprimiTuttoDX.Click
        Me.AdvTreeEpiX.CollapseAll()
    End Sub

    Private Sub btnEspandiSoloSelezioneDX_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezioneDX.Click
        If Me.AdvTreeEpiX.SelectedNode Is Nothing Then Exit Sub
        If Not Me.AdvTreeEpiX.SelectedNode.Expanded Then
            Me.AdvTreeEpiX.SelectedNode.ExpandAll()
            Me.AdvTreeEpiX.SelectedNode.EnsureVisible()
        Else
            Me.AdvTreeEpiX.SelectedNode.CollapseAll()
            Me.AdvTreeEpiX.SelectedNode.EnsureVisible()
        End If

    End Sub

    Private Sub btnEspandiTuttDXo_Click(sender As Object, e As EventArgs) Handles btnEspandiTuttoDX.Click
        Me.AdvTreeEpiX.ExpandAll()
    End Sub
#Region "Funzioni runtime"

    Private Sub initForm()
        On Error Resume Next

        ' Both trees get the same colouring and multi-selection rules, so checks and selections
        ' can span any node.
        Call helper.advTree_SistemaColori(AdvTreeEpiX, True, False, 3)
        Call helper.advTree_SistemaColori(AdvTreeIFC, True, False, 3)
        AdvTreeEpiX.MultiSelectRule = DevComponents.AdvTree.eMultiSelectRule.AnyNode
        AdvTreeEpiX.MultiSelect = True
        AdvTreeIFC.MultiSelectRule = DevComponents.AdvTree.eMultiSelectRule.AnyNode
        AdvTreeIFC.MultiSelect = True

        stileTitolo.Font = New Font("Segoe UI", 10, FontStyle.Bold)
        ' Starts with the two trees sharing the width equally.
        SplitContainer1.SplitterDistance = SplitContainer1.Width / 2

        'Sistemo icone
        btnComprimiTutto.Image = My.Resources.comprimi_16
        btnEspandiSoloSelezione.Image = My.Resources.espandi_selezione_16
        btnEspandiTutto.Image = My.Resources.espandi_16
        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

        btnComprimiTuttoDX.Image = My.Resources.comprimi_16
        btnEspandiSoloSelezioneDX.Image = My.Resources.espandi_selezione_16
        btnEspandiTuttoDX.Image = My.Resources.espandi_16
        ToolStrip2.Renderer = New Strumenti.MyRendererToolbarPiatta

        btnDisAssocia.Image = My.Resources.elimina_16
        btnDisAssociaTutti.Image = My.Resources.nuovo_

    End Sub

    ''' <summary>
    ''' Builds the zone lists and both filter combos and fills both trees, once, from Load. The zone
    ''' lists are appended to, never cleared, so running this a second time would duplicate their
    ''' entries.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        Dim i As Integer

        'memorizzo le zone termiche
        For i = 1 To prog.IstanzaProprieta.gb_numZone
            Me.listaIdZone.Add(prog.IstanzaProprieta.gb_Zone(i).id)
            listaGUIDUIZone.Add(prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR)
            listaNomiZone.Add(prog.IstanzaProprieta.gb_Zone(i).Nome)
        Next

        For i = 1 To prog.IstanzaProprieta.gb_numZoneNon
            Me.listaIdZoneNon.Add(prog.IstanzaProprieta.gb_ZoneNon(i).id)
            Me.listaTipoZoneNon.Add(prog.IstanzaProprieta.gb_ZoneNon(i).TipoZNR)
            Me.listaGUIDUIZoneNon.Add(prog.IstanzaProprieta.gb_ZoneNon(i).GUIDUI_ZR)
            Me.listaNomiZoneNon.Add(prog.IstanzaProprieta.gb_ZoneNon(i).Nome)
        Next


        ' With no climate zones there is nothing to assign to, so the form closes.
        If listaIdZone.Count = 0 Then
            MsgBox(My.Resources.Non_hai_definito_le_zone_clima, vbExclamation + vbOKOnly, My.Resources.Attenzione)
            Me.Close()
            Exit Sub
        End If

        'Mi occupo del cmbIFC: aggiungo tutti i livelli
        cmbIFC.BeginUpdate()
        cmbIFC.Items.Clear()
        ' Entry 0 means all levels, so level i sits at combo index i+1; for example, index 2 shows
        ' level 1.
        cmbIFC.Items.Add("Tutti i livelli")
        For i = 0 To edificio.Livelli.Count - 1
            cmbIFC.Items.Add(edificio.Livelli.Item(i).Nome)
        Next
        cmbIFC.SelectedIndex = 0
        cmbIFC.EndUpdate()

        'Mi occupo del cmbEpiX: aggiungo tutte le unità immobiliari

        cmbEpiX.BeginUpdate()
        cmbEpiX.Items.Clear()
        cmbEpiX.Items.Add("Tutte le unità immobiliari")
        For i = 0 To edificio.UnitàImmobiliari.Count - 1
            cmbEpiX.Items.Add(edificio.UnitàImmobiliari.Item(i).Nome)
        Next
        ' Index 0 of this combo likewise means all units.
        cmbEpiX.SelectedIndex = 0
        cmbEpiX.EndUpdate()

        MostraLocaliNonAssociatiAZone()
        MostraLocaliAssociatiAZone()
    End Sub

    ''' <summary>
    ''' Rebuilds the left tree with rooms not yet assigned, limited to the level chosen in cmbIFC.
    ''' It sets Tag to "A" before the scan and clears it when a room is added, so "A" afterwards
    ''' means the tree is empty.
    ''' </summary>
    Private Sub MostraLocaliNonAssociatiAZone()
        On Error Resume Next

        AdvTreeIFC.BeginUpdate()

        AdvTreeIFC.ClearAndDisposeAllNodes()

        Dim rootSinistra As New DevComponents.AdvTree.Node(My.Resources.Locali_ancora_da_assegnare)
        rootSinistra.Style = stileTitolo
        rootSinistra.Name = "root"
        rootSinistra.CheckBoxVisible = True

        AdvTreeIFC.Nodes.Add(rootSinistra)

        Dim rootSinistra2 As New DevComponents.AdvTree.Node("Locali non riscaldati, serre o altro")
        rootSinistra2.Style = stileTitolo
        rootSinistra2.Name = "root2"
        rootSinistra2.CheckBoxVisible = True

        AdvTreeIFC.Nodes.Add(rootSinistra2)

        AdvTreeIFC.Tag = "A"

        Dim Struttura As ElementiGrafici.Struttura

        For i = 0 To edificio.Livelli.Count - 1
            ' For example, with SelectedIndex 3 only i = 2 passes.
            If cmbIFC.SelectedIndex <> 0 AndAlso i <> cmbIFC.SelectedIndex - 1 Then
                Continue For
            End If

            For k = 0 To edificio.Livelli(i).Strutture.Count - 1

                Struttura = edificio.Livelli(i).Strutture.Item(k)
                ' A heated room counts as unassigned when its idZona is not a known climate-zone
                ' id, for example 0.
                If Struttura.IsLocale AndAlso Not listaIdZone.Contains(Struttura.idZona) Then
                    Dim nuovoNodo As New DevComponents.AdvTree.Node
                    nuovoNodo.Text = Struttura.Codice

                    ' The node name is the structure's GUID; GetStruttura and FindNodeByName find
                    ' the room by it later.
                    nuovoNodo.Name = Struttura.GUID
                    nuovoNodo.Image = My.Resources.generica_TV
                    nuovoNodo.Tag = 10
                    nuovoNodo.CheckBoxVisible = True
                    nuovoNodo.Cells.Add(New DevComponents.AdvTree.Cell(edificio.Livelli(i).Nome))
                    rootSinistra.Nodes.Add(nuovoNodo)

                    nuovoNodo.Dispose()


                    AdvTreeIFC.Tag = ""

                ElseIf Struttura.IsLocaleNon AndAlso Not listaIdZoneNon.Contains(Struttura.idZona) AndAlso Struttura.idZona = 0 Then
                    Dim nuovoNodo As New DevComponents.AdvTree.Node(Struttura.Codice)


                    nuovoNodo.Image = My.Resources.generica_TV

                    nuovoNodo.Name = Struttura.GUID
                    nuovoNodo.Tag = 11
                    nuovoNodo.CheckBoxVisible = True
                    nuovoNodo.Cells.Add(New DevComponents.AdvTree.Cell(edificio.Livelli(i).Nome))
                    rootSinistra2.Nodes.Add(nuovoNodo)

                    nuovoNodo.Dispose()

                    AdvTreeIFC.Tag = ""

                End If

            Next
        Next

        ' A root with no saved state opens by default.
        If Me.Aperti.ContainsKey(rootSinistra.Name) Then
            rootSinistra.Expanded = Aperti.Item(rootSinistra.Name)
        Else
            rootSinistra.Expand()

        End If

        If Me.Aperti.ContainsKey(rootSinistra2.Name) Then
            rootSinistra2.Expanded = Me.Aperti.Item(rootSinistra2.Name)
        Else
            rootSinistra2.Expand()
        End If

        ' The level column gets a fixed 100 px and the name column takes the rest. For example, a
        ' 400 px wide tree with a 17 px scrollbar gives 400-17-2 = 381, so the name column is 281.
        Dim larghezza As Single = Me.AdvTreeIFC.Width - Windows.Forms.SystemInformation.VerticalScrollBarWidth - 2
        AdvTreeIFC.Columns.Item(0).Width.Absolute = larghezza - 100
        AdvTreeIFC.Columns.Item(1).Width.Absolute = 100
        AdvTreeIFC.EndUpdate()
    End Sub

    ''' <summary>
    ''' Rebuilds the right tree: units first, then climate zones under the unit whose GUID equals
    ''' the zone's GUIDUI_ZR, then the three headers, then each assigned room under its zone or
    ''' header. Zone nodes are named by their id, so a room finds its parent with CStr(idZona).
    ''' </summary>
    Private Sub MostraLocaliAssociatiAZone()
        On Error Resume Next

        AdvTreeEpiX.BeginUpdate()

        AdvTreeEpiX.ClearAndDisposeAllNodes()

        For i = 0 To edificio.UnitàImmobiliari.Count - 1
            ' The match is an exact test on the unit name. For example, selecting "A1" does not
            ' show a unit named "A10".
            If cmbEpiX.SelectedIndex > 0 AndAlso cmbEpiX.Text <> "" AndAlso edificio.UnitàImmobiliari.Item(i).Nome <> cmbEpiX.Text Then
                Continue For
            End If

            ' Units are top-level nodes named by GUID, the key zones use to find them.
            Dim rootdx As New DevComponents.AdvTree.Node(edificio.UnitàImmobiliari.Item(i).Nome)
            rootdx.Name = edificio.UnitàImmobiliari.Item(i).GUID
            rootdx.Style = stileTitolo
            rootdx.Tag = 1    'unità immobiliare
            rootdx.Image = My.Resources.edificio_16
            rootdx.CheckBoxVisible = True
            AdvTreeEpiX.Nodes.Add(rootdx)
            If Aperti.ContainsKey(rootdx.Name) Then
                rootdx.Expanded = Aperti.Item(rootdx.Name)
            End If
            rootdx.Dispose()
        Next


        Dim root As DevComponents.AdvTree.Node
        For i = 0 To listaIdZone.Count - 1

            '2) <Unità Immobiliare+codice>
            root = AdvTreeEpiX.FindNodeByName(listaGUIDUIZone.Item(i))


            'qui aggiunge la zona
            Dim nodoZona As New DevComponents.AdvTree.Node(listaNomiZone.Item(i))
            nodoZona.Name = CStr(listaIdZone.Item(i))
            nodoZona.Image = My.Resources.zone_16
            nodoZona.Tag = 2
            nodoZona.CheckBoxVisible = True
            root.Nodes.Add(nodoZona)
            If Aperti.ContainsKey(nodoZona.Name) Then
                nodoZona.Expanded = Aperti.Item(nodoZona.Name)
            End If
            nodoZona.Dispose()

        Next

        ' Headers are added after the units, so they sit at the bottom of the tree.
        CreaNodiStandard(AdvTreeEpiX)

        Dim Struttura As ElementiGrafici.Struttura

        'qui mette i locali
        For i = 0 To edificio.Livelli.Count - 1
            For k = 0 To edificio.Livelli(i).Strutture.Count - 1

                Struttura = edificio.Livelli(i).Strutture.Item(k)

                ' An unheated room is shown when it was dropped on a header (negative idZona) or
                ' points at a known unheated zone.
                If Struttura.IsLocaleNon AndAlso (Struttura.idZona < 0 OrElse listaIdZoneNon.Contains(Struttura.idZona)) Then
                    Dim nodoLocale As New DevComponents.AdvTree.Node(Struttura.Codice)
                    nodoLocale.Image = My.Resources.generica_TV

                    nodoLocale.Name = Struttura.GUID
                    nodoLocale.CheckBoxVisible = True
                    nodoLocale.Cells.Add(New DevComponents.AdvTree.Cell(edificio.Livelli(i).Nome))
                    If Struttura.idZona < 0 Then
                        'locale che sta al posto delle zone non riscaldate, serre ed edificio riscaldato confinante
                        Select Case Math.Abs(Struttura.idZona)
                            Case 4                              'zone non riscaldate
                                root = AdvTreeEpiX.FindNodeByName("GUID1")
                                nodoLocale.Tag = 7
                            Case 5                              'Serre
                                root = AdvTreeEpiX.FindNodeByName("GUID2")
                                nodoLocale.Tag = 8
                            Case 6                              'Edificio riscaldato confinante
                                root = AdvTreeEpiX.FindNodeByName("GUID3")
                                nodoLocale.Tag = 9
                            Case Else
                                root = Nothing
                        End Select
                    Else
                        ' A positive id is placed by its zone's TipoZNR: 0, 1 and 2 pick GUID1,
                        ' GUID2 and GUID3. For example, an id whose TipoZNR is 1 lands under
                        ' "Serre solare" with Tag 8.
                        Select Case listaTipoZoneNon.Item(listaIdZoneNon.IndexOf(Struttura.idZona))
                            Case 0                              'zone non riscaldate
                                root = AdvTreeEpiX.FindNodeByName("GUID1")
                                nodoLocale.Tag = 7
                            Case 1                              'Serre
                                root = AdvTreeEpiX.FindNodeByName("GUID2")
                                nodoLocale.Tag = 8
                            Case 2                              'Edificio riscaldato confinante
                                root = AdvTreeEpiX.FindNodeByName("GUID3")
                                nodoLocale.Tag = 9
                            Case Else
                                root = Nothing
                        End Select
                    End If

                    ' Rooms whose value matches no header are left out.
                    If root IsNot Nothing Then
                        root.Nodes.Add(nodoLocale)
                    End If

                    nodoLocale.Dispose()

                ElseIf Struttura.IsLocale AndAlso listaIdZone.Contains(Struttura.idZona) Then
                    Dim nodoLocale As New DevComponents.AdvTree.Node(Struttura.Codice)
                    nodoLocale.Image = My.Resources.generica_TV

                    nodoLocale.Name = Struttura.GUID
                    nodoLocale.Tag = 3
                    nodoLocale.CheckBoxVisible = True
                    nodoLocale.Cells.Add(New DevComponents.AdvTree.Cell(edificio.Livelli(i).Nome))
                    root = AdvTreeEpiX.FindNodeByName(CStr(Struttura.idZona))
                    root.Nodes.Add(nodoLocale)
                    nodoLocale.Dispose()

                End If
            Next
        Next

        ' Same column split as the left tree: 100 px for the level column and the remainder for
        ' the name column.
        Dim larghezza As Single = Me.AdvTreeEpiX.Width - Windows.Forms.SystemInformation.VerticalScrollBarWidth - 2
        AdvTreeEpiX.Columns.Item(0).Width.Absolute = larghezza - 100
        AdvTreeEpiX.Columns.Item(1).Width.Absolute = 100
        AdvTreeEpiX.EndUpdate()
    End Sub

    ''' <summary>
    ''' Adds the three fixed headers. Their names GUID1-GUID3 are the keys
    ''' MostraLocaliAssociatiAZone searches for, and their Tags 4-6 are what a drop negates into
    ''' idZona and what btnDisAssocia maps to TipoZNR 0-2.
    ''' </summary>
    Private Sub CreaNodiStandard(ByVal dove As DevComponents.AdvTree.AdvTree)
        On Error Resume Next
        'intestazioni nodi studio relazione

        Dim nodo As New DevComponents.AdvTree.Node("Zone non riscaldate")
        nodo.Tag = 4
        nodo.CheckBoxVisible = True
        nodo.Name = "GUID1"
        dove.Nodes.Add(nodo)

        Dim nodo1 As New DevComponents.AdvTree.Node("Serre solare")
        nodo1.Tag = 5
        nodo1.CheckBoxVisible = True
        nodo1.Name = "GUID2"
        dove.Nodes.Add(nodo1)

        Dim nodo2 As New DevComponents.AdvTree.Node("Edificio riscaldato confinante")
        nodo2.Tag = 6
        nodo2.CheckBoxVisible = True
        nodo2.Name = "GUID3"
        dove.Nodes.Add(nodo2)


    End Sub

    ''' <summary>
    ''' Same recursive check cascade as ArchiviRelazione_CheckNodi, used by the right tree.
    ''' </summary>
    Private Sub ArchiviIFC_CheckNodi(ByVal nodo As DevComponents.AdvTree.Node, ByVal valore As Boolean)
        On Error Resume Next
        If nodo.CheckBoxVisible Then nodo.Checked = valore
        If nodo.Nodes.Count > 0 Then

            For i = 0 To nodo.Nodes.Count - 1
                ArchiviIFC_CheckNodi(nodo.Nodes(i), valore)
            Next

        End If
    End Sub

#End Region

    Private Sub cmbEpiX_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbEpiX.SelectedIndexChanged


    End Sub
End Class
End Namespace
