' Lets the user build groups of rooms by dragging nodes between two trees: advLocali lists each
' building level with its rooms, and advGruppi lists each group in
' Archivi.ClGlobal.edificio.GruppiLocali with its rooms. In both trees Tag 0 marks a parent node
' (a level or a group) and Tag 1 marks a room, and a node's Name holds the GUID. Dropping rooms on
' advGruppi adds them to a new or existing group, but only rooms in the same zone as the group's
' reference room. Dragging from advGruppi back to advLocali removes them. The constructor fills
' the zone names, Load builds the rooms tree and its lookup dictionaries before the groups tree,
' and every edit changes the group list and then rebuilds advGruppi.
Namespace TERMOLOG.IG
Public Class frmEdificio_GruppiLocali

    ''' <summary>
    ''' Client point of the last left mouse-down in advLocali, used to decide when a mouse move
    ''' becomes a drag.
    ''' </summary>
    Dim pPuntoIFC As Point
    Dim pPuntoGRUPPI As Point
    ''' <summary>
    ''' True while the drag in progress started in advGruppi, so each drop handler can tell which
    ''' tree the node came from.
    ''' </summary>
    Dim dagruppi As Boolean

    ''' <summary>
    ''' Maps each room GUID to its zone id, filled by MostraLocali; the drop handler compares these
    ''' ids to keep a group within one zone.
    ''' </summary>
    Dim dizioidlocali As New Dictionary(Of String, Integer)
    Dim dizionomilocali As New Dictionary(Of String, String)

    ''' <summary>
    ''' Maps zone id to zone name, used to fill the second column of every room node in both trees.
    ''' </summary>
    Dim diziozone As New Dictionary(Of Integer, String)

    ''' <summary>
    ''' initForm runs after InitializeComponent because it sets up the tree controls that the
    ''' designer creates.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione
        ' dopo la chiamata a InitializeComponent().
        initForm()
    End Sub
    ''' <summary>
    ''' With On Error Resume Next, a failing statement is skipped and the rest still run, so the
    ''' tree is rebuilt even if clearing fails.
    ''' </summary>
    Private Sub btnEliminaTutto_Click(sender As Object, e As EventArgs) Handles btnEliminaTutto.Click
        On Error Resume Next

        If MsgBox("Elimino tutti i gruppi?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        Archivi.ClGlobal.edificio.GruppiLocali.Clear()
        Archivi.ClGlobal.edificio.GruppiLocali = New List(Of Archivi.Edificio.gruppoLocali)
        MostraGruppi()
    End Sub

    Private Sub btnEliminaSelezione_Click(sender As Object, e As EventArgs) Handles btnEliminaSelezione.Click

        On Error Resume Next
        If advGruppi.SelectedNodes.Count = 0 Then Exit Sub
        Dim gru As Archivi.Edificio.gruppoLocali
        Dim nomeloc As String = ""
        ' For a room node, a group with only that room is removed whole (nomeloc left empty),
        ' because otherwise it would become an empty group.
        If advGruppi.SelectedNodes(0).Tag = 1 Then
            gru = Archivi.ClGlobal.edificio.GruppiLocali_Get(advGruppi.SelectedNodes(0).Parent.Name)
            If gru.lista.Count = 1 Then nomeloc = "" Else nomeloc = advGruppi.SelectedNodes(0).Name
        Else
            gru = Archivi.ClGlobal.edificio.GruppiLocali_Get(advGruppi.SelectedNodes(0).Name)
        End If
        If gru Is Nothing Then Exit Sub

        If MsgBox("Elimino l'elemento selezionato?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        ' An empty nomeloc means remove the whole group, either because a group node was selected
        ' or because the room was the group's last one.
        If nomeloc = "" Then
            Archivi.ClGlobal.edificio.GruppiLocali.Remove(gru)
        Else
            gru.lista.Remove(nomeloc)
        End If
        MostraGruppi()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next


        ' ArmonizzaGruppi runs on the group list before the dialog closes, just as it does on
        ' load.
        Archivi.ClGlobal.edificio.ArmonizzaGruppi()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accepts any effect so a node dragged from advGruppi can be dropped here and removed from its
    ''' group.
    ''' </summary>
    Private Sub advlocali_DragEnter(sender As Object, e As DragEventArgs) Handles advLocali.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub advlocali_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles advLocali.NodeMouseDown
        If e.Button = MouseButtons.Left Then
            pPuntoIFC = New Point(e.X, e.Y)
        End If
    End Sub
    ''' <summary>
    ''' A drag starts only for room nodes (Tag 1), once the pointer has moved more than 5 pixels on
    ''' either axis. For example, a press at (10,10) and a move to (16,10) gives a difference of 6
    ''' and starts the drag.
    ''' </summary>
    Private Sub advlocali_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles advLocali.NodeMouseMove
        On Error Resume Next

        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Math.Abs(pPuntoIFC.X - e.X) > 5 OrElse Math.Abs(pPuntoIFC.Y - e.Y) > 5 Then
                If e.Node.Tag = 1 Then
                    dagruppi = False
                    advLocali.DoDragDrop(CType(e.Node, DevComponents.AdvTree.Node), DragDropEffects.Copy)
                End If
            End If
        End If
    End Sub
    Private Sub advLocali_DragDrop(sender As Object, e As DragEventArgs) Handles advLocali.DragDrop
        On Error Resume Next
        ' Drops are handled here only when the node came from advGruppi, so rooms dragged inside
        ' advLocali are ignored.
        If Not dagruppi Then Exit Sub

        ' Removal happens only when no node in advGruppi is checked; in that case the dropped node
        ' is the one taken from the drag data.
        Dim checked As List(Of DevComponents.AdvTree.Node) = Me.advGruppi.CheckedNodes
        If checked Is Nothing OrElse checked.Count = 0 Then
            Dim nodo As DevComponents.AdvTree.Node = CType(e.Data.GetData("DevComponents.AdvTree.Node"), DevComponents.AdvTree.Node)
            ' A group node removes the whole group, while a room node removes only that room from
            ' its parent group, or the group too when it was its only room.
            If nodo.Tag = 0 Then
                Dim gru As Archivi.Edificio.gruppoLocali = Archivi.ClGlobal.edificio.GruppiLocali_Get(nodo.Name)
                If gru IsNot Nothing Then Archivi.ClGlobal.edificio.GruppiLocali.Remove(gru)
                Me.advGruppi.Nodes.Remove(nodo)
            Else
                Dim gru As Archivi.Edificio.gruppoLocali = Archivi.ClGlobal.edificio.GruppiLocali_Get(nodo.Parent.Name)
                If gru IsNot Nothing Then
                    gru.lista.Remove(nodo.Name)
                    If gru.lista.Count = 0 Then
                        Archivi.ClGlobal.edificio.GruppiLocali.Remove(gru)
                        nodo.Parent.Remove()
                    Else
                        nodo.Remove()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Stores the expanded state on the level whose GUID is the node Name, so MostraLocali can
    ''' expand the level again when it rebuilds the tree.
    ''' </summary>
    Private Sub advLocali_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles advLocali.AfterExpand
        On Error Resume Next
        If e.Node.Tag = 0 Then
            If e.Node.Name <> "" Then
                Archivi.ClGlobal.edificio.Livelli.Find(e.Node.Name).Aperto = True
            End If
        End If
    End Sub

    Private Sub advLocali_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles advLocali.AfterCollapse
        On Error Resume Next
        If e.Node.Tag = 0 Then
            Archivi.ClGlobal.edificio.Livelli.Find(e.Node.Name).Aperto = False
        End If
    End Sub

    Private Sub advgruppi_DragEnter(sender As Object, e As DragEventArgs) Handles advGruppi.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub advGruppi_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles advGruppi.NodeMouseDown
        If e.Button = MouseButtons.Left Then
            pPuntoGRUPPI = New Point(e.X, e.Y)
        End If
    End Sub
    ''' <summary>
    ''' Unlike advLocali, any node can be dragged from here, both a group and a room. dagruppi is
    ''' set first so the drop handlers know the source.
    ''' </summary>
    Private Sub advGruppi_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles advGruppi.NodeMouseMove
        On Error Resume Next


        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Math.Abs(pPuntoGRUPPI.X - e.X) > 5 OrElse Math.Abs(pPuntoGRUPPI.Y - e.Y) > 5 Then
                dagruppi = True
                advGruppi.DoDragDrop(CType(e.Node, DevComponents.AdvTree.Node), DragDropEffects.Copy)
            End If
        End If
    End Sub
    Private Sub advgruppi_DragDrop(sender As Object, e As DragEventArgs) Handles advGruppi.DragDrop
        On Error Resume Next

        ' A node dragged out of advGruppi and dropped back on it is ignored.
        If dagruppi Then Exit Sub

        ' The drag event gives screen coordinates, so they are converted to the tree's client
        ' coordinates before looking up the node under the cursor.
        Dim p As Point = advGruppi.PointToClient(New Point(e.X, e.Y))

        Dim nodo As DevComponents.AdvTree.Node = advGruppi.GetNodeAt(p.X, p.Y)

        ' Select the node it points to in the TreeView
        If Not nodo Is Nothing Then
            advGruppi.SelectedNode = nodo
        End If


        ' This is the node under the drop point; if the drop lands on empty space, it is whichever
        ' node was selected before.
        Dim selezionato As DevComponents.AdvTree.Node = advGruppi.SelectedNode
        Dim checked As List(Of DevComponents.AdvTree.Node)
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) = True Then


            ' The checked rooms in advLocali are added together; if none are checked, the single
            ' dragged room is used as a one-item list.
            checked = advLocali.CheckedNodes
            If checked Is Nothing OrElse checked.Count = 0 Then
                Dim lista As DevComponents.AdvTree.Node = CType(e.Data.GetData("DevComponents.AdvTree.Node"), DevComponents.AdvTree.Node)
                checked = New List(Of DevComponents.AdvTree.Node)
                checked.Add(lista)
            End If

            ' Nothing is added when GruppiLocali_LocaleImpegnato returns True for the first room.
            If Not Archivi.ClGlobal.edificio.GruppiLocali_LocaleImpegnato(checked(0).Name) Then

                ' With no target node, a group whose leader is the first room is reused, or a new
                ' group is made and named after that room's text. The zone reference is the
                ' group's first room if it already has rooms, or else the first checked room.
                If selezionato Is Nothing Then
                    Dim gru As Archivi.Edificio.gruppoLocali = Archivi.ClGlobal.edificio.GruppiLocali_GetFromLeader(checked(0).Name)
                    If gru Is Nothing Then gru = New Archivi.Edificio.gruppoLocali
                    gru.nome = checked(0).Text
                    Dim ref As String = ""
                    If gru.lista.Count > 0 Then ref = gru.lista(0)
                    Dim key As String = If(ref = "", checked(0).Name, ref)
                    Dim refzona As Integer = dizioidlocali(key)
                    Dim errore As Boolean
                    ' Rooms in another zone are skipped and reported once. For example, with
                    ' checked rooms A and B in zone 1 and C in zone 2, a new group gets key A and
                    ' refzona 1. A and B are added, C is skipped, and the message names A's code.
                    For i As Integer = 0 To checked.Count - 1
                        If ref = checked(i).Name Then Continue For
                        If dizioidlocali(checked(i).Name) <> refzona Then
                            errore = True
                            Continue For
                        End If
                        gru.lista.Add(checked(i).Name)
                    Next
                    gru.Aperto = True
                    If errore Then
                        MsgBox(String.Format("Il locale selezionato non appartiene alla stessa zona climatizzata del locale {0}", dizionomilocali(key)), MsgBoxStyle.Exclamation, "Attenzione")
                    End If
                    ' Only a group that ended up with at least one room is appended to the list.
                    If gru.lista.Count > 0 Then Archivi.ClGlobal.edificio.GruppiLocali.Add(gru)

                Else

                    Dim ng As Archivi.Edificio.gruppoLocali
                    ' A drop on a room node adds to that room's parent group, and a drop on a
                    ' group node adds to that group. The group's first room sets the zone that new
                    ' rooms must match.
                    If selezionato.Tag = 1 Then
                        ng = Archivi.ClGlobal.edificio.GruppiLocali_Get(selezionato.Parent.Name)
                    Else
                        ng = Archivi.ClGlobal.edificio.GruppiLocali_Get(selezionato.Name)
                    End If
                    Dim key As String = ng.lista(0)

                    Dim refzona As Integer = dizioidlocali(key)
                    Dim errore As Boolean
                    For i As Integer = 0 To checked.Count - 1
                        If key = checked(i).Name Then Continue For
                        If dizioidlocali(checked(i).Name) <> refzona Then
                            errore = True
                            Continue For
                        End If
                        ' Contains stops a room that is already in the group from being added
                        ' twice.
                        If Not ng.lista.Contains(checked(i).Name) Then ng.lista.Add(checked(i).Name)
                    Next
                    ng.Aperto = True
                    If errore Then
                        MsgBox(String.Format("Il locale selezionato non appartiene alla stessa zona climatizzata del locale {0}", dizionomilocali(key)), MsgBoxStyle.Exclamation, "Attenzione")
                    End If
                End If
            End If
        End If

        ' The groups tree is rebuilt from the model after every drop, and dagruppi is reset for
        ' the next drag.
        MostraGruppi()
        dagruppi = False
    End Sub

    ''' <summary>
    ''' Only group nodes (Tag 0) record their expanded state, in the group's Aperto flag, which
    ''' MostraGruppi reads on rebuild.
    ''' </summary>
    Private Sub advGruppi_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles advGruppi.AfterExpand

        On Error Resume Next
        If e.Node Is Nothing Then Exit Sub

        If e.Node.Tag = 0 Then
            Dim gruppo As Archivi.Edificio.gruppoLocali = Archivi.ClGlobal.edificio.GruppiLocali_Get(e.Node.Name)
            If gruppo IsNot Nothing Then gruppo.Aperto = True
        End If
    End Sub

    Private Sub advGruppi_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles advGruppi.AfterCollapse

        On Error Resume Next

        If e.Node.Tag = 0 Then
            Dim gruppo As Archivi.Edificio.gruppoLocali = Archivi.ClGlobal.edificio.GruppiLocali_Get(e.Node.Name)
            gruppo.Aperto = False
        End If
    End Sub
    ''' <summary>
    ''' Fills diziozone from the zone table in Archivi.ClGlobal.prog, whose entries are read from
    ''' index 1 through gb_numZone.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next
        Archivi.helper.advTree_SistemaColori(advGruppi, True, False, 3)
        Archivi.helper.advTree_SistemaColori(advLocali, True, False, 3)
        advGruppi.GridRowLines = False
        advGruppi.GridColumnLines = False
        advLocali.GridRowLines = False
        advLocali.GridColumnLines = False

        For i As Integer = 1 To Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            diziozone.Add(CInt(Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id), Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i).Nome)
        Next
    End Sub
    ''' <summary>
    ''' MostraLocali must run before MostraGruppi, because it fills dizioidlocali and
    ''' dizionomilocali, which the drop handler reads.
    ''' </summary>
    Private Sub new_Load()

        On Error Resume Next

        Archivi.ClGlobal.edificio.ArmonizzaGruppi()
        If Archivi.ClGlobal.edificio.GruppiLocali Is Nothing Then Archivi.ClGlobal.edificio.GruppiLocali = New List(Of Archivi.Edificio.gruppoLocali)
        MostraLocali()
        MostraGruppi()

    End Sub
    ''' <summary>
    ''' Rebuilds advLocali with one Tag 0 node for each level and one Tag 1 child for each structure
    ''' where IsLocale is true, skipping all other structures.
    ''' </summary>
    Private Sub MostraLocali()

        On Error Resume Next
        advLocali.BeginUpdate()
        advLocali.ClearAndDisposeAllNodes()

        For i As Integer = 0 To Archivi.ClGlobal.edificio.Livelli.Count - 1
            Dim nodolivello As New DevComponents.AdvTree.Node(Archivi.ClGlobal.edificio.Livelli(i).Nome)

            nodolivello.Name = Archivi.ClGlobal.edificio.Livelli(i).GUID
            nodolivello.Image = Archivi.My.Resources.Resources.generica_TV
            nodolivello.Tag = 0
            advLocali.Nodes.Add(nodolivello)
            Dim strut As Archivi.ElementiGrafici.Struttura
            For k As Integer = 0 To Archivi.ClGlobal.edificio.Livelli(i).Strutture.Count - 1
                strut = Archivi.ClGlobal.edificio.Livelli(i).Strutture(k)
                If Not strut.IsLocale Then Continue For
                ' Records each room's zone and code by GUID for the zone check and the warning
                ' message in advgruppi_DragDrop.
                dizioidlocali.Add(strut.GUID, CInt(strut.idZona))
                dizionomilocali.Add(strut.GUID, strut.Codice)

                Dim drom As New DevComponents.AdvTree.Node
                drom.Text = strut.Codice
                drom.Name = strut.GUID
                drom.Image = Archivi.My.Resources.Resources.generica_TV
                drom.Tag = 1
                drom.Cells.Add(New DevComponents.AdvTree.Cell(diziozone(CInt(strut.idZona))))
                nodolivello.Nodes.Add(drom)
            Next

            If Archivi.ClGlobal.edificio.Livelli(i).Aperto Then nodolivello.Expand()
        Next
        ' The first column takes half of the width left after the scrollbar, minus 1, and the
        ' second column is 3 narrower. For example, a width of 400 and a scrollbar of 17 give
        ' CInt(190.5) = 190 (rounded to even) and 187.
        advLocali.Columns(0).Width.Absolute = CInt((advLocali.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth) / 2 - 1)
        advLocali.Columns(1).Width.Absolute = advLocali.Columns(0).Width.Absolute - 3
        advLocali.EndUpdate()
    End Sub
    ''' <summary>
    ''' Rebuilds advGruppi from GruppiLocali. Each group becomes a Tag 0 node named by its guid, and
    ''' each GUID in its lista becomes a Tag 1 child, looked up with GetStruttura and labelled with
    ''' its code and zone name.
    ''' </summary>
    Private Sub MostraGruppi()
        On Error Resume Next
        Dim nnn As DevComponents.AdvTree.Node


        Dim idzona As Integer
        advGruppi.BeginUpdate()
        advGruppi.ClearAndDisposeAllNodes()

        For i As Integer = 0 To Archivi.ClGlobal.edificio.GruppiLocali.Count - 1
            nnn = Nothing

            nnn = New DevComponents.AdvTree.Node(Archivi.ClGlobal.edificio.GruppiLocali(i).nome)
            nnn.Name = Archivi.ClGlobal.edificio.GruppiLocali(i).guid
            nnn.Image = Archivi.My.Resources.Resources.generica_TV
            nnn.Tag = 0
            advGruppi.Nodes.Add(nnn)
            For k As Integer = 0 To Archivi.ClGlobal.edificio.GruppiLocali(i).lista.Count - 1
                Dim strut As Archivi.ElementiGrafici.Struttura = Archivi.ClGlobal.edificio.GetStruttura(Archivi.ClGlobal.edificio.GruppiLocali(i).lista(k), idzona)
                Dim drom As New DevComponents.AdvTree.Node
                drom.Text = strut.Codice
                drom.Name = strut.GUID
                drom.Image = Archivi.My.Resources.Resources.generica_TV
                drom.Tag = 1
                drom.Cells.Add(New DevComponents.AdvTree.Cell(diziozone(CInt(strut.idZona))))
                nnn.Nodes.Add(drom)
            Next
            ' Groups marked Aperto are expanded again, so the expanded state survives the full
            ' rebuild done after every edit.
            If Archivi.ClGlobal.edificio.GruppiLocali(i).Aperto Then nnn.Expand()
        Next
        advGruppi.Columns(0).Width.Absolute = CInt((advGruppi.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth) / 2 - 1)
        advGruppi.Columns(1).Width.Absolute = advGruppi.Columns(0).Width.Absolute - 3
        advGruppi.EndUpdate()

    End Sub

    Private Sub frmEdificio_GruppiLocali_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        new_Load()
    End Sub
End Class
End Namespace
