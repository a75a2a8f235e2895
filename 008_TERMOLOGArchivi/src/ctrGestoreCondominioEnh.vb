' Edits a condominium through a tree of its buildings and their apartment units, beside a panel
' that shows one editor control at a time. New_Load rebuilds the tree from unCondominio, so that
' field must be set first. Selecting a node makes Mostra create or reuse the matching editor, and
' BeforeNodeSelect saves the outgoing editor through ultimoControllo first. Add, duplicate, delete
' and import change the model, then rebuild the tree and pass the GUID of the node to reselect.
' Setting AdvTree1.Tag and ctrAppartamento1.Tag to "A" mutes the selection and save handlers while
' code moves nodes.
Imports TERMOLOG.Archivi.Contabilizzazione

Public Class ctrGestoreCondominioEnh
    ''' <summary>
    ''' Chooses which editor Mostra shows and which one Salva and ModificaPendente delegate to. The
    ''' tree handlers here only ever request EDIFICIO or APPARTAMENTO, and Elimina requests NULLO.
    ''' </summary>
    Enum E_LIVELLO
        NULLO
        CONDOMINIO
        EDIFICIO
        APPARTAMENTO
        AMBIENTE
    End Enum
    ''' <summary>
    ''' Passed unchanged to the import dialog in btnImporta_Click.
    ''' </summary>
    Public Property FolderTemp As String
    ''' <summary>
    ''' The editor last shown by Mostra, held as Object, so the registra calls on it are late-bound.
    ''' </summary>
    Private ultimoControllo As Object
    ''' <summary>
    ''' Set by Mostra for every level except NULLO, and read by Salva and ModificaPendente.
    ''' </summary>
    Private pLivello As E_LIVELLO
    ''' <summary>
    ''' The model the tree and all editors work on; New_Load and the button handlers read it
    ''' directly.
    ''' </summary>
    Public unCondominio As Contabilizzazione.Condominio
    Public Sub New()
        Me.InitializeComponent()
        Me.initForm()
    End Sub

    Private Sub initForm()
        ' Errors while styling are skipped, so a failing resource or styling call does not stop
        ' construction.
        On Error Resume Next
        txtFind.ButtonCustom.Image = My.Resources.chiudi_ricerca
        txtFind.ButtonCustom2.Image = My.Resources.RefreshArrow_Green_16x16_72
        helper.advTree_SistemaColori14(AdvTree1, False, False, 5)
        With AdvTree1
            .Font = Strumenti.Programma.fontNuovo12
            ' Keeps the selected node highlighted when focus moves into the editor panel.
            .HideSelection = False
        End With

        btnElimina.Visible = True

    End Sub

    Sub Espandi()
        AdvTree1.ExpandAll()
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from scratch. Building nodes get Tag "edificio_&lt;index&gt;", apartment
    ''' nodes get Tag "appartamento_&lt;index&gt;", and every node's Name is the element GUID, which
    ''' the other handlers use for lookup and for the prefix tests. guidsel picks the node to
    ''' reselect.
    ''' </summary>
    Sub New_Load(Optional ByVal guidsel As String = "")
        On Error Resume Next
        AdvTree1.Nodes.Clear()
        Dim nodeSel As DevComponents.AdvTree.Node
        ' The search text filters only apartments. Buildings are always added, even when none of
        ' their apartments match.
        Dim filtro = txtFind.Text <> ""
        Dim testo = txtFind.Text
        For Each unEdificio In unCondominio.Edifici
            Dim uNodo = New DevComponents.AdvTree.Node
            ' The index in the tag is the position in the model list. Nothing later reads it, only
            ' the prefix.
            uNodo.Tag = "edificio_" & unCondominio.Edifici.IndexOf(unEdificio).ToString
            uNodo.Text = unEdificio.Nome
            uNodo.Name = unEdificio.GUID
            If unEdificio.GUID = guidsel Then
                nodeSel = uNodo
            End If
            Me.AdvTree1.Nodes.Add(uNodo)
            For Each unAppartamento In unEdificio.Appartamenti
                ' Example: with "int 3" typed, only apartments whose ContieneTesto("int 3") is
                ' true get a node.
                If filtro Then
                    If Not unAppartamento.ContieneTesto(testo) Then
                        Continue For
                    End If
                End If
                Dim unNodoApp = New DevComponents.AdvTree.Node
                unNodoApp.Tag = "appartamento_" & unEdificio.Appartamenti.IndexOf(unAppartamento).ToString
                unNodoApp.Name = unAppartamento.GUID
                unNodoApp.Text = unAppartamento.Nome
                If unAppartamento.UnitaPartecipante Then
                    unNodoApp.Image = My.Resources.pannello_solare_fotovoltaico_16
                    unNodoApp.Tooltip = "Unità immobiliare partecipante"
                Else
                    unNodoApp.Tooltip = "Unità immobiliare non partecipante"
                End If
                uNodo.Nodes.Add(unNodoApp)
                If unAppartamento.GUID = guidsel Then
                    nodeSel = unNodoApp
                End If
            Next
        Next


        ' When no node matches guidsel, the first building is selected. With no buildings,
        ' Nodes(0) raises, the error is skipped, and the check below finds no selection.
        If nodeSel IsNot Nothing Then
            Me.AdvTree1.SelectedNode = nodeSel
        Else
            Me.AdvTree1.SelectedNode = Me.AdvTree1.Nodes(0)
        End If
        If Me.AdvTree1.SelectedNode IsNot Nothing Then
            Me.AdvTree1.SelectedNode.EnsureVisible()
        Else
            If Me.AdvTree1.Nodes.Count > 0 Then
                Me.AdvTree1.Nodes(0).Expand()
            End If

        End If


    End Sub
    ''' <summary>
    ''' Hides all four editors, then creates the requested one on first use, docked to fill
    ''' PanelMain, and reuses it on later calls. It hands the editor its data and records it as
    ''' ultimoControllo and pLivello.
    ''' </summary>
    Private Sub Mostra(ByVal cosa As E_LIVELLO, ByVal guid As String)
        On Error Resume Next
        If ctrCondominio1 IsNot Nothing Then
            ctrCondominio1.Visible = False
        End If
        If ctrEdificio1 IsNot Nothing Then
            ctrEdificio1.Visible = False
        End If
        If ctrAppartamento1 IsNot Nothing Then
            ctrAppartamento1.Visible = False
        End If
        If ctrAmbiente1 IsNot Nothing Then
            ctrAmbiente1.Visible = False
        End If
        PanelTop.Enabled = True
        Select Case cosa
            Case E_LIVELLO.NULLO
                ' Exits before pLivello, ultimoControllo and PanelTop are updated, so those keep
                ' their previous state.
                Exit Sub
            Case E_LIVELLO.CONDOMINIO
                If ctrCondominio1 Is Nothing Then
                    ctrCondominio1 = New ctrCondominio
                    ctrCondominio1.Dock = DockStyle.Fill
                    Me.PanelMain.Controls.Add(ctrCondominio1)
                End If
                ctrCondominio1.unCondominio = unCondominio
                ctrCondominio1.New_Load()
                ctrCondominio1.Visible = True
                ctrCondominio1.BringToFront()
                ultimoControllo = ctrCondominio1
            Case E_LIVELLO.EDIFICIO
                If ctrEdificio1 Is Nothing Then
                    ctrEdificio1 = New ctrEdificio
                    ctrEdificio1.Dock = DockStyle.Fill
                    Me.PanelMain.Controls.Add(ctrEdificio1)
                End If
                ctrEdificio1.unCondominio = unCondominio
                ctrEdificio1.Edificio = Me.unCondominio.Edifici.Find(guid)
                ctrEdificio1.New_Load()
                ctrEdificio1.Visible = True
                ctrEdificio1.BringToFront()
                ctrEdificio1.SetFocus(False)
                ultimoControllo = ctrEdificio1
            Case E_LIVELLO.APPARTAMENTO
                If ctrAppartamento1 Is Nothing Then
                    ctrAppartamento1 = New ctrAppartamento
                    ctrAppartamento1.Dock = DockStyle.Fill
                    Me.PanelMain.Controls.Add(ctrAppartamento1)
                End If
                ctrAppartamento1.unCondominio = unCondominio
                ' The apartment and its parent building are both resolved by the apartment GUID.
                ' Duplicate and the new-building handling later rely on Edificio being that
                ' parent.
                ctrAppartamento1.Appartamento = unCondominio.GetElementoByGUID(guid)
                ctrAppartamento1.Edificio = unCondominio.GetElementoParentByGUID(guid)
                ctrAppartamento1.New_Load()
                ctrAppartamento1.BringToFront()
                ctrAppartamento1.Visible = True
                ctrAppartamento1.SetFocus(False)
                ultimoControllo = ctrAppartamento1
            Case E_LIVELLO.AMBIENTE
                If ctrAmbiente1 Is Nothing Then
                    ctrAmbiente1 = New ctrAmbiente
                    ctrAmbiente1.Dock = DockStyle.Fill
                    Me.PanelMain.Controls.Add(ctrAmbiente1)
                End If
                ' Only this editor gets no reference to unCondominio.
                ctrAmbiente1.Ambiente = unCondominio.GetElementoByGUID(guid)
                ctrAmbiente1.New_Load()
                ctrAmbiente1.BringToFront()
                ctrAmbiente1.Visible = True
                ctrAmbiente1.SetFocus(False)
                ultimoControllo = ctrAmbiente1

        End Select
        pLivello = cosa
        PanelTop.Enabled = False
    End Sub
    ''' <summary>
    ''' Before saving, copies the city (cloned) and POD of the first building onto the condominium.
    ''' It then returns the Registra result of the active editor. It yields False on NULLO or when
    ''' that editor was never created.
    ''' </summary>
    Function Salva() As Boolean
        On Error Resume Next

        ' With no buildings, Edifici(0) raises and On Error Resume Next skips both copies.
        unCondominio.Città = Me.unCondominio.Edifici(0).Città.Clone
        unCondominio.POD = Me.unCondominio.Edifici(0).POD

        Select Case pLivello
            Case E_LIVELLO.NULLO
                Return False
            Case E_LIVELLO.CONDOMINIO
                If ctrCondominio1 IsNot Nothing Then
                    Return ctrCondominio1.Registra
                End If
            Case E_LIVELLO.EDIFICIO
                If ctrEdificio1 IsNot Nothing Then
                    Return ctrEdificio1.Registra
                End If
            Case E_LIVELLO.APPARTAMENTO
                If ctrAppartamento1 IsNot Nothing Then
                    Return ctrAppartamento1.Registra
                End If
            Case E_LIVELLO.AMBIENTE
                If ctrAmbiente1 IsNot Nothing Then
                    Return ctrAmbiente1.Registra

                End If

        End Select

    End Function
    ''' <summary>
    ''' Reports the Modificato flag of the active editor, and False when there is none.
    ''' </summary>
    Private Function ModificaPendente() As Boolean
        On Error Resume Next
        Select Case pLivello
            Case E_LIVELLO.NULLO
                Return False
            Case E_LIVELLO.CONDOMINIO
                If ctrCondominio1 IsNot Nothing Then
                    Return ctrCondominio1.Modificato
                End If
            Case E_LIVELLO.EDIFICIO
                If ctrEdificio1 IsNot Nothing Then
                    Return ctrEdificio1.Modificato
                End If
            Case E_LIVELLO.APPARTAMENTO
                If ctrAppartamento1 IsNot Nothing Then
                    Return ctrAppartamento1.Modificato
                End If
            Case E_LIVELLO.AMBIENTE
                If ctrAmbiente1 IsNot Nothing Then
                    Return ctrAmbiente1.Modificato
                End If
        End Select
    End Function
    ''' <summary>
    ''' Returns the GUID of the building that the selection belongs to: the parent's Name for an
    ''' apartment node, the node's own Name for a building. Returns an empty string when nothing is
    ''' selected.
    ''' </summary>
    Private Function getGUIDEdificio() As String
        On Error Resume Next
        Dim ret As String = ""
        If AdvTree1.SelectedNode IsNot Nothing Then
            If AdvTree1.SelectedNode.Tag.ToString.StartsWith("appa") Then
                ret = AdvTree1.SelectedNode.Parent.Name
            Else
                ret = AdvTree1.SelectedNode.Name
            End If
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Collects apartment GUIDs from the multi-selection, but only when the focused node is an
    ''' apartment. Selected building nodes are skipped, and a focused building gives an empty list.
    ''' </summary>
    Private Function getSelezione(Optional ByVal prossimo As Boolean = False) As List(Of String)
        On Error Resume Next
        Dim ret As New List(Of String)
        If AdvTree1.SelectedNode.Tag.ToString.StartsWith("appa") Then
            For Each unNode In AdvTree1.SelectedNodes
                If unNode.Tag.ToString.StartsWith("appa") Then
                    ret.Add(unNode.Name.ToString)
                End If
            Next
        End If
        Return ret
    End Function
    ''' <summary>
    ''' After confirmation, removes the selected apartments from the model, hides every editor, then
    ''' rebuilds and fully expands the tree. Answering No returns False before anything changes.
    ''' </summary>
    Private Function Elimina() As Boolean
        On Error Resume Next
        If MsgBox("Elimino la selezione?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
            Return False
        End If
        unCondominio.EliminaDaGUIDSoloCondominio(getSelezione)
        Mostra(E_LIVELLO.NULLO, "")
        New_Load()
        Espandi()
    End Function


    ''' <summary>
    ''' Builds a node for the last element of Edifici, so the new building must already be appended
    ''' to that list before this is called.
    ''' </summary>
    Private Function nuovoEdificio() As DevComponents.AdvTree.Node
        On Error Resume Next
        Dim nodoEdificio As New DevComponents.AdvTree.Node
        nodoEdificio.Tag = "edificio_" & (unCondominio.Edifici.Count - 1).ToString
        nodoEdificio.Text = unCondominio.Edifici(unCondominio.Edifici.Count - 1).Nome
        nodoEdificio.Name = unCondominio.Edifici(unCondominio.Edifici.Count - 1).GUID
        Return nodoEdificio
    End Function

    ''' <summary>
    ''' Enter reapplies the search filter by rebuilding the tree. The current selection is not
    ''' passed, so the first building becomes selected.
    ''' </summary>
    Private Sub txtFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFind.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            New_Load()
        End If
    End Sub

    Private Sub btnElimina_Click_1(sender As Object, e As EventArgs) Handles btnElimina.Click
        Elimina()
    End Sub

    ''' <summary>
    ''' Adds a new apartment to the building of the current selection, or to the first building when
    ''' nothing is selected. Pending edits are saved first.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click

        On Error Resume Next
        If ultimoControllo IsNot Nothing Then
            ultimoControllo.registra()
        End If
        Dim nuovoAppartamento As New Appartamento
        Dim guidEsempio = getGUIDEdificio()
        If guidEsempio = "" Then
            guidEsempio = unCondominio.Edifici(0).GUID
        End If
        Dim upap = unCondominio.Edifici.Find(guidEsempio)

        nuovoAppartamento.Nome = upap.GetNomeNuovo("")
        ' The new unit inherits stairway, floor, internal number and cadastral data from the last
        ' apartment of that building. For a building with no apartments, idx is -1 and these stay
        ' at their defaults.
        Dim idx As Integer = upap.Appartamenti.Count - 1
        If idx >= 0 Then
            nuovoAppartamento.Scala = upap.Appartamenti(idx).Scala
            nuovoAppartamento.Piano = upap.Appartamenti(idx).Piano
            nuovoAppartamento.Interno = upap.Appartamenti(idx).Interno
            nuovoAppartamento.Foglio = upap.Appartamenti(idx).Foglio
            nuovoAppartamento.Particella = upap.Appartamenti(idx).Particella
            nuovoAppartamento.CategoriaCatastale = upap.Appartamenti(idx).CategoriaCatastale
        End If

        upap.Appartamenti.Add(nuovoAppartamento)
        ' Rebuilding with the new GUID selects the new unit's node.
        New_Load(nuovoAppartamento.GUID)

    End Sub

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        ' "A" is set while ctrAppartamento1_NuovoEdificio moves nodes, so selections made by code
        ' do not reload the editor.
        If AdvTree1.Tag = "A" Then
            Exit Sub
        End If
        Select Case True
            ' Apartment tags are tested first. Tags are "appartamento_" or "edificio_", so the two
            ' prefixes cannot both match.
            Case e.Node.Tag.ToString.StartsWith("apparta")
                Mostra(E_LIVELLO.APPARTAMENTO, e.Node.Name.ToString)
            Case e.Node.Tag.ToString.StartsWith("edif")
                Mostra(E_LIVELLO.EDIFICIO, e.Node.Name.ToString)
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Runs before the selection moves. It saves the editor still showing the old node, then copies
    ''' the saved name, and the participant icon for apartments, back onto that node. This relies on
    ''' the matching editor having been created when that node was selected.
    ''' </summary>
    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next
        If AdvTree1.Tag = "A" Then
            Exit Sub
        End If
        If ultimoControllo IsNot Nothing Then
            ultimoControllo.registra()
        End If
        If AdvTree1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        Select Case True
            Case AdvTree1.SelectedNode.Tag.ToString.StartsWith("apparta")
                AdvTree1.SelectedNode.Text = ctrAppartamento1.Appartamento.Nome
                If ctrAppartamento1.Appartamento.UnitaPartecipante Then
                    AdvTree1.SelectedNode.Image = My.Resources.pannello_solare_fotovoltaico_16
                Else
                    AdvTree1.SelectedNode.Image = Nothing
                End If
            Case AdvTree1.SelectedNode.Tag.ToString.StartsWith("edif")
                AdvTree1.SelectedNode.Text = ctrEdificio1.Edificio.Nome
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' The apartment editor raises this after putting its unit into a newly appended building. The
    ''' unit's node is moved under a new root node built by nuovoEdificio, without reloading the
    ''' editor.
    ''' </summary>
    Private Sub ctrAppartamento1_NuovoEdificio(sender As Object, e As EventArgs) Handles ctrAppartamento1.NuovoEdificio
        On Error Resume Next
        ' Both tags mute handlers during the move: the tree one stops the selection handlers, and
        ' the editor one stops ctrAppartamento1_Registrato from moving the node again.
        ctrAppartamento1.Tag = "A"
        AdvTree1.Tag = "A"
        Dim nodAppSelezionato = AdvTree1.SelectedNode
        nodAppSelezionato.Remove()
        Dim nodoEdificio = nuovoEdificio()
        AdvTree1.Nodes.Add(nodoEdificio)
        ' Saving here happens while its Registrato handler is muted, so the node is placed by the
        ' lines below instead.
        ctrAppartamento1.Registra()
        nodoEdificio.Nodes.Add(nodAppSelezionato)
        nodoEdificio.Expand()
        ' With AdvTree1.Tag still "A", this selection does not trigger a save or reload, and the
        ' editor keeps the same apartment.
        AdvTree1.SelectedNode = nodAppSelezionato
        ctrAppartamento1.Tag = ""
        AdvTree1.Tag = ""

    End Sub

    ''' <summary>
    ''' After the apartment editor saves, updates the node text and moves the node when the unit
    ''' changed building. Example: a node under G1 with GUID_NuovoEdificio returning G2 is moved
    ''' under the node named G2. When no G2 node exists, the error is skipped and the node stays.
    ''' </summary>
    Private Sub ctrAppartamento1_Registrato(guid As String) Handles ctrAppartamento1.Registrato
        On Error Resume Next
        If ctrAppartamento1.Tag = "A" Then
            Exit Sub
        End If
        Dim unNodoApp = AdvTree1.FindNodeByName(guid)
        If unNodoApp Is Nothing Then
            Exit Sub
        End If
        unNodoApp.Text = ctrAppartamento1.Appartamento.Nome
        Dim nomeNuovoGenitore = unNodoApp.Parent.Name.ToString
        Dim newParent = AdvTree1.FindNodeByName(nomeNuovoGenitore)
        If newParent IsNot Nothing Then
            ' The parent's Name is its building GUID, so a different value means the apartment was
            ' reassigned.
            If nomeNuovoGenitore <> ctrAppartamento1.GUID_NuovoEdificio() Then
                Dim nuovoNExt = AdvTree1.FindNodeByName(ctrAppartamento1.GUID_NuovoEdificio())
                nuovoNExt.Nodes.Add(unNodoApp)
            End If
        End If
        AdvTree1.SelectedNode.EnsureVisible()
    End Sub

    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        On Error Resume Next
        Dim unFrm As New frmImportaCondominio
        unFrm.FolderTemp = FolderTemp
        unFrm.condominio = unCondominio
        ' The tree is rebuilt only when the dialog returns Yes, but it is expanded in every case.
        If unFrm.ShowDialog = DialogResult.Yes Then
            Me.New_Load()
        End If
        Me.Espandi()

    End Sub

    ''' <summary>
    ''' Copies the selected apartment or building with a fresh GUID and a new generated name,
    ''' appends it to the same list, and selects the copy.
    ''' </summary>
    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' Saving first makes the clone include edits not yet registered.
        If ultimoControllo IsNot Nothing Then
            ultimoControllo.registra()
        End If
        Dim guidDaIncludere As String = AdvTree1.SelectedNode.Name
        Select Case True
            Case AdvTree1.SelectedNode.Tag.ToString.StartsWith("apparta")
                ' The editor's object is the one loaded for the selected node by AfterNodeSelect,
                ' and its Edificio is that apartment's building.
                Dim nappa As Contabilizzazione.Appartamento = ctrAppartamento1.Appartamento.Clone
                nappa.GUID = Guid.NewGuid.ToString
                nappa.Nome = ctrAppartamento1.Edificio.GetNomeNuovo("")
                ctrAppartamento1.Edificio.Appartamenti.Add(nappa)
                guidDaIncludere = nappa.GUID
            Case AdvTree1.SelectedNode.Tag.ToString.StartsWith("edif")
                Dim nEd As Contabilizzazione.Edificio = ctrEdificio1.Edificio.Clone
                nEd.GUID = Guid.NewGuid.ToString
                nEd.Nome = unCondominio.Edifici.GetNomeNuovo("")
                unCondominio.Edifici.Add(nEd)
                guidDaIncludere = nEd.GUID
        End Select
        ' For any other tag, guidDaIncludere is still the selected node's GUID, so the same node
        ' is reselected after the rebuild.
        New_Load(guidDaIncludere)
    End Sub
End Class
