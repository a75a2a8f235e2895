' Builds and drives a tree view of the project held in ilProgettoCanna. Aggiorna clears the tree
' and rebuilds it from that project: the project node, a calculation-parameters node and,
' depending on the project type, generators with flue and air branches holding their canale,
' camino and comignolo nodes, each made by one of the Add_ builders. Every node stores an
' E_LIVELLO value in Tag and an identifier in Name, and the selection handlers turn these back
' into NodeSelected and BeforeSelection events for the host. The host can veto a pending selection
' by calling RifiutaSelezione from inside its BeforeSelection handler, and can move the selection
' with SelezioneElemento or Riseleziona. Captions are two-size markup built with getTesto and cbr,
' and after each rebuild the search box text highlights matching nodes.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.ArchiviUI
Imports DevComponents.AdvTree
Imports TERMOLOG.Strumenti
Imports System.ComponentModel

Namespace TERMOLOG.CanneFumarie
Public Class ctrAlbero
    ''' <summary>
    ''' Inserted between the parts of a caption so each node shows a size-12 title line over a
    ''' size-8 detail line.
    ''' </summary>
    Private Const cbr As String = "<br/>" 'Andata a capo
    Private pEsci As Boolean = False
    ''' <summary>
    ''' Raised after a node is selected, with the node's level from Tag and its Name, stripped of
    ''' any prefix before the "|".
    ''' </summary>
    Event NodeSelected(ByVal cosa As E_LIVELLO, ByVal guid As String)
    ''' <summary>
    ''' Raised before a selection takes effect; a handler that calls RifiutaSelezione while handling
    ''' it cancels that selection.
    ''' </summary>
    Event BeforeSelection(ByVal cosa As E_LIVELLO, ByVal guid As String)
    Event Elimina()
    Event Duplica()
    ''' <summary>
    ''' Set by RifiutaSelezione, then read and cleared by the next BeforeNodeSelect, so one refusal
    ''' cancels exactly one selection.
    ''' </summary>
    Private pRifiutaSelezione As Boolean
    ''' <summary>
    ''' Working mode set by the host; only DATIGENERALI lets the context menu open.
    ''' </summary>
    Enum E_MODO
        DATIGENERALI
        GENERATORI
        CANALI
        CAMINO
        STAMPA
        VERIFICHE
    End Enum
    Private pModo As E_MODO
    ''' <summary>
    ''' Kind of element a node stands for; stored in each node's Tag and passed back to the host in
    ''' NodeSelected and BeforeSelection.
    ''' </summary>
    Enum E_LIVELLO
        NULLO
        PROGETTO
        DATIGENERALI
        GENERATORI
        GENERATORE
        CANALI_FUMO
        CANALE_FUMO
        CAMINI_FUMO
        CAMINO_FUMO
        CANALI_ARIA
        CANALE_ARIA
        CAMINI_ARIA
        CAMINO_ARIA
        FUMI
        ARIA
        COMIGNOLO
    End Enum

    ''' <summary>
    ''' Within this class Modo is read only by the context-menu check.
    ''' </summary>
    Public Property Modo As E_MODO
        Get
            Return pModo
        End Get
        Set(value As E_MODO)
            pModo = value
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

    ''' <summary>
    ''' Forwards the new selection. FUMI nodes are named "FUMI|" plus the channel GUID, so splitting
    ''' on "|" and taking part 1 hands the host the bare GUID, e.g. "FUMI|abc" gives "abc"; names
    ''' without "|" pass through unchanged.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        If e.Node Is Nothing Then Exit Sub

        If e.Node.Name.Contains("|") Then
            RaiseEvent NodeSelected(e.Node.Tag, e.Node.Name.Split("|")(1))
        Else
            RaiseEvent NodeSelected(e.Node.Tag, e.Node.Name)
        End If

    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        ' With On Error Resume Next, an error in a host handler or in the Tag conversion moves on
        ' to the next statement, so the refusal flag is still checked and cleared.
        On Error Resume Next
        If e.Node Is Nothing Then Exit Sub
        If e.Node.Name.Contains("|") Then
            RaiseEvent BeforeSelection(CType(e.Node.Tag, E_LIVELLO), e.Node.Name.Split("|")(1))
        Else
            RaiseEvent BeforeSelection(CType(e.Node.Tag, E_LIVELLO), e.Node.Name)
        End If
        ' The event is raised synchronously, so by this point pRifiutaSelezione already reflects
        ' what the host decided in its handler.
        If pRifiutaSelezione Then
            e.Cancel = True
        End If
        ' Cleared on every pass so a refusal never carries over to a later selection.
        pRifiutaSelezione = False
    End Sub

    Private Sub txtFind_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtFind.ButtonCustomClick
        ' Clear-search button: emptying the text before the rebuild removes every highlight,
        ' because Aggiorna recreates all nodes.
        txtFind.Text = ""
        Aggiorna()
    End Sub

    Private Sub txtFind_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtFind.ButtonCustom2Click
        ' Refresh button: rebuilds the tree and reapplies the current search text.
        Aggiorna()
    End Sub

    Private Sub txtFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode = Keys.Enter Then Aggiorna()
    End Sub

    ''' <summary>
    ''' The Elimina and Duplica events carry no data, only the fact that the menu item was clicked.
    ''' </summary>
    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        RaiseEvent Elimina()
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        RaiseEvent Duplica()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The menu holding Elimina and Duplica opens only in DATIGENERALI mode; any other mode
        ' cancels the opening.
        If Modo <> E_MODO.DATIGENERALI Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Renames the selected node in place without a rebuild: nome replaces the caption and cella
    ''' the text of the second cell. Does nothing when no node is selected, and any error, such as a
    ''' missing second cell, just leaves that step undone.
    ''' </summary>
    Public Sub Modifica(ByVal nome As String, ByVal cella As String)
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        AdvTree1.SelectedNode.Text = nome
        AdvTree1.SelectedNode.Cells(1).Text = cella
    End Sub

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, since it configures designer-created
    ''' controls. Starting in DATIGENERALI mode means the context menu is available by default.
    ''' </summary>
    Private Sub initForm()
        pModo = E_MODO.DATIGENERALI
        helper.advTree_SistemaColori14(AdvTree1, False, False, 5)
        AdvTree1.NodeSpacing = 8
        txtFind.ButtonCustom.Image = My.Resources.Resources.chiudi_ricerca
        txtFind.ButtonCustom2.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72

    End Sub

    ''' <summary>
    ''' Wraps text in a font-size tag, e.g. getTesto("Camino 1", "8") returns &lt;font
    ''' size="8"&gt;Camino 1&lt;/font&gt;; together with cbr it produces the two-size captions used
    ''' by every builder.
    ''' </summary>
    Private Function getTesto(ByVal testo As String, ByVal corpo As String) As String
        Dim t As String
        t = String.Format("<font size=""{0}"">{1}</font>", corpo, testo)
        Return t


    End Function

    ''' <summary>
    ''' Rebuilds the whole tree from ilProgettoCanna, then applies the search. Nothing survives from
    ''' the old tree: styles, highlights and expansion are recreated, and the previous selection
    ''' comes back only if the search selects a match.
    ''' </summary>
    Public Sub Aggiorna()
        ' A failing statement is skipped and the next one runs, so even a partly built tree still
        ' reaches EndUpdate.
        On Error Resume Next
        ' BeginUpdate suspends repainting until the EndUpdate at the end, so the clear and the
        ' rebuild appear as a single change.
        AdvTree1.BeginUpdate()
        AdvTree1.DragDropNodeCopyEnabled = False
        AdvTree1.MultiNodeDragDropAllowed = False
        AdvTree1.PaintDragDropInsertMarker = False
        AdvTree1.GridRowLines = False
        AdvTree1.Nodes.Clear()

        Dim nProgetto As New Node
        ' Title is the project name at size 12. In the detail format, index 0 receives Nothing and
        ' is never referenced, so the size-8 text reads city<br/>generator type<br/>calculation
        ' type, chimney type.
        nProgetto.Text = String.Format("{0}{1}", getTesto(ilProgettoCanna.DatiGenerali.Nome, "12"), cbr)
        nProgetto.Text = String.Format("{0}{1}", nProgetto.Text, getTesto(String.Format("{1}{2}{3}{2}{4}, {5}", Nothing, ilProgettoCanna.Città.ToString(), cbr, GetEnumDescription(ilProgettoCanna.TipoGeneratore), GetEnumDescription(ilProgettoCanna.TipoDiCalcolo), GetEnumDescription(ilProgettoCanna.TipoCamino)), "8"))
        nProgetto.Tag = E_LIVELLO.PROGETTO
        ' Name holds the project GUID, which SelezioneElemento matches and the selection events
        ' report.
        nProgetto.Name = ilProgettoCanna.DatiGenerali.GUID
        nProgetto.DragDropEnabled = False
        nProgetto.Expanded = True
        nProgetto.Image = My.Resources.progetto_16
        nProgetto.Tooltip = String.Format("{0} - {1}", ilProgettoCanna.DatiGenerali.Nome, ilProgettoCanna.Città.ToString())
        AdvTree1.Nodes.Add(nProgetto)


        Dim nParCal As New Node
        nParCal.Text = String.Format("{0}{1}", getTesto("Parametri di calcolo", "12"), cbr)
        ' Temperatures are shown with one decimal by N1, e.g. 20 and -5 become 20.0 and -5.0 using
        ' the current culture's separator, followed on a new line by the chimney operating mode.
        nParCal.Text = String.Format("{0}{1}", nParCal.Text, getTesto(String.Format("Tmax={0} °C - Tmin={1} °C{2}{3}", ilProgettoCanna.DatiAmbiente.T1.ToString("N1"), ilProgettoCanna.DatiAmbiente.T2.ToString("N1"), cbr, GetEnumDescription(ilProgettoCanna.DatiAmbiente.FunzionamentoCamino)), "8"))

        nParCal.Tag = E_LIVELLO.ARIA
        nParCal.Name = ilProgettoCanna.DatiGenerali.GUID
        nParCal.DragDropEnabled = False
        nParCal.Image = My.Resources.parametri_calcolo_16
        nParCal.Tooltip = ilProgettoCanna.DatiGenerali.Descrizione
        nProgetto.Nodes.Add(nParCal)

        ' The tree shape depends on the project type; a type not listed here leaves only the
        ' project and parameters nodes.
        Select Case ilProgettoCanna.TipoDiProgetto
            Case ProgettoCannaFumaria.E_TIPO_PROGETTO.E_CAMINO_SEMPLICE
                ' A single-chimney project shows only the first generator, placed directly under
                ' the project node with no GENERATORI group.
                Dim canna = ilProgettoCanna.Generatori(0)
                Dim nGeneratori As Node = Add_Generatore(nProgetto, canna)
                Dim nFumo As New Node
                nFumo.Text = "FUMI"
                nFumo.Tag = E_LIVELLO.FUMI
                ' The "FUMI|" prefix keeps this Name distinct from the flue channel node added
                ' below it, which is named with the same GUID; the selection handlers strip the
                ' prefix again.
                nFumo.Name = "FUMI|" & canna.CanaleFumo.GUID
                nFumo.DragDropEnabled = False
                nFumo.Expanded = True
                nFumo.Image = My.Resources.fumo_16
                nFumo.Tooltip = ilProgettoCanna.Generatori.Descrizione
                ' Unlike the branch nodes in the multi-generator layouts, this FUMI node can be
                ' selected.
                nFumo.Selectable = True
                nGeneratori.Nodes.Add(nFumo)
                Add_Canale(nFumo, canna.CanaleFumo)
                Add_Camino(nFumo, canna.CaminoFumo)
                ' Only A_PAVIMENTO chimneys get an ARIA branch with the air channel and chimney;
                ' every other chimney type ends the flue branch with the comignolo node instead.
                If ilProgettoCanna.TipoCamino = ProgettoCannaFumaria.E_TIPO_CAMINO.A_PAVIMENTO Then
                    Dim nAria As New Node
                    nAria.Text = "ARIA"
                    nAria.Tag = E_LIVELLO.ARIA
                    nAria.Name = canna.CanaleAria.GUID
                    nAria.DragDropEnabled = False
                    nAria.Expanded = True
                    nAria.Image = My.Resources.aria_16
                    nAria.Tooltip = ilProgettoCanna.Generatori.Descrizione
                    nAria.Selectable = False
                    nGeneratori.Nodes.Add(nAria)
                    ' The skipped argument leaves RispettaSelezione False, so the node is
                    ' appended; True in the last argument selects the air tags and icons.
                    Add_Canale(nAria, canna.CanaleAria, , True)
                    Add_Camino(nAria, canna.CaminoAria, , True)
                Else
                    Add_Comignolo(nFumo, ilProgettoCanna.Generatori.Comignolo)
                End If



            ' Shared and separate generators build the same layout: a GENERATORI group, then under
            ' each generator a FUMI and an ARIA branch, each holding its channel followed by its
            ' chimney. Neither branch node can be selected, and no comignolo node is added.
            Case ProgettoCannaFumaria.E_TIPO_PROGETTO.GENERATORI_CONDIVISO
                Dim nGeneratori As New Node
                nGeneratori.Text = ilProgettoCanna.Generatori.Nome
                nGeneratori.Tag = E_LIVELLO.GENERATORI
                nGeneratori.Name = ilProgettoCanna.Generatori.GUID
                nGeneratori.DragDropEnabled = False
                nGeneratori.Expanded = True
                nGeneratori.Image = My.Resources.Resources.generatori_16
                nGeneratori.Tooltip = ilProgettoCanna.Generatori.Descrizione
                nProgetto.Nodes.Add(nGeneratori)
                For Each canna In ilProgettoCanna.Generatori
                    Dim nGen As Node = Add_Generatore(nGeneratori, canna)
                    Dim nFumo As New Node
                    nFumo.Text = canna.CanaleFumo.Nome
                    nFumo.Tag = E_LIVELLO.FUMI
                    nFumo.Name = "FUMI|" & canna.CanaleFumo.GUID
                    nFumo.DragDropEnabled = False
                    nFumo.Expanded = True
                    nFumo.Image = My.Resources.Resources.generatori_16
                    nFumo.Tooltip = ilProgettoCanna.Generatori.Descrizione
                    nFumo.Selectable = False
                    nGen.Nodes.Add(nFumo)
                    Add_Canale(nFumo, canna.CanaleFumo)
                    Add_Camino(nFumo, canna.CaminoFumo)
                    Dim nAria As New Node
                    nAria.Text = canna.CanaleAria.Nome
                    nAria.Tag = E_LIVELLO.ARIA
                    nAria.Name = canna.CanaleAria.GUID
                    nAria.DragDropEnabled = False
                    nAria.Expanded = True
                    nAria.Image = My.Resources.Resources.generatori_16
                    nAria.Tooltip = ilProgettoCanna.Generatori.Descrizione
                    nAria.Selectable = False
                    nGen.Nodes.Add(nAria)
                    Add_Canale(nAria, canna.CanaleAria, , True)
                    Add_Camino(nAria, canna.CaminoAria, , True)
                Next


            ' Builds exactly the same layout as the shared case above.
            Case ProgettoCannaFumaria.E_TIPO_PROGETTO.GENERATORI_DISTINTI
                Dim nGeneratori As New Node
                nGeneratori.Text = ilProgettoCanna.Generatori.Nome
                nGeneratori.Tag = E_LIVELLO.GENERATORI
                nGeneratori.Name = ilProgettoCanna.Generatori.GUID
                nGeneratori.DragDropEnabled = False
                nGeneratori.Expanded = True
                nGeneratori.Image = My.Resources.Resources.generatori_16
                nGeneratori.Tooltip = ilProgettoCanna.Generatori.Descrizione
                nProgetto.Nodes.Add(nGeneratori)
                For Each canna In ilProgettoCanna.Generatori
                    Dim nGen As Node = Add_Generatore(nGeneratori, canna)
                    Dim nFumo As New Node
                    nFumo.Text = canna.CanaleFumo.Nome
                    nFumo.Tag = E_LIVELLO.FUMI
                    nFumo.Name = "FUMI|" & canna.CanaleFumo.GUID
                    nFumo.DragDropEnabled = False
                    nFumo.Expanded = True
                    nFumo.Image = My.Resources.Resources.generatori_16
                    nFumo.Tooltip = ilProgettoCanna.Generatori.Descrizione
                    nFumo.Selectable = False
                    nGen.Nodes.Add(nFumo)
                    Add_Canale(nFumo, canna.CanaleFumo)
                    Add_Camino(nFumo, canna.CaminoFumo)
                    Dim nAria As New Node
                    nAria.Text = canna.CanaleAria.Nome
                    nAria.Tag = E_LIVELLO.ARIA
                    nAria.Name = canna.CanaleAria.GUID
                    nAria.DragDropEnabled = False
                    nAria.Expanded = True
                    nAria.Image = My.Resources.Resources.generatori_16
                    nAria.Tooltip = ilProgettoCanna.Generatori.Descrizione
                    nAria.Selectable = False
                    nGen.Nodes.Add(nAria)
                    Add_Canale(nAria, canna.CanaleAria, , True)
                    Add_Camino(nAria, canna.CaminoAria, , True)
                Next

        End Select

        Dim pNome As String
        Dim tNodeTrovato As Boolean
        ' Search is a case-insensitive substring match on each node's Text, five levels deep:
        ' roots plus four nested levels. Every match gets a yellow background in both normal and
        ' selected style, and only the first match in top-down, depth-first order becomes the
        ' selection.
        If txtFind.Text <> "" Then
            pNome = txtFind.Text.ToLower
            For Each nodo As DevComponents.AdvTree.Node In AdvTree1.Nodes
                If nodo.Text.ToLower.Contains(pNome) Then
                    nodo.Style = New DevComponents.DotNetBar.ElementStyle()
                    nodo.Style.BackColor = Color.Yellow
                    nodo.StyleSelected = New DevComponents.DotNetBar.ElementStyle()
                    nodo.StyleSelected.BackColor = Color.Yellow
                    If Not tNodeTrovato Then
                        AdvTree1.SelectedNode = nodo
                        tNodeTrovato = True
                    End If
                End If
                If nodo.HasChildNodes Then
                    For Each nodo1 As DevComponents.AdvTree.Node In nodo.Nodes
                        If nodo1.Text.ToLower.Contains(pNome) Then
                            nodo1.Style = New DevComponents.DotNetBar.ElementStyle()
                            nodo1.Style.BackColor = Color.Yellow
                            nodo1.StyleSelected = New DevComponents.DotNetBar.ElementStyle()
                            nodo1.StyleSelected.BackColor = Color.Yellow
                            If Not tNodeTrovato Then
                                AdvTree1.SelectedNode = nodo1
                                tNodeTrovato = True
                            End If
                        End If
                        If nodo1.HasChildNodes Then
                            For Each nodo2 As DevComponents.AdvTree.Node In nodo1.Nodes
                                If nodo2.Text.ToLower.Contains(pNome) Then
                                    nodo2.Style = New DevComponents.DotNetBar.ElementStyle()
                                    nodo2.Style.BackColor = Color.Yellow
                                    nodo2.StyleSelected = New DevComponents.DotNetBar.ElementStyle()
                                    nodo2.StyleSelected.BackColor = Color.Yellow
                                    If Not tNodeTrovato Then
                                        AdvTree1.SelectedNode = nodo2
                                        tNodeTrovato = True
                                    End If
                                End If
                                If nodo2.HasChildNodes Then
                                    For Each nodo3 As DevComponents.AdvTree.Node In nodo2.Nodes
                                        If nodo3.Text.ToLower.Contains(pNome) Then
                                            nodo3.Style = New DevComponents.DotNetBar.ElementStyle()
                                            nodo3.Style.BackColor = Color.Yellow
                                            nodo3.StyleSelected = New DevComponents.DotNetBar.ElementStyle()
                                            nodo3.StyleSelected.BackColor = Color.Yellow
                                            If Not tNodeTrovato Then
                                                AdvTree1.SelectedNode = nodo3
                                                tNodeTrovato = True
                                            End If
                                        End If
                                        If nodo3.HasChildNodes Then
                                            ' Deepest level searched; in the generator layouts the
                                            ' channel and chimney nodes sit here, and nodes below
                                            ' it are never checked.
                                            For Each nodo4 As DevComponents.AdvTree.Node In nodo3.Nodes
                                                If nodo4.Text.ToLower.Contains(pNome) Then
                                                    nodo4.Style = New DevComponents.DotNetBar.ElementStyle()
                                                    nodo4.Style.BackColor = Color.Yellow
                                                    nodo4.StyleSelected = New DevComponents.DotNetBar.ElementStyle()
                                                    nodo4.StyleSelected.BackColor = Color.Yellow
                                                    If Not tNodeTrovato Then
                                                        AdvTree1.SelectedNode = nodo4
                                                        tNodeTrovato = True
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End If
                    Next
                End If
            Next
            ' Both branches expand everything, so matches and nodes created without Expanded set
            ' are all visible.
            AdvTree1.ExpandAll()
        Else
            AdvTree1.ExpandAll()
        End If

        ' Column 1 is fixed at 170 pixels and column 0 takes the rest minus a scrollbar's width,
        ' e.g. a 500-pixel tree with a 17-pixel scrollbar leaves 313 pixels for column 0.
        AdvTree1.Columns(1).Width.Absolute = 170
        AdvTree1.Columns(0).Width.Absolute = AdvTree1.Width - AdvTree1.Columns(1).Width.Absolute - SystemInformation.VerticalScrollBarWidth
        AdvTree1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Creates a channel node under nFumo and returns it. The caption is the name at size 12 over
    ''' material and diameter at size 8; the material enum name goes through StrConv ProperCase and
    ''' has its underscores replaced by spaces. Aria switches the tag and icon between the air and
    ''' flue kinds.
    ''' </summary>
    Private Function Add_Canale(ByVal nFumo As DevComponents.AdvTree.Node, ByVal Canale As TERMOLOG.Archivi.CanneFumarie.Canale, Optional ByVal RispettaSelezione As Boolean = False, Optional ByVal Aria As Boolean = False) As DevComponents.AdvTree.Node
        On Error Resume Next
        Dim nCanale As New Node
        nCanale.Text = String.Format("{0}{1}", getTesto(Canale.Nome, "12"), cbr)
        nCanale.Text = String.Format("{0}{1}", nCanale.Text, getTesto(String.Format("{1} - {2}", Nothing, StrConv(Canale.Materiale.ToString, VbStrConv.ProperCase).Replace("_", " "), Canale.DiametroInStringa), "8"))
        If Aria Then
            nCanale.Tag = E_LIVELLO.CANALE_ARIA
        Else
            nCanale.Tag = E_LIVELLO.CANALE_FUMO
        End If
        nCanale.Name = Canale.GUID
        nCanale.DragDropEnabled = False
        If Aria Then
            nCanale.Image = My.Resources.condotto_aria_16
        Else
            nCanale.Image = My.Resources.condotto_fumo_16
        End If
        ' With RispettaSelezione, a selected CANALE_FUMO node puts the new node right after it at
        ' Index + 1 (selected at 2 gives position 3); a selected CANALI_FUMO group or any other
        ' node appends. Index is the position among the selected node's own siblings, so the
        ' insert lands correctly only when that node is a child of nFumo.
        If RispettaSelezione AndAlso Not AdvTree1.SelectedNode Is Nothing Then
            If AdvTree1.SelectedNode.Tag = E_LIVELLO.CANALI_FUMO Then
                nFumo.Nodes.Add(nCanale)
            ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.CANALE_FUMO Then
                nFumo.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nCanale)
            Else
                nFumo.Nodes.Add(nCanale)
            End If
        Else
            nFumo.Nodes.Add(nCanale)
        End If

        Return nCanale
    End Function

    ''' <summary>
    ''' Built the same way as Add_Canale but for a chimney, with a CAMINO_ARIA or CAMINO_FUMO tag
    ''' and the matching icon. Here the insert-after rule applies when the selected node is a
    ''' CAMINO_FUMO node.
    ''' </summary>
    Private Function Add_Camino(ByVal nFumo As DevComponents.AdvTree.Node, ByVal Camino As TERMOLOG.Archivi.CanneFumarie.Camino, Optional ByVal RispettaSelezione As Boolean = False, Optional ByVal Aria As Boolean = False) As DevComponents.AdvTree.Node
        On Error Resume Next

        Dim nCamino As New Node
        nCamino.Text = String.Format("{0}{1}", getTesto(Camino.Nome, "12"), cbr)
        nCamino.Text = String.Format("{0}{1}", nCamino.Text, getTesto(String.Format("{1} - {2}", Nothing, StrConv(Camino.Materiale.ToString, VbStrConv.ProperCase).Replace("_", " "), Camino.DiametroInStringa), "8"))
        If Aria Then
            nCamino.Tag = E_LIVELLO.CAMINO_ARIA
        Else
            nCamino.Tag = E_LIVELLO.CAMINO_FUMO
        End If
        nCamino.Name = Camino.GUID
        nCamino.DragDropEnabled = False
        If Aria Then
            nCamino.Image = My.Resources.camino_aria_16
        Else
            nCamino.Image = My.Resources.camino_fumo_16
        End If

        If RispettaSelezione AndAlso Not AdvTree1.SelectedNode Is Nothing Then
            If AdvTree1.SelectedNode.Tag = E_LIVELLO.CANALI_FUMO Then
                nFumo.Nodes.Add(nCamino)
            ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.CAMINO_FUMO Then
                nFumo.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nCamino)
            Else
                nFumo.Nodes.Add(nCamino)
            End If
        Else
            nFumo.Nodes.Add(nCamino)
        End If
        Return nCamino
    End Function

    ''' <summary>
    ''' Builds the comignolo node. Unlike the other builders, the name is not wrapped in getTesto,
    ''' and no icon is set. The detail line shows the material when the Comignolo flag is set, or
    ''' "Assente" otherwise. The insert-after rule applies when the selected node is a COMIGNOLO
    ''' node.
    ''' </summary>
    Private Function Add_Comignolo(ByVal nFumo As DevComponents.AdvTree.Node, ByVal Comignolo As TERMOLOG.Archivi.CanneFumarie.Camino, Optional ByVal RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
        On Error Resume Next
        Dim nCom As New Node
        nCom.Text = String.Format("{0}{1}", Comignolo.Nome, cbr)
        If Comignolo.Comignolo Then
            nCom.Text = String.Format("{0}{1}", nCom.Text, getTesto(Comignolo.Materiale, "8"))
        Else
            nCom.Text = String.Format("{0}{1}", nCom.Text, getTesto("Assente", "8"))
        End If
        nCom.Tag = E_LIVELLO.COMIGNOLO
        nCom.Name = Comignolo.GUID
        nCom.DragDropEnabled = False
        If RispettaSelezione AndAlso Not AdvTree1.SelectedNode Is Nothing Then
            If AdvTree1.SelectedNode.Tag = E_LIVELLO.CANALI_FUMO Then
                nFumo.Nodes.Add(nCom)
            ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.COMIGNOLO Then
                nFumo.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nCom)
            Else
                nFumo.Nodes.Add(nCom)
            End If
        Else
            nFumo.Nodes.Add(nCom)
        End If

        Return nCom
    End Function

    ''' <summary>
    ''' Builds a generator node: the trimmed name over the type description and the fuel, with
    ''' underscores in the fuel enum name turned into spaces. A full-row WhiteSmoke background sets
    ''' generators apart from their branches. The icon follows Generatore.Tipo, with caldaia_16 for
    ''' any type not listed, and the insert-after rule applies when the selected node is a
    ''' GENERATORE node.
    ''' </summary>
    Private Function Add_Generatore(ByVal nGeneratori As DevComponents.AdvTree.Node, ByVal Generatore As TERMOLOG.Archivi.CanneFumarie.GeneratoreCanne, Optional ByVal RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
        On Error Resume Next
        Dim nGen As New Node
        ' Here cbr sits inside the size-12 tag, so the line break belongs to the title rather than
        ' being added between the title and the detail.
        nGen.Text = getTesto(String.Format("{0}{1}", Generatore.Nome.Trim, cbr), "12")


        nGen.Text = String.Format("{0}{1}", nGen.Text, getTesto(String.Format("{1}{2}{3}", Nothing, GetEnumDescription(Generatore.Tipo), cbr, Generatore.Combustibile.ToString.Replace("_", " ")), "8"))


        nGen.Tag = E_LIVELLO.GENERATORE
        nGen.Name = Generatore.GUID
        nGen.DragDropEnabled = False
        nGen.Tooltip = Generatore.Nome
        nGen.Style = New DevComponents.DotNetBar.ElementStyle
        nGen.Style.BackColor = Color.WhiteSmoke
        nGen.Style.BackColor2 = Color.WhiteSmoke
        nGen.FullRowBackground = True
        Select Case Generatore.Tipo
            Case GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO
                nGen.Image = My.Resources.gruppo_elettrogeno_16
            Case GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_STUFA_PELLET
                nGen.Image = My.Resources.stufa_pellet_16
            Case GeneratoreCanne.E_TIPO.A_PAVIMENTO
                nGen.Image = My.Resources.camino_16
            Case GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_STUFA
                nGen.Image = My.Resources.stufa_16
            Case GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_TERMOCAMINO_CHIUSO
                nGen.Image = My.Resources.termocamino_16
            Case Else
                nGen.Image = My.Resources.caldaia_16
        End Select
        If RispettaSelezione AndAlso Not AdvTree1.SelectedNode Is Nothing Then
            If AdvTree1.SelectedNode.Tag = E_LIVELLO.GENERATORI Then
                nGeneratori.Nodes.Add(nGen)
            ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.GENERATORE Then
                nGeneratori.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nGen)
            Else
                nGeneratori.Nodes.Add(nGen)
            End If
        Else
            nGeneratori.Nodes.Add(nGen)
        End If

        Return nGen
    End Function

    ''' <summary>
    ''' Only takes effect if called from a BeforeSelection handler. The flag is read and reset in
    ''' BeforeNodeSelect, so a call at any other time cancels the next selection instead.
    ''' </summary>
    Public Sub RifiutaSelezione()
        pRifiutaSelezione = True
    End Sub

    ''' <summary>
    ''' Moves the selection to the nearest displayed ancestor of the selected node; the selected
    ''' node itself is never kept. If it is a root or no ancestor is displayed, the first root node
    ''' is selected, and nothing happens when there is no selection.
    ''' </summary>
    Public Sub Riseleziona()
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        Dim nodoP As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
        Dim continua As Boolean
        Do
            If nodoP.Parent Is Nothing Then
                Exit Do
            End If
            nodoP = nodoP.Parent
            If nodoP.IsDisplayed Then
                continua = True
                Exit Do
            End If
        Loop
        If Not continua Then nodoP = AdvTree1.Nodes.Item(0)
        AdvTree1.SelectedNode = nodoP
    End Sub

    ''' <summary>
    ''' Selects the node whose Name matches GUID and scrolls it into view; an unknown GUID leaves
    ''' the selection as it was.
    ''' </summary>
    Public Sub SelezioneElemento(ByVal GUID As String)
        On Error Resume Next
        Dim node As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(GUID)
        If Not node Is Nothing Then
            ' Clearing first makes the next assignment a real change even when the node is already
            ' selected.
            AdvTree1.SelectedNode = Nothing
            AdvTree1.SelectedNode = node
            AdvTree1.SelectedNode.EnsureVisible()
            AdvTree1.Refresh()
        End If
    End Sub

End Class
End Namespace
