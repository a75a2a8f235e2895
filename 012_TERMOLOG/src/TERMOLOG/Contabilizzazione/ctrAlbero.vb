' Builds and maintains a tree view of the condominium held in ilCondo, with four branches:
' buildings and units, accounting data, thermoregulation piping and heating seasons. It reports
' what the user selects to a host form through events. Aggiorna rebuilds every branch from the
' model. AggiornaFast then shows only the root that matches Modo and resizes the columns, so
' callers run the two in that order after any change of data, filter or search text. Each node
' stores its E_LIVELLO in Tag and a lookup key in Name: a GUID, a fixed label, or pipe-joined
' parts for season nodes. The getters, the public Add_ overloads and AggiornaNodo all find model
' objects and nodes by reading those keys back, while RifiutaSelezione lets the host veto the next
' selection from inside its BeforeSelection handler.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Contabilizzazione

    Public Class ctrAlbero
        ''' <summary>
        ''' Name values of the three fixed roots that sit beside the condominium root. AggiornaFast
        ''' and the public Add_Stagione find those roots with FindNodeByName on these strings, so
        ''' the string set on the node in Aggiorna and the string used in the lookup are always this
        ''' same constant.
        ''' </summary>
        Public Const NODO_CONTAB = "CONTAB"
        Public Const NODO_TERMOREG = "TERMOREG"
        Public Const NODO_STAGIONI = "STAGIONI"
        Dim pEsci As Boolean = False
        Public Sub New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            initForm()
        End Sub

        ''' <summary>
        ''' NodeSelected carries the node level and a key taken from its Name. Plain nodes pass the
        ''' whole Name. Piped season nodes pass the second segment, except STAGIONE_EDIFICIO nodes,
        ''' which pass the third segment, the building GUID. BeforeSelection always passes the
        ''' second segment of a piped Name, which for a STAGIONE_EDIFICIO node is the season GUID
        ''' rather than the building.
        ''' </summary>
        Public Event NodeSelected(cosa As E_LIVELLO, guid As String)
        Public Event BeforeSelection(cosa As E_LIVELLO, guid As String)
        ''' <summary>
        ''' Elimina and Duplica carry no data; a handler learns what to delete or copy by calling
        ''' the Get...Selezionato functions on the still-selected node.
        ''' </summary>
        Public Event Elimina()
        Public Event Duplica()
        ''' <summary>
        ''' One-shot veto flag. RifiutaSelezione sets it, and BeforeNodeSelect reads and clears it
        ''' right after raising BeforeSelection. A host must therefore call RifiutaSelezione
        ''' synchronously inside its BeforeSelection handler for the pending selection to be
        ''' cancelled.
        ''' </summary>
        Private pRifiutaSelezione As Boolean
        ''' <summary>
        ''' Level and Name of the node selected most recently, written at the end of
        ''' AdvTree1_AfterNodeSelect after the host has already been notified.
        ''' </summary>
        Private pLastTag As String
        Private pLastName As String
        ''' <summary>
        ''' Level of a node, stored in its Tag when the node is built. The getters compare
        ''' SelectedNode.Tag with these values to decide what kind of object is selected and how
        ''' many Parent steps lead to a related node, so a node tagged with the wrong level makes
        ''' those lookups return Nothing. The first six values belong to the condominium branch; the
        ''' CONTABILIZZAZIONE_, STAGIONE and TERMOREG prefixes mark the other three branches.
        ''' </summary>
        Public Enum E_LIVELLO
            NULLO = 0
            CONDOMINIO
            EDIFICIO
            APPARTAMENTO
            AMBIENTE
            RADIATORE
            CONTABILIZZAZIONE
            CONTABILIZZAZIONE_GENERAZIONE
            CONTABILIZZAZIONE_CONTABILIZZAZIONE
            CONTABILIZZAZIONE_VETTORI
            CONTABILIZZAZIONE_VETTORE
            CONTABILIZZAZIONE_GENERATORI
            CONTABILIZZAZIONE_GENERATORE
            CONTABILIZZAZIONE_SERVIZI
            CONTABILIZZAZIONE_EDIFICIO
            CONTABILIZZAZIONE_UI
            CONTABILIZZAZIONE_PREVISIONALE
            CONTABILIZZAZIONE_MILLESIMI
            CONTABILIZZAZIONE_SPESE
            CONTABILIZZAZIONE_RIPARTIZIONE
            CONTABILIZZAZIONE_FABBISOGNI
            CONTABILIZZAZIONE_SPESAENERGETICA
            CONTABILIZZAZIONE_PROSPETTOSPESE
            CONTABILIZZAZIONE_PROSPETTOCONSUMI
            CONTABILIZZAZIONE_CONSUMOINVOLONTARIO
            STAGIONI
            STAGIONE
            STAGIONE_APPARTAMENTO
            STAGIONE_GENERATORE
            STAGIONE_VETTORI
            STAGIONE_VETTORE
            STAGIONE_EDIFICIO
            STAGIONE_GENERATORI
            STAGIONE_GENERAZIONE
            STAGIONE_CONTABILIZZAZIONE
            STAGIONE_CONTABILIZZAZIONE_2
            STAGIONE_CONTABILIZZAZIONE_3
            STAGIONE_CONTABILIZZAZIONE_4
            TERMOREG
            TERMOREG_EDIFICIO
            TERMOREG_UI
            TERMOREG_CALCOLO
            TERMOREG_DISTRIBUZIONE
            TERMOREG_COLONNA
            TERMOREG_PIANO
        End Enum

        ''' <summary>
        ''' Single style instances shared by reference. Add_Terminale assigns the same stileGiallo
        ''' or stileNormale object to many cells, so changing a property of one of them restyles
        ''' every cell that uses it. stileCellaNumerica receives right alignment in initForm.
        ''' </summary>
        Private stileNormale As New DevComponents.DotNetBar.ElementStyle(Color.Black, Color.White)
        Private stileGiallo As New DevComponents.DotNetBar.ElementStyle(Color.Black, Color.Yellow)
        Private stileCellaNumerica As New DevComponents.DotNetBar.ElementStyle

        ''' <summary>
        ''' Backing field for Modo, set to CONDOMINIO by initForm. Assigning Modo only stores the
        ''' value; the visible branch and the column layout change only when AggiornaFast runs
        ''' afterwards.
        ''' </summary>
        Private pModo As E_MODO
        Public Property Modo() As E_MODO
            Get
                Modo = pModo
            End Get
            Set(ByVal value As E_MODO)
                pModo = value
            End Set
        End Property
        ''' <summary>
        ''' Selects which of the four roots AggiornaFast leaves visible and which column layout
        ''' AggiornaColonneAlbero applies; ContextMenuStrip1 opens only in CONDOMINIO.
        ''' </summary>
        Public Enum E_MODO
            CONDOMINIO = 0
            CONTABILIZZAZIONE = 1
            STAGIONI = 2
            TERMOREGOLAZIONE = 3
        End Enum
        ''' <summary>
        ''' Recounts the units of each type every time the filter menu opens, so the labels always
        ''' reflect the current model. Counts cover every building and unit, whatever filter is
        ''' active. Under On Error Resume Next, a Tipo value above 10 would raise on the array index
        ''' and only that increment would be skipped.
        ''' </summary>
        Private Sub ToolStripDropDownButton1_DropDownOpening(sender As Object, e As EventArgs) Handles ToolStripDropDownButton1.DropDownOpening
            'REM ##### # PULSANTI TIPO SCELTA [Mostra: unità abitate] ##################################################################################
            On Error Resume Next
            ' VB array bounds are inclusive, so listap(10) has slots 0 to 10; each
            ' Appartamento.E_TIPO value is used directly as a slot index.
            Dim listap(10) As Integer '10 sono il numero di tipi di appartamento: 'ABI,UFF,SFI,LOC,CON,NON
            For ne As Integer = 0 To ilCondo.Edifici.Count - 1
                For Ia As Integer = 0 To ilCondo.Edifici(ne).Appartamenti.Count - 1
                    With ilCondo.Edifici(ne).Appartamenti(Ia)
                        ' Worked example: two ABITATO units and one SFITTO unit across all
                        ' buildings leave listap(ABITATO) = 2, listap(SFITTO) = 1 and every other
                        ' slot 0.
                        listap(ilCondo.Edifici(ne).Appartamenti(Ia).Tipo) += 1
                    End With
                Next
            Next

            ' On the first opening Tag is still Nothing, which VB compares equal to "", so the
            ' plain menu text is saved into Tag. Later openings rebuild the label from that saved
            ' base; without it, every opening would append another bracketed count to an already
            ' counted label.
            If Me.SoloGliAppartamentiAbitatiToolStripMenuItem.Tag = "" Then Me.SoloGliAppartamentiAbitatiToolStripMenuItem.Tag = Me.SoloGliAppartamentiAbitatiToolStripMenuItem.Text
            If Me.SoloGliAppartamentiAffittatiToolStripMenuItem.Tag = "" Then Me.SoloGliAppartamentiAffittatiToolStripMenuItem.Tag = Me.SoloGliAppartamentiAffittatiToolStripMenuItem.Text
            If Me.SoloGliAppartamentiSfittiToolStripMenuItem.Tag = "" Then Me.SoloGliAppartamentiSfittiToolStripMenuItem.Tag = Me.SoloGliAppartamentiSfittiToolStripMenuItem.Text
            If Me.SoloILocaliAdUsoPubblicoToolStripMenuItem.Tag = "" Then Me.SoloILocaliAdUsoPubblicoToolStripMenuItem.Tag = Me.SoloILocaliAdUsoPubblicoToolStripMenuItem.Text
            If Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem.Tag = "" Then Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem.Tag = Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem.Text
            If Me.SoloILocaliNonClimatizzatiToolStripMenuItem.Tag = "" Then Me.SoloILocaliNonClimatizzatiToolStripMenuItem.Tag = Me.SoloILocaliNonClimatizzatiToolStripMenuItem.Text

            ' Label = saved base text plus the count in brackets; with a base "X" and three
            ' matching units the item reads "X [3]", and reopening the menu rewrites it from "X"
            ' again rather than from "X [3]".
            Me.SoloGliAppartamentiAbitatiToolStripMenuItem.Text = $"{Me.SoloGliAppartamentiAbitatiToolStripMenuItem.Tag} [{listap(Appartamento.E_TIPO.ABITATO).ToString}]"
            Me.SoloGliAppartamentiAffittatiToolStripMenuItem.Text = $"{Me.SoloGliAppartamentiAffittatiToolStripMenuItem.Tag} [{listap(Appartamento.E_TIPO.AFFITTATO).ToString}]"
            Me.SoloGliAppartamentiSfittiToolStripMenuItem.Text = $"{Me.SoloGliAppartamentiSfittiToolStripMenuItem.Tag} [{listap(Appartamento.E_TIPO.SFITTO).ToString}]"
            Me.SoloILocaliAdUsoPubblicoToolStripMenuItem.Text = $"{Me.SoloILocaliAdUsoPubblicoToolStripMenuItem.Tag} [{listap(Appartamento.E_TIPO.LOCALI_ADU).ToString}]"
            Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem.Text = $"{Me.SoloILocaliConConsumoInvolontarioToolStripMenuItem.Tag} [{listap(Appartamento.E_TIPO.LOCALI_CONS).ToString}]"
            Me.SoloILocaliNonClimatizzatiToolStripMenuItem.Text = $"{Me.SoloILocaliNonClimatizzatiToolStripMenuItem.Tag} [{listap(Appartamento.E_TIPO.NON_CLIMATIZZATA).ToString}]"
        End Sub
        ''' <summary>
        ''' Every filter item follows the same sequence. Dececca unchecks all entries and the
        ''' clicked one is checked, so exactly one filter is active. The button caption shows the
        ''' choice. Aggiorna rebuilds the filtered tree, and AggiornaFast must follow because
        ''' Aggiorna recreates all four roots and only AggiornaFast decides which one stays visible.
        ''' </summary>
        Private Sub SoloGliAppartamentiAbitatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoloGliAppartamentiAbitatiToolStripMenuItem.Click
            Dececca()
            SoloGliAppartamentiAbitatiToolStripMenuItem.Checked = True

            Me.ToolStripDropDownButton1.Text = "Mostra: solo unità abitate"
            Aggiorna()
            AggiornaFast()
        End Sub

        ''' <summary>
        ''' Keeps only LOCALI_ADU units; Aggiorna, Add_Contabilizzazione and Add_Stagione all read
        ''' the same menu checks, so the filter applies to the condominium, accounting and season
        ''' branches alike.
        ''' </summary>
        Private Sub SoloILocaliAdUsoPubblicoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoloILocaliAdUsoPubblicoToolStripMenuItem.Click
            Dececca()
            SoloILocaliAdUsoPubblicoToolStripMenuItem.Checked = True

            Me.ToolStripDropDownButton1.Text = "Mostra: solo locali uso pubblico"
            Aggiorna()
            AggiornaFast()
        End Sub

        ''' <summary>
        ''' Keeps only LOCALI_CONS units in every branch that lists units.
        ''' </summary>
        Private Sub SoloILocaliConConsumoInvolontarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoloILocaliConConsumoInvolontarioToolStripMenuItem.Click
            Dececca()
            SoloILocaliConConsumoInvolontarioToolStripMenuItem.Checked = True

            Me.ToolStripDropDownButton1.Text = "Mostra: solo unità con consumo involontario"
            Aggiorna()
            AggiornaFast()
        End Sub

        ''' <summary>
        ''' Keeps only NON_CLIMATIZZATA units; their nodes carry the disabled icon chosen in
        ''' Add_Appartamento.
        ''' </summary>
        Private Sub SoloILocaliNonClimatizzatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoloILocaliNonClimatizzatiToolStripMenuItem.Click
            Dececca()
            SoloILocaliNonClimatizzatiToolStripMenuItem.Checked = True

            Me.ToolStripDropDownButton1.Text = "Mostra: solo unità non climatizzate"
            Aggiorna()
            AggiornaFast()
        End Sub

        ''' <summary>
        ''' With this item checked, FiltraTipiAppartamento is False in every builder, so the
        ''' per-type checks are skipped and every unit is listed.
        ''' </summary>
        Private Sub TuttiGliAppartamentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TuttiGliAppartamentiToolStripMenuItem.Click
            Dececca()
            TuttiGliAppartamentiToolStripMenuItem.Checked = True

            Me.ToolStripDropDownButton1.Text = "Mostra: tutte le unità"
            Aggiorna()
            AggiornaFast()
        End Sub

        ''' <summary>
        ''' Keeps only AFFITTATO units in every branch that lists units.
        ''' </summary>
        Private Sub SoloGliAppartamentiAffittatiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoloGliAppartamentiAffittatiToolStripMenuItem.Click
            Dececca()
            SoloGliAppartamentiAffittatiToolStripMenuItem.Checked = True

            Me.ToolStripDropDownButton1.Text = "Mostra: solo unità in affitto"
            Aggiorna()
            AggiornaFast()
        End Sub

        ''' <summary>
        ''' Keeps only SFITTO units; like the other handlers it rebuilds the whole tree, so any
        ''' search highlighting is reapplied from txtFind.
        ''' </summary>
        Private Sub SoloGliAppartamentiSfittiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SoloGliAppartamentiSfittiToolStripMenuItem.Click
            Dececca()
            SoloGliAppartamentiSfittiToolStripMenuItem.Checked = True
            Me.ToolStripDropDownButton1.Text = "Mostra: solo unità sfitte"
            Aggiorna()
            AggiornaFast()
        End Sub
        'REM ##### # TREEVIEW ###############################################################################################################################
        Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
            ' Deselection can arrive with no node; nothing is raised or recorded then.
            If e.Node Is Nothing Then Exit Sub
            ' Pipes appear only in season node names. Examples: a STAGIONE_VETTORE named
            ' "STAGIONE_VETTORE|S|V" reports S. A STAGIONE_EDIFICIO named "STAGIONE_EDIFICIO|S|E"
            ' reports E. A STAGIONE_APPARTAMENTO named "STAGIONE_EDIFICIO|A|S" reports A, the unit
            ' GUID, because its parts are in the opposite order.
            If e.Node.Name.Contains("|") Then
                If e.Node.Tag = E_LIVELLO.STAGIONE_EDIFICIO Then
                    RaiseEvent NodeSelected(CType(e.Node.Tag, E_LIVELLO), e.Node.Name.Split("|")(2))
                Else
                    RaiseEvent NodeSelected(CType(e.Node.Tag, E_LIVELLO), e.Node.Name.Split("|")(1))
                End If
            Else
                RaiseEvent NodeSelected(CType(e.Node.Tag, E_LIVELLO), e.Node.Name)
            End If

            ' Recorded only after the event, so during NodeSelected handlers these fields still
            ' describe the previous selection.
            pLastName = e.Node.Name
            pLastTag = e.Node.Tag

            ' Single-click expansion depends on the user option read through
            ' frmOpzioni.Albero_Mostra, with True passed as its second argument.
            If frmOpzioni.Albero_Mostra(frmOpzioni.E_COSA.SINGOLO_CLIC, True) = True Then
                e.Node.Expand()
            End If
        End Sub
        Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
            ' Under On Error Resume Next, an exception thrown by a host BeforeSelection handler is
            ' skipped, so the veto check and the flag reset below still run.
            On Error Resume Next
            If e.Node Is Nothing Then Exit Sub
            If e.Node.Name.Contains("|") Then
                RaiseEvent BeforeSelection(CType(e.Node.Tag, E_LIVELLO), e.Node.Name.Split("|")(1))
            Else
                RaiseEvent BeforeSelection(CType(e.Node.Tag, E_LIVELLO), e.Node.Name)
            End If

            'REM se il form non accetta la selezione del nodo allora annulla la selezione!
            If pRifiutaSelezione Then e.Cancel = True
            ' Clearing after the check makes the veto apply to one selection attempt only; the
            ' next attempt goes through unless the host vetoes again.
            pRifiutaSelezione = False
        End Sub

        Private Sub txtFind_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtFind.ButtonCustomClick
            ' Emptying the text and rebuilding drops all yellow highlights, because Aggiorna
            ' recreates every node and skips the search block when the text is empty.
            txtFind.Text = ""
            Aggiorna()
            AggiornaFast()
        End Sub

        Private Sub txtFind_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtFind.ButtonCustom2Click
            ' Reapplies the current search text and reloads all node data from the model in the
            ' same pass.
            Aggiorna()
            AggiornaFast()
        End Sub

        Private Sub txtFind_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFind.KeyDown
            ' Only the Enter key triggers a search; typing alone changes neither the tree nor the
            ' highlights.
            If e.KeyCode = Keys.Enter Then
                ' Enter rebuilds with the current search text, then shows only the root for Modo.
                Aggiorna()
                AggiornaFast()
            End If
        End Sub

        ''' <summary>
        ''' ContextMenuStrip1_Opening cancels the menu outside CONDOMINIO mode, so Elimina and
        ''' Duplica can only be raised from that mode.
        ''' </summary>
        Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
            RaiseEvent Elimina()
        End Sub

        Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
            RaiseEvent Duplica()
        End Sub

        Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
            ' The menu is attached to building, unit, room, radiator, distribution, column and
            ' terminal nodes in every branch, so this check is what limits it to CONDOMINIO mode.
            If Modo <> E_MODO.CONDOMINIO Then e.Cancel = True
        End Sub

        Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
            Me.AdvTree1.CollapseAll()
        End Sub

        Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
            Me.AdvTree1.ExpandAll()
        End Sub

        Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
            ' Toggles the whole subtree of the selected node: if it is collapsed, every descendant
            ' is expanded; otherwise every descendant is collapsed. EnsureVisible then scrolls it
            ' back into view.
            If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub
            If Me.AdvTree1.SelectedNode.Expanded = False Then
                Me.AdvTree1.SelectedNode.ExpandAll()
                Me.AdvTree1.SelectedNode.EnsureVisible()

            Else
                Me.AdvTree1.SelectedNode.CollapseAll()
                Me.AdvTree1.SelectedNode.EnsureVisible()
            End If
        End Sub

        ''' <summary>
        ''' Runs once from the constructor, after InitializeComponent, since it configures designer
        ''' controls. It indexes Columns(0) to Columns(3), so the designer tree needs at least four
        ''' columns. Widths and tooltips match the CONDOMINIO case of AggiornaColonneAlbero because
        ''' that is the starting mode.
        ''' </summary>
        Private Sub initForm()
            pModo = E_MODO.CONDOMINIO

            Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)
            AdvTree1.ShowToolTips = True
            AdvTree1.Columns(0).ShowToolTips = True
            AdvTree1.Columns(1).ShowToolTips = True
            AdvTree1.Columns(2).ShowToolTips = True
            AdvTree1.Columns(3).ShowToolTips = True
            ' ColumnHeader1 is not sized here; AggiornaColonneAlbero gives it whatever width the
            ' other three columns leave.
            ColumnHeader2.Width.Absolute = 140
            ColumnHeader3.Width.Absolute = 25
            ColumnHeader4.Width.Absolute = 25
            AdvTree1.Columns(1).Tooltip = "Nome dell'occupante"
            AdvTree1.Columns(2).Tooltip = "Piano"
            AdvTree1.Columns(3).Tooltip = "Scala"

            txtFind.ButtonCustom.Image = My.Resources.Resources.chiudi_ricerca
            txtFind.ButtonCustom2.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72
            btnComprimiTutto.Image = My.Resources.Resources.comprimi_16
            btnEspandiSoloSelezione.Image = My.Resources.Resources.espandi_selezione_16
            btnEspandiTutto.Image = My.Resources.Resources.espandi_16
            Me.ToolStrip1.Renderer = New MyRendererToolbarPiatta

            EliminaToolStripMenuItem.Image = My.Resources.Resources.elimina_16
            DuplicaToolStripMenuItem.Image = My.Resources.Resources.duplica_16

            ' Right alignment makes stileCellaNumerica suitable for numeric cells; the other two
            ' styles are created with only colours.
            stileCellaNumerica.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        End Sub
        'REM ##############################################################################
        'REM  ####### FUNZIONI PUBBLICHE  #############################
        'REM  ##############################################################################
        Public Sub Aggiorna()
            ' Full rebuild. It clears the tree and recreates the condominium, Contabilizzazione,
            ' Termoregolazione and Stagioni roots in that order, so Nodes(0) is always the
            ' condominium root, which the final expansion and Riseleziona rely on. Under On Error
            ' Resume Next a failing statement is skipped, so a missing piece of the model leaves
            ' that part of the tree incomplete while the rest is still built.
            On Error Resume Next
            ' BeginUpdate suspends repainting for the whole rebuild; because errors are resumed,
            ' execution still reaches the matching EndUpdate at the end.
            Me.AdvTree1.BeginUpdate()

            ' Drag-and-drop stays off at tree level and on every node; reordering goes through
            ' moveUpNodeSelected and moveDownNodeSelected instead.
            Me.AdvTree1.DragDropNodeCopyEnabled = False
            Me.AdvTree1.MultiNodeDragDropAllowed = False
            Me.AdvTree1.PaintDragDropInsertMarker = False

            ' Every node is discarded, including the current selection and any highlight styles,
            ' so hosts that need the selection back must reselect it, for example with
            ' SelezioneElemento.
            Me.AdvTree1.Nodes.Clear()
            Dim cNode = New DevComponents.AdvTree.Node
            cNode.Text = ilCondo.Nome
            cNode.Cells.Add(New DevComponents.AdvTree.Cell(ilCondo.Città.ToString))
            cNode.Tag = E_LIVELLO.CONDOMINIO
            ' The root's Name is the condominium GUID; AggiornaFast and the public Add_Edificio
            ' find the root by that value.
            cNode.Name = ilCondo.GUID
            cNode.DragDropEnabled = False
            cNode.Expanded = True
            cNode.Image = My.Resources.condominio_16
            cNode.Tooltip = $"{ilCondo.Nome} - {ilCondo.Città.ToString}"
            Me.AdvTree1.Nodes.Add(cNode)

            ' False only when the "all units" item is checked; then every unit is listed without
            ' looking at its type.
            Dim FiltraTipiAppartamento As Boolean = Not TuttiGliAppartamentiToolStripMenuItem.Checked

            For Each edifici As Edificio In ilCondo.Edifici
                Dim nEdificio As DevComponents.AdvTree.Node = Add_Edificio(cNode, edifici)
                For Each app As Appartamento In edifici.Appartamenti
                    If FiltraTipiAppartamento Then
                        ' Each line skips a unit whose type differs from the checked filter. Since
                        ' Dececca leaves one item checked, at most one line can skip a unit; if no
                        ' item is checked, no line applies and all units pass. Example: with the
                        ' rented filter checked, an ABITATO unit is skipped by the last line.
                        If SoloGliAppartamentiAbitatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.ABITATO Then Continue For
                        If SoloILocaliAdUsoPubblicoToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.LOCALI_ADU Then Continue For
                        If SoloILocaliConConsumoInvolontarioToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.LOCALI_CONS Then Continue For
                        If SoloILocaliNonClimatizzatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.NON_CLIMATIZZATA Then Continue For
                        If SoloGliAppartamentiSfittiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.SFITTO Then Continue For
                        If SoloGliAppartamentiAffittatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.AFFITTATO Then Continue For
                    End If

                    ' Only units that pass the filter get a node with their rooms and radiators;
                    ' the building node still shows the unfiltered unit count set by Add_Edificio.
                    Dim nAppartamento As DevComponents.AdvTree.Node = Add_Appartamento(nEdificio, app)
                    For Each ambiente As Ambiente In app.Ambienti
                        Dim nAmbiente As DevComponents.AdvTree.Node = Add_Ambiente(nAppartamento, ambiente)
                        For Each radia As Radiatore In ambiente.Radiatori
                            Dim nRadia As DevComponents.AdvTree.Node = Add_Radiatore(nAmbiente, radia)
                        Next
                    Next
                Next
            Next

            'REM ###############################################################################################################################################
            Dim nContab As New DevComponents.AdvTree.Node
            ' The accounting root is not selectable, so clicks never report the CONTABILIZZAZIONE
            ' level itself, only its children.
            nContab.Text = "Contabilizzazione"
            nContab.Tag = E_LIVELLO.CONTABILIZZAZIONE
            nContab.Name = NODO_CONTAB
            nContab.DragDropEnabled = False
            nContab.Expanded = True
            nContab.Image = My.Resources.contabilizzatore_16
            nContab.Selectable = False
            Me.AdvTree1.Nodes.Add(nContab)
            ' Fills the accounting branch from ilCondo.Contabilizzazione; the returned node is not
            ' used here.
            Add_Contabilizzazione(nContab)


            'REM ###############################################################################################################################################
            Dim nTermoReg As New DevComponents.AdvTree.Node
            ' The thermoregulation root is not selectable either; its children are built by
            ' Add_Termoregolazione.
            nTermoReg.Text = "Termoregolazione"
            nTermoReg.Tag = E_LIVELLO.TERMOREG
            nTermoReg.Name = NODO_TERMOREG
            nTermoReg.DragDropEnabled = False
            nTermoReg.Expanded = True
            nTermoReg.Image = My.Resources.radiatore_16
            nTermoReg.Selectable = False
            Me.AdvTree1.Nodes.Add(nTermoReg)
            Add_Termoregolazione(nTermoReg)


            'REM ###############################################################################################################################################
            Dim nStagioni As New DevComponents.AdvTree.Node
            ' Unlike the two roots above, the Stagioni root stays selectable, so Add_Stagione with
            ' RispettaSelezione can see STAGIONI as the selected level and append the new season.
            nStagioni.Text = "Stagioni"
            nStagioni.Tag = E_LIVELLO.STAGIONI
            nStagioni.Name = NODO_STAGIONI
            nStagioni.DragDropEnabled = False
            nStagioni.Expanded = True
            nStagioni.Image = My.Resources.ripartizione_16
            Me.AdvTree1.Nodes.Add(nStagioni)

            ' A condominium without a season list still gets an empty Stagioni root.
            If Not ilCondo.Contabilizzazione.Stagioni Is Nothing Then
                For Each stagione As Stagione In ilCondo.Contabilizzazione.Stagioni
                    Add_Stagione(nStagioni, stagione)
                Next
            End If

            'Evidenzio i nodi che corrispondono alla ricerca
            If Me.txtFind.Text = "" Then
                'Nessun Problema
            Else
                ' Trovato makes only the first match become the selected node; later matches are
                ' just highlighted.
                Dim Trovato As Boolean
                ' Both sides are lower-cased and compared by substring, so the search is
                ' case-insensitive and matches anywhere in a node's main text.
                Dim pFind As String = Me.txtFind.Text.ToLower
                ' Five nested loops cover depths one to five counted from the roots; condominium,
                ' building, unit, room, radiator reaches depth five, and children of a depth-five
                ' node are not searched. Matching nodes get a yellow background in both normal and
                ' selected styles so the highlight persists while selected.
                For Each node_Li As DevComponents.AdvTree.Node In Me.AdvTree1.Nodes
                    If node_Li.Text.ToLower.Contains(pFind) Then
                        node_Li.Style = New DevComponents.DotNetBar.ElementStyle
                        node_Li.Style.BackColor = Color.Yellow
                        node_Li.StyleSelected = New DevComponents.DotNetBar.ElementStyle
                        node_Li.StyleSelected.BackColor = Color.Yellow
                        If Trovato = False Then
                            ' Roots are visited first and each subtree depth-first, so a match in
                            ' the condominium branch is selected ahead of one in the Stagioni
                            ' branch.
                            Me.AdvTree1.SelectedNode = node_Li
                            Trovato = True
                        End If
                    End If
                    If node_Li.HasChildNodes Then
                        For Each node_Li2 As DevComponents.AdvTree.Node In node_Li.Nodes
                            If node_Li2.Text.ToLower.Contains(pFind) Then
                                node_Li2.Style = New DevComponents.DotNetBar.ElementStyle
                                node_Li2.Style.BackColor = Color.Yellow
                                node_Li2.StyleSelected = New DevComponents.DotNetBar.ElementStyle
                                node_Li2.StyleSelected.BackColor = Color.Yellow
                                If Trovato = False Then
                                    Me.AdvTree1.SelectedNode = node_Li2
                                    Trovato = True
                                End If
                            End If
                            If node_Li2.HasChildNodes Then
                                For Each node_Li3 As DevComponents.AdvTree.Node In node_Li2.Nodes
                                    If node_Li3.Text.ToLower.Contains(pFind) Then
                                        node_Li3.Style = New DevComponents.DotNetBar.ElementStyle
                                        node_Li3.Style.BackColor = Color.Yellow
                                        node_Li3.StyleSelected = New DevComponents.DotNetBar.ElementStyle
                                        node_Li3.StyleSelected.BackColor = Color.Yellow
                                        If Trovato = False Then
                                            Me.AdvTree1.SelectedNode = node_Li3
                                            Trovato = True
                                        End If
                                    End If
                                    If node_Li3.HasChildNodes Then
                                        For Each node_Li4 As DevComponents.AdvTree.Node In node_Li3.Nodes
                                            If node_Li4.Text.ToLower.Contains(pFind) Then
                                                node_Li4.Style = New DevComponents.DotNetBar.ElementStyle
                                                node_Li4.Style.BackColor = Color.Yellow
                                                node_Li4.StyleSelected = New DevComponents.DotNetBar.ElementStyle
                                                node_Li4.StyleSelected.BackColor = Color.Yellow
                                                If Trovato = False Then
                                                    Me.AdvTree1.SelectedNode = node_Li4
                                                    Trovato = True
                                                End If
                                            End If
                                            If node_Li4.HasChildNodes Then
                                                For Each node_Li5 As DevComponents.AdvTree.Node In node_Li4.Nodes
                                                    If node_Li5.Text.ToLower.Contains(pFind) Then
                                                        node_Li5.Style = New DevComponents.DotNetBar.ElementStyle
                                                        node_Li5.Style.BackColor = Color.Yellow
                                                        node_Li5.StyleSelected = New DevComponents.DotNetBar.ElementStyle
                                                        node_Li5.StyleSelected.BackColor = Color.Yellow
                                                        If Trovato = False Then
                                                            Me.AdvTree1.SelectedNode = node_Li5
                                                            Trovato = True
                                                        End If
                                                    End If
                                                    If node_Li5.HasChildNodes Then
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
                ' When search text is present every node is expanded so each highlighted match is
                ' visible.
                AdvTree1.ExpandAll()
            End If

            ' Nodes(0) is the condominium root; its first building is expanded together with the
            ' whole subtree of that building's first listed unit. This runs in every mode, even
            ' when that root will be hidden by AggiornaFast.
            If Me.AdvTree1.Nodes(0).HasChildNodes Then
                Me.AdvTree1.Nodes(0).Nodes(0).Expand()
                If Me.AdvTree1.Nodes(0).Nodes(0).HasChildNodes Then
                    Me.AdvTree1.Nodes(0).Nodes(0).Nodes(0).ExpandAll()
                End If
            End If

            ' Paired with BeginUpdate at the start; repainting resumes with the finished tree.
            Me.AdvTree1.EndUpdate()
        End Sub

        ''' <summary>
        ''' Builds the accounting branch under nContab: four general-data nodes whose second cell
        ''' shows a DatiGenerali or condominium value, the Combustibili and Centrale termica lists,
        ''' a buildings-and-units copy retagged for accounting, and the Calcolo previsionale group.
        ''' It is called only from Aggiorna, which ignores the return value.
        ''' </summary>
        Private Function Add_Contabilizzazione(nContab As DevComponents.AdvTree.Node) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nSpese As New DevComponents.AdvTree.Node
            nSpese.Text = "Spese gestionali"
            nSpese.Image = My.Resources.Resources.generica_TV_2
            nSpese.Tag = E_LIVELLO.CONTABILIZZAZIONE_SPESE
            nSpese.Name = "CONTAB_DATIGEN"
            nSpese.DragDropEnabled = False
            nSpese.Expanded = True
            ' The second cell shows DatiGenerali.Spese; AggiornaNodo refreshes this same cell by
            ' looking up the node name CONTAB_DATIGEN.
            nSpese.Cells.Add(New DevComponents.AdvTree.Cell(ilCondo.Contabilizzazione.DatiGenerali.Spese))
            nSpese.Cells(nSpese.Cells.Count - 1).Tooltip = $"Spese gestionali e altre spese"

            Dim nServizi As New DevComponents.AdvTree.Node
            nServizi.Text = "Servizi attivi"
            nServizi.Image = My.Resources.Resources.generica_TV_2
            nServizi.Tag = E_LIVELLO.CONTABILIZZAZIONE_SERVIZI
            nServizi.Name = "CONTAB_SERVIZI"
            nServizi.DragDropEnabled = False
            nServizi.Expanded = True
            nServizi.Cells.Add(New DevComponents.AdvTree.Cell(ilCondo.Contabilizzazione.DatiGenerali.Servizi))
            nServizi.Cells(nServizi.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
            nServizi.Cells(nServizi.Cells.Count - 1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
            ' The tooltip explains the single-letter service codes that the Servizi cell shows.
            nServizi.Cells(nServizi.Cells.Count - 1).Tooltip = $"Servizi attivi (H=riscaldamento, W=acqua calda sanitaria, C=raffrescamento, V=ventilazione)"

            Dim nRipartizione As New DevComponents.AdvTree.Node
            nRipartizione.Text = "Modalità di ripartizione"
            nRipartizione.Image = My.Resources.Resources.generica_TV_2
            nRipartizione.Tag = E_LIVELLO.CONTABILIZZAZIONE_RIPARTIZIONE
            nRipartizione.Name = "CONTAB_RIPARTIZIONE"
            nRipartizione.DragDropEnabled = False
            nRipartizione.Expanded = True
            nRipartizione.Cells.Add(New DevComponents.AdvTree.Cell(ilCondo.Contabilizzazione.DatiGenerali.Ripartizione))
            nRipartizione.Cells(nRipartizione.Cells.Count - 1).Tooltip = "Modalità di ripartizione delle spese"

            Dim nInvolontario As New DevComponents.AdvTree.Node
            nInvolontario.Text = "Consumo involontario"
            nInvolontario.Image = My.Resources.Resources.generica_TV_2
            ' Tagged CONTABILIZZAZIONE_CONTABILIZZAZIONE; AggiornaNodo refreshes its Cells(1) from
            ' ilCondo.Involontario under that level.
            nInvolontario.Tag = E_LIVELLO.CONTABILIZZAZIONE_CONTABILIZZAZIONE
            nInvolontario.Name = "CONTAB_CONTAB"
            nInvolontario.DragDropEnabled = False
            nInvolontario.Expanded = True
            nInvolontario.Cells.Add(New DevComponents.AdvTree.Cell(ilCondo.Involontario))
            nInvolontario.Cells(nInvolontario.Cells.Count - 1).Tooltip = "Modalità di calcolo del consumo involontario"

            ' Display order differs from creation order: ripartizione, servizi, spese, then
            ' involontario.
            nContab.Nodes.Add(nRipartizione)
            nContab.Nodes.Add(nServizi)
            nContab.Nodes.Add(nSpese)
            nContab.Nodes.Add(nInvolontario)

            Dim nVettori As New DevComponents.AdvTree.Node
            nVettori.Text = "Combustibili"
            nVettori.Tag = E_LIVELLO.CONTABILIZZAZIONE_VETTORI
            ' The public Add_Vettore finds this container by the literal "CONTAB_VETTORI", so the
            ' two strings have to stay identical.
            nVettori.Name = "CONTAB_VETTORI"
            nVettori.DragDropEnabled = False
            nVettori.Expanded = True
            nVettori.Image = My.Resources.Resources.combustibili_16
            nContab.Nodes.Add(nVettori)

            For Each Vet As VettoreEnergetico In ilCondo.Contabilizzazione.VettoriEnergetici
                Dim nVet As New DevComponents.AdvTree.Node
                nVet.Text = Vet.Nome
                nVet.Cells.Add(New DevComponents.AdvTree.Cell(Vet.Servizi))
                nVet.Cells(nVet.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
                nVet.Cells(nVet.Cells.Count - 1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
                nVet.Tag = E_LIVELLO.CONTABILIZZAZIONE_VETTORE
                nVet.Name = Vet.GUID
                nVet.DragDropEnabled = False
                ' isOK picks the icon and tooltip: a valid fuel shows the generic icon and its
                ' name, otherwise the warning icon and the Warning text. AggiornaNodo applies the
                ' same rule when a fuel changes.
                If Vet.isOK Then
                    nVet.Image = My.Resources.Resources.generica_TV_2
                    nVet.Tooltip = Vet.Nome
                Else
                    nVet.Image = My.Resources.Resources.warning_16
                    nVet.Tooltip = Vet.Warning
                End If
                nVettori.Nodes.Add(nVet)
            Next

            Dim nGeneratori As New DevComponents.AdvTree.Node
            nGeneratori.Text = "Centrale termica"
            nGeneratori.Tag = E_LIVELLO.CONTABILIZZAZIONE_GENERATORI
            ' The public Add_Generatore finds this container by the literal "CONTAB_GENERATORI".
            nGeneratori.Name = "CONTAB_GENERATORI"
            nGeneratori.DragDropEnabled = False
            nGeneratori.Expanded = True
            nGeneratori.Image = My.Resources.Resources.centrale_termica_16
            nContab.Nodes.Add(nGeneratori)

            ' The generator list may be Nothing, in which case the container node stays empty.
            If Not ilCondo.Contabilizzazione.Generatori Is Nothing Then
                For Each Gen As Generatore In ilCondo.Contabilizzazione.Generatori
                    Dim nGen As New DevComponents.AdvTree.Node
                    nGen.Text = Gen.Nome
                    nGen.Cells.Add(New DevComponents.AdvTree.Cell(Gen.Servizi))
                    nGen.Cells(nGen.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
                    nGen.Cells(nGen.Cells.Count - 1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
                    nGen.Tag = E_LIVELLO.CONTABILIZZAZIONE_GENERATORE
                    nGen.Name = Gen.GUID
                    nGen.DragDropEnabled = False
                    If Gen.isOK Then
                        nGen.Image = My.Resources.Resources.generica_TV_2
                        nGen.Tooltip = Gen.Nome
                    Else
                        nGen.Image = My.Resources.Resources.warning_16
                        nGen.Tooltip = Gen.Warning
                    End If
                    nGeneratori.Nodes.Add(nGen)
                Next
            End If

            Dim tmp As String = ""
            Dim FiltraTipiAppartamento As Boolean = Not TuttiGliAppartamentiToolStripMenuItem.Checked

            For Each edifici As Edificio In ilCondo.Edifici
                ' Buildings reuse Add_Edificio and are then retagged CONTABILIZZAZIONE_EDIFICIO.
                ' Getters that test for EDIFICIO, such as GetEdificioSelezionato, therefore return
                ' Nothing for an accounting building.
                Dim nEdificio As DevComponents.AdvTree.Node = Add_Edificio(nContab, edifici)

                nEdificio.Tag = E_LIVELLO.CONTABILIZZAZIONE_EDIFICIO
                nEdificio.Name = edifici.GUID
                For Each app As Appartamento In edifici.Appartamenti
                    If FiltraTipiAppartamento Then
                        If SoloGliAppartamentiAbitatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.ABITATO Then Continue For
                        If SoloILocaliAdUsoPubblicoToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.LOCALI_ADU Then Continue For
                        If SoloILocaliConConsumoInvolontarioToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.LOCALI_CONS Then Continue For
                        If SoloILocaliNonClimatizzatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.NON_CLIMATIZZATA Then Continue For
                        If SoloGliAppartamentiSfittiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.SFITTO Then Continue For
                        If SoloGliAppartamentiAffittatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.AFFITTATO Then Continue For
                    End If

                    ' Units are retagged CONTABILIZZAZIONE_UI, and no rooms or radiators are added
                    ' in this branch; the same type filter as in Aggiorna decides which units
                    ' appear.
                    Dim nAppartamento As DevComponents.AdvTree.Node = Add_Appartamento(nEdificio, app)
                    nAppartamento.Tag = E_LIVELLO.CONTABILIZZAZIONE_UI
                    nAppartamento.Name = app.GUID

                Next
            Next

            ' The five child nodes below are told apart by Tag. Several share a Name, so a
            ' FindNodeByName lookup cannot target them one by one.
            Dim nPrevisionale As New DevComponents.AdvTree.Node("Calcolo previsionale")
            nPrevisionale.Tag = E_LIVELLO.CONTABILIZZAZIONE_PREVISIONALE
            nPrevisionale.Name = "CONTAB_Millesimi"
            nPrevisionale.DragDropEnabled = False
            nPrevisionale.Expanded = True
            nPrevisionale.Image = My.Resources.Resources.risultati_16
            nContab.Nodes.Add(nPrevisionale)

            Dim n As New DevComponents.AdvTree.Node("Millesimi")
            n.Tag = E_LIVELLO.CONTABILIZZAZIONE_MILLESIMI
            n.Name = "CONTAB_Millesimi"
            n.DragDropEnabled = False
            n.Expanded = True
            n.Image = My.Resources.Resources.generica_TV_2
            nPrevisionale.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Spesa energetica e gestionale")
            n.Tag = E_LIVELLO.CONTABILIZZAZIONE_SPESAENERGETICA
            n.Name = "CONTAB_Millesimi2"
            n.DragDropEnabled = False
            n.Expanded = True
            n.Image = My.Resources.Resources.generica_TV_2
            nPrevisionale.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Consumo involontario")
            n.Tag = E_LIVELLO.CONTABILIZZAZIONE_CONSUMOINVOLONTARIO
            n.Name = "CONTAB_Millesimi3"
            n.DragDropEnabled = False
            n.Expanded = True
            n.Image = My.Resources.Resources.generica_TV_2
            nPrevisionale.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Prospetto previsionale spese")
            n.Tag = E_LIVELLO.CONTABILIZZAZIONE_PROSPETTOSPESE
            n.Name = "CONTAB_Millesimi3"
            n.DragDropEnabled = False
            n.Expanded = True
            n.Image = My.Resources.Resources.generica_TV_2
            nPrevisionale.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Prospetto previsionale consumi")
            n.Tag = E_LIVELLO.CONTABILIZZAZIONE_PROSPETTOCONSUMI
            n.Name = "CONTAB_Millesimi3"
            n.DragDropEnabled = False
            n.Expanded = True
            n.Image = My.Resources.Resources.generica_TV_2
            nPrevisionale.Nodes.Add(n)

        End Function
        ''' <summary>
        ''' Builds the piping branch per building as building, distributions, columns (Montante),
        ''' then terminals, and adds the Calcolo node last. It is called only from Aggiorna, which
        ''' ignores the return value.
        ''' </summary>
        Private Function Add_Termoregolazione(nTermoReg As DevComponents.AdvTree.Node) As DevComponents.AdvTree.Node
            On Error Resume Next
            'Corrispondenza RADIATORE - PIANO, PREREGOLAZIONE, VALVOLA - PIANO, PREREGOLAZIONE
            'TERMOREGOLAZIONE EDIFICI

            For Each edificio As Edificio In ilCondo.Edifici
                Dim nEdificio As DevComponents.AdvTree.Node = Add_Edificio(nTermoReg, edificio)
                ' With building GUID "G" the node is named "G£"; the public Add_Distribuzione
                ' appends and GetEdificioSelezionato strips the same suffix.
                nEdificio.Name &= "£" 'Cosi evito che sia confuso con il nodo EDIFICIO nella ricerca del binding
                nEdificio.Tag = E_LIVELLO.TERMOREG_EDIFICIO

                For Each Distr As Distribuzione In edificio.Distribuzioni
                    Dim nDistr As DevComponents.AdvTree.Node = Add_Distribuzione(nEdificio, Distr)
                    For Each mm As Montante In Distr.Montanti
                        Dim nCol As DevComponents.AdvTree.Node = Add_Colonna(nDistr, mm)

                        For Each term As TerminaleEmissione In mm.Terminali
                            Dim anTerm As DevComponents.AdvTree.Node = Add_Terminale(nCol, term)
                        Next
                    Next

                Next
                ' Each building's piping subtree is fully expanded as soon as it is built.
                nEdificio.ExpandAll()
            Next

            'REM ###############################################################################################################################################
            Dim nCalcolo As New DevComponents.AdvTree.Node
            ' Added after the building loop, so Calcolo is always the last child of the
            ' thermoregulation root.
            nCalcolo.Text = "Calcolo"
            nCalcolo.Tag = E_LIVELLO.TERMOREG_CALCOLO
            nCalcolo.Name = "TERMOREG_CALCOLO"
            nCalcolo.DragDropEnabled = False
            nCalcolo.Expanded = True
            nCalcolo.Image = My.Resources.Resources.locale_16
            nTermoReg.Nodes.Add(nCalcolo)

        End Function
        ''' <summary>
        ''' Builds one season subtree with its fuels, generators, buildings and units, and the
        ''' consuntivo group. Every Name starts with a prefix followed by "|" and the season GUID,
        ''' so the season can be recovered from any of its nodes. Aggiorna appends each season; the
        ''' public overload passes RispettaSelezione True to place it relative to the selection.
        ''' </summary>
        Private Function Add_Stagione(nStagioni As DevComponents.AdvTree.Node, stagione As Stagione, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nStagione As New DevComponents.AdvTree.Node
            ' A season whose Normativa is UNI_10200_2015 is labelled "10200:2015", and any other
            ' value is labelled "10200:2018"; AggiornaNodo rebuilds the label with the same rule.
            nStagione.Text = $"{stagione.Nome} [{IIf(stagione.Normativa = Condominio.E_NORMATIVA.UNI_10200_2015, "10200:2015", "10200:2018")}]"
            nStagione.Tag = E_LIVELLO.STAGIONE
            ' The Name is "STAGIONE_DATIGEN|" plus the season GUID; GetStagioneSelezionata and
            ' AggiornaNodo take segment 1 of it as the season GUID.
            nStagione.Name = "STAGIONE_DATIGEN|" & stagione.GUID
            nStagione.DragDropEnabled = False
            nStagione.Expanded = True
            nStagione.Image = My.Resources.stagione_16
            nStagione.Style = New DevComponents.DotNetBar.ElementStyle
            nStagione.FullRowBackground = True
            ' Cells(1) holds the season's start and end dates as two-digit day/month/year, shown
            ' in an 8-point Tahoma font.
            nStagione.Cells.Add(New DevComponents.AdvTree.Cell($"{stagione.DataInizio.ToString("dd/MM/yy")} - {stagione.DataFine.ToString("dd/MM/yy")}"))
            nStagione.Cells(1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
            nStagione.Cells(1).StyleNormal.Font = New Font("Tahoma", 8, FontStyle.Regular)

            Dim nVettori As New DevComponents.AdvTree.Node
            nVettori.Text = "Combustibili"
            nVettori.Tag = E_LIVELLO.STAGIONE_VETTORI
            nVettori.Name = "STAGIONE_VETTORI|" & stagione.GUID
            nVettori.DragDropEnabled = False
            nVettori.Image = My.Resources.Resources.combustibili_16
            nStagione.Nodes.Add(nVettori)

            ' The container node is always created, but the individual fuels are listed only when
            ' the ELENCO_VETTORI option is on.
            If frmOpzioni.Albero_Mostra(frmOpzioni.E_COSA.ELENCO_VETTORI, True) Then
                For Each Vet As VettoreEnergetico In stagione.VettoriEnergetici
                    Dim nVet As New DevComponents.AdvTree.Node
                    nVet.Text = Vet.Nome
                    ' The cell shows the meter reading's cost with two decimals and a euro sign,
                    ' right-aligned.
                    nVet.Cells.Add(New DevComponents.AdvTree.Cell(Vet.LetturaContatore.Spesa.ToString("N2") & " €"))
                    nVet.Cells(1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
                    nVet.Cells(1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
                    nVet.Tag = E_LIVELLO.STAGIONE_VETTORE
                    ' This three-part name is rebuilt exactly by AggiornaNodo for
                    ' STAGIONE_VETTORI, so both places must keep the same prefix and order.
                    nVet.Name = "STAGIONE_VETTORE|" & stagione.GUID & "|" & Vet.GUID
                    nVet.DragDropEnabled = False
                    nVet.Expanded = True
                    nVet.Image = My.Resources.Resources.generica_TV_2
                    nVettori.Nodes.Add(nVet)
                Next
            End If

            Dim nGeneratori As New DevComponents.AdvTree.Node
            nGeneratori.Text = "Centrale termica"
            nGeneratori.Tag = E_LIVELLO.STAGIONE_GENERATORI
            nGeneratori.Name = "STAGIONE_GENERATORI|" & stagione.GUID
            nGeneratori.DragDropEnabled = False
            nGeneratori.Image = My.Resources.Resources.centrale_termica_16
            nStagione.Nodes.Add(nGeneratori)

            ' Generators are listed only when the ELENCO_GENERATORI option is on and the
            ' condominium-level generator list exists. The loop itself walks the season's own
            ' Generatori.
            If frmOpzioni.Albero_Mostra(frmOpzioni.E_COSA.ELENCO_GENERATORI, True) Then
                If Not ilCondo.Contabilizzazione.Generatori Is Nothing Then
                    For Each Gen As Generatore In stagione.Generatori
                        Dim nGen As New DevComponents.AdvTree.Node
                        nGen.Text = Gen.Nome
                        Dim simboloConsumo As String = "-"
                        ' The consumption cell depends on how the generator is metered. A heat
                        ' meter shows LetturaCalore.Qct with two decimals and "kWh"; a fuel meter
                        ' shows LetturaCombustibile.Qct with the unit from Combustibile.GetUM; any
                        ' other kind keeps "-".
                        Select Case Gen.TipoContabilizzazione
                            Case Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO
                                simboloConsumo = Gen.LetturaCalore.Qct.ToString("N2") & " kWh"
                            Case Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_COMBUSTIBILE
                                simboloConsumo = Gen.LetturaCombustibile.Qct.ToString("N2") & " " & Gen.Combustibile.GetUM()
                            Case Else
                        End Select

                        nGen.Cells.Add(New DevComponents.AdvTree.Cell(simboloConsumo))
                        nGen.Cells(1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
                        nGen.Cells(1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

                        nGen.Tag = E_LIVELLO.STAGIONE_GENERATORE
                        nGen.Name = "STAGIONE_GENERATORE|" & stagione.GUID & "|" & Gen.GUID
                        nGen.DragDropEnabled = False
                        nGen.Expanded = True
                        nGen.Image = My.Resources.Resources.generica_TV_2
                        nGeneratori.Nodes.Add(nGen)
                    Next
                End If
            End If

            Dim FiltraTipiAppartamento As Boolean = Not TuttiGliAppartamentiToolStripMenuItem.Checked

            ' Buildings and units come from the season's own Edifici collection, filtered by the
            ' same unit-type checks as the other branches.
            For Each edificio As Edificio In stagione.Edifici
                Dim nEdificio As DevComponents.AdvTree.Node = Add_Edificio(nStagione, edificio)
                nEdificio.Tag = E_LIVELLO.STAGIONE_EDIFICIO
                ' Named "STAGIONE_EDIFICIO|season|building"; AdvTree1_AfterNodeSelect reads
                ' segment 2 for this level, so the host receives the building GUID.
                nEdificio.Name = "STAGIONE_EDIFICIO|" & stagione.GUID & "|" & edificio.GUID

                For Each app As Appartamento In edificio.Appartamenti

                    If FiltraTipiAppartamento Then
                        If SoloGliAppartamentiAbitatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.ABITATO Then Continue For
                        If SoloILocaliAdUsoPubblicoToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.LOCALI_ADU Then Continue For
                        If SoloILocaliConConsumoInvolontarioToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.LOCALI_CONS Then Continue For
                        If SoloILocaliNonClimatizzatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.NON_CLIMATIZZATA Then Continue For
                        If SoloGliAppartamentiSfittiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.SFITTO Then Continue For
                        If SoloGliAppartamentiAffittatiToolStripMenuItem.Checked AndAlso app.Tipo <> Appartamento.E_TIPO.AFFITTATO Then Continue For
                    End If

                    Dim nAppartamento As DevComponents.AdvTree.Node = Add_Appartamento(nEdificio, app)
                    nAppartamento.Tag = E_LIVELLO.STAGIONE_APPARTAMENTO
                    ' The unit name keeps the STAGIONE_EDIFICIO prefix but puts the unit GUID
                    ' first and the season GUID second. Segment 1 is the unit, so
                    ' GetStagioneSelezionata reads the season from the parent building instead.
                    nAppartamento.Name = "STAGIONE_EDIFICIO|" & app.GUID & "|" & stagione.GUID

                Next
            Next

            'REM ###############################################################################################################################################
            Dim nContab As New DevComponents.AdvTree.Node
            ' The consuntivo group and its three children share the name "STAGIONE_SPESE|season"
            ' and are told apart by Tag: _4 for involontario, _2 for dettaglio, _3 for
            ' ripartizione.
            nContab.Text = "Consuntivo consumi e spese"
            nContab.Tag = E_LIVELLO.STAGIONE_CONTABILIZZAZIONE
            nContab.Name = "STAGIONE_SPESE|" & stagione.GUID
            nContab.DragDropEnabled = False
            nContab.Expanded = True
            nContab.Image = My.Resources.Resources.risultati_16
            nStagione.Nodes.Add(nContab)

            Dim nConsInv As New DevComponents.AdvTree.Node
            nConsInv.Text = "Consumo involontario"
            nConsInv.Tag = E_LIVELLO.STAGIONE_CONTABILIZZAZIONE_4
            nConsInv.Name = "STAGIONE_SPESE|" & stagione.GUID
            nConsInv.DragDropEnabled = False
            nConsInv.Image = My.Resources.Resources.generica_TV_2
            nContab.Nodes.Add(nConsInv)

            nConsInv = New DevComponents.AdvTree.Node
            nConsInv.Text = "Dettaglio dei consumi"
            nConsInv.Tag = E_LIVELLO.STAGIONE_CONTABILIZZAZIONE_2
            nConsInv.Name = "STAGIONE_SPESE|" & stagione.GUID
            nConsInv.DragDropEnabled = False
            nConsInv.Image = My.Resources.Resources.generica_TV_2
            nContab.Nodes.Add(nConsInv)

            nConsInv = New DevComponents.AdvTree.Node
            nConsInv.Text = "Ripartizione delle spese"
            nConsInv.Tag = E_LIVELLO.STAGIONE_CONTABILIZZAZIONE_3
            nConsInv.Name = "STAGIONE_SPESE|" & stagione.GUID
            nConsInv.DragDropEnabled = False
            nConsInv.Image = My.Resources.Resources.generica_TV_2
            nContab.Nodes.Add(nConsInv)


            ' Placement rule shared by all Add_ builders. With RispettaSelezione False, or no
            ' selection, the node is appended. If the parent level is selected, it is appended
            ' too. If a sibling season is selected, it is inserted right after it. Example: with
            ' seasons at indexes 0, 1 and 2 and the second selected, the new season goes to index
            ' 2.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONI Then
                        nStagioni.Nodes.Add(nStagione)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONE Then
                        nStagioni.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nStagione)
                    Else
                        nStagioni.Nodes.Add(nStagione)
                    End If
                Else
                    nStagioni.Nodes.Add(nStagione)
                End If
            Else
                nStagioni.Nodes.Add(nStagione)
            End If


            Return nStagione
        End Function
        ''' <summary>
        ''' Builds a building node for all four branches; callers that need another level or Name
        ''' overwrite Tag and Name afterwards. The cells hold property millesimi, right-aligned, and
        ''' the unit count.
        ''' </summary>
        Private Function Add_Edificio(nCondo As DevComponents.AdvTree.Node, edificio As Edificio, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nEdificio As New DevComponents.AdvTree.Node
            nEdificio.Text = edificio.Nome
            nEdificio.Tag = E_LIVELLO.EDIFICIO
            nEdificio.Name = edificio.GUID
            nEdificio.DragDropEnabled = False
            nEdificio.Image = My.Resources.edificio_16
            Dim txtM As String = ""
            Dim tmpM As Double = edificio.MillesimiProprietà
            ' Millesimi are shown only when non-zero and at most 1010. They use three decimals in
            ' the current culture and a per-mille sign, so 250 shows as 250 with three decimals
            ' plus the sign, while 0 or 1011 leave the cell blank. AggiornaNodo uses the same
            ' bounds.
            If tmpM <> 0 AndAlso tmpM <= 1010 Then
                txtM = $"{tmpM.ToString("N3")}‰"
            End If
            nEdificio.Cells.Add(New DevComponents.AdvTree.Cell(txtM))
            nEdificio.Cells(nEdificio.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
            nEdificio.Cells(nEdificio.Cells.Count - 1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

            ' The count is Appartamenti.Count of the model, not the number of unit nodes left
            ' after filtering.
            nEdificio.Cells.Add(New DevComponents.AdvTree.Cell(edificio.Appartamenti.Count.ToString))
            nEdificio.Cells(nEdificio.Cells.Count - 1).Tooltip = "Numero di unità in questo edificio"

            nEdificio.Tooltip = $"{edificio.Nome} - {edificio.Città.ToString}"
            nEdificio.Style = New DevComponents.DotNetBar.ElementStyle
            ' The context menu is attached in every branch, but ContextMenuStrip1_Opening lets it
            ' open only in CONDOMINIO mode.
            nEdificio.ContextMenu = Me.ContextMenuStrip1


            ' Same placement rule as Add_Stagione, with CONDOMINIO as the parent level and
            ' EDIFICIO as the sibling level. The insert uses the selected node's Index inside
            ' nCondo, so the position is right when the selected building is a child of that root.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.CONDOMINIO Then
                        nCondo.Nodes.Add(nEdificio)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.EDIFICIO Then
                        nCondo.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nEdificio)
                    Else
                        nCondo.Nodes.Add(nEdificio)
                    End If
                Else
                    nCondo.Nodes.Add(nEdificio)
                End If
            Else
                nCondo.Nodes.Add(nEdificio)
            End If


            Return nEdificio
        End Function
        ''' <summary>
        ''' Builds a unit node with millesimi, floor and staircase cells, an icon chosen by type and
        ''' a tooltip naming the type, the unit and the occupant; other branches retag and rename
        ''' the returned node.
        ''' </summary>
        Private Function Add_Appartamento(nEdificio As DevComponents.AdvTree.Node, appa As Appartamento, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nAppa As New DevComponents.AdvTree.Node
            nAppa.Text = appa.Nome
            nAppa.Tag = E_LIVELLO.APPARTAMENTO
            nAppa.Name = appa.GUID
            nAppa.DragDropEnabled = False

            Dim txtM As String = ""
            ' The bound here is below 1000, stricter than the building's 1010: a unit with exactly
            ' 1000 millesimi shows a blank cell. AggiornaNodo uses the same test.
            If appa.Millesimi <> 0 AndAlso appa.Millesimi < 1000 Then
                txtM = $"{appa.Millesimi.ToString("N3")} ‰"
            End If
            ' Cell order after the main text is millesimi, piano, scala; AggiornaNodo writes
            ' Cells(1) to Cells(3) by these positions, so adding a cell in between would shift its
            ' updates.
            nAppa.Cells.Add(New DevComponents.AdvTree.Cell(txtM))
            nAppa.Cells.Add(New DevComponents.AdvTree.Cell(appa.Piano))
            nAppa.Cells.Add(New DevComponents.AdvTree.Cell(appa.Scala))
            nAppa.Cells(1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
            nAppa.Cells(1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

            nAppa.Image = My.Resources.Resources.generica_TV_2
            ' The occupant is added to the tooltip only when it is not Nothing and its ToString is
            ' not empty.
            If Not appa.Occupante Is Nothing AndAlso appa.Occupante.ToString <> "" Then
                nAppa.Tooltip = $"[{appa.E_TIPO_DaEnumAString()}] {appa.Nome} {appa.Occupante.ToString}"
            Else
                nAppa.Tooltip = $"[{appa.E_TIPO_DaEnumAString()}] {appa.Nome}"
            End If
            ' ABITATO, AFFITTATO and LOCALI_ADU keep the generic icon; LOCALI_CONS,
            ' NON_CLIMATIZZATA and SFITTO get the disabled icon. Any other type keeps the generic
            ' icon set above.
            Select Case appa.Tipo
                Case Appartamento.E_TIPO.ABITATO
                    nAppa.Image = My.Resources.Resources.generica_TV_2

                Case Appartamento.E_TIPO.AFFITTATO
                    nAppa.Image = My.Resources.Resources.generica_TV_2
                Case Appartamento.E_TIPO.LOCALI_CONS
                    nAppa.Image = My.Resources.Resources.generica_TV_disattivo

                Case Appartamento.E_TIPO.NON_CLIMATIZZATA
                    nAppa.Image = My.Resources.Resources.generica_TV_disattivo

                Case Appartamento.E_TIPO.LOCALI_ADU
                    nAppa.Image = My.Resources.Resources.generica_TV_2

                Case Appartamento.E_TIPO.SFITTO
                    nAppa.Image = My.Resources.Resources.generica_TV_disattivo

            End Select
            nAppa.ContextMenu = Me.ContextMenuStrip1

            ' Placement uses EDIFICIO as the parent level and APPARTAMENTO as the sibling level,
            ' as in the rule described for Add_Stagione.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.EDIFICIO Then
                        nEdificio.Nodes.Add(nAppa)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.APPARTAMENTO Then
                        nEdificio.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nAppa)
                    Else
                        nEdificio.Nodes.Add(nAppa)
                    End If
                Else
                    nEdificio.Nodes.Add(nAppa)
                End If
            Else
                nEdificio.Nodes.Add(nAppa)
            End If

            Return nAppa
        End Function
        ''' <summary>
        ''' Builds a room node with the total power in whole watts; for example PotenzaTotale 1500.4
        ''' formats with N0 to 1500 with a group separator and "W".
        ''' </summary>
        Private Function Add_Ambiente(nAppartamento As DevComponents.AdvTree.Node, Ambie As Ambiente, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nAmbie As New DevComponents.AdvTree.Node
            nAmbie.Text = Ambie.Nome
            nAmbie.Tag = E_LIVELLO.AMBIENTE
            nAmbie.Name = Ambie.GUID
            nAmbie.DragDropEnabled = False
            nAmbie.Image = My.Resources.locale_16
            nAmbie.ContextMenu = Me.ContextMenuStrip1
            nAmbie.Cells.Add(New DevComponents.AdvTree.Cell("Ptot: " & Ambie.PotenzaTotale.ToString("N0") & " W"))

            ' Placement uses APPARTAMENTO as the parent level and AMBIENTE as the sibling level.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.APPARTAMENTO Then
                        nAppartamento.Nodes.Add(nAmbie)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.AMBIENTE Then
                        nAppartamento.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nAmbie)
                    Else
                        nAppartamento.Nodes.Add(nAmbie)
                    End If
                Else
                    nAppartamento.Nodes.Add(nAmbie)
                End If
            Else
                nAppartamento.Nodes.Add(nAmbie)
            End If

            Return nAmbie
        End Function
        ''' <summary>
        ''' Builds a radiator node labelled by its code. A NaN total power is shown as "Ptot: 0 W"
        ''' instead of the formatted value.
        ''' </summary>
        Private Function Add_Radiatore(nAmbiente As DevComponents.AdvTree.Node, Radia As Radiatore, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nRadia As New DevComponents.AdvTree.Node
            nRadia.Text = Radia.Codice
            nRadia.Tag = E_LIVELLO.RADIATORE
            nRadia.Name = Radia.GUID
            nRadia.DragDropEnabled = False
            nRadia.Image = My.Resources.radiatore_16
            If Double.IsNaN(Radia.PotenzaTotale) Then
                nRadia.Cells.Add(New DevComponents.AdvTree.Cell("Ptot: 0 W"))
            Else
                nRadia.Cells.Add(New DevComponents.AdvTree.Cell("Ptot: " & Radia.PotenzaTotale.ToString("N0") & " W"))
            End If
            nRadia.ContextMenu = Me.ContextMenuStrip1

            ' Placement uses AMBIENTE as the parent level and RADIATORE as the sibling level.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.AMBIENTE Then
                        nAmbiente.Nodes.Add(nRadia)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.RADIATORE Then
                        nAmbiente.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nRadia)
                    Else
                        nAmbiente.Nodes.Add(nRadia)
                    End If
                Else
                    nAmbiente.Nodes.Add(nRadia)
                End If
            Else
                nAmbiente.Nodes.Add(nRadia)
            End If

            Return nRadia
        End Function
        ''' <summary>
        ''' Builds a distribution node whose cells show the diameter and the length with two
        ''' decimals, for example "L: 12.50 m" in a culture that uses a dot. The parameter receives
        ''' the thermoregulation building node.
        ''' </summary>
        Private Function Add_Distribuzione(nAmbiente As DevComponents.AdvTree.Node, Distr As Distribuzione, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nDistr As New DevComponents.AdvTree.Node
            nDistr.Text = Distr.Nome
            nDistr.Tag = E_LIVELLO.TERMOREG_DISTRIBUZIONE
            nDistr.Name = Distr.GUID
            nDistr.DragDropEnabled = False
            nDistr.Image = My.Resources.radiatore_16
            nDistr.Cells.Add(New DevComponents.AdvTree.Cell(Distr.Diametro))
            nDistr.Cells.Add(New DevComponents.AdvTree.Cell("L: " & Distr.L.ToString("N2") & " m"))
            nDistr.ContextMenu = Me.ContextMenuStrip1

            ' Appends when the selected node is a thermoregulation building and inserts after a
            ' selected distribution; any other selection appends.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_EDIFICIO Then
                        nAmbiente.Nodes.Add(nDistr)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_DISTRIBUZIONE Then
                        nAmbiente.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nDistr)
                    Else
                        nAmbiente.Nodes.Add(nDistr)
                    End If
                Else
                    nAmbiente.Nodes.Add(nDistr)
                End If
            Else
                nAmbiente.Nodes.Add(nDistr)
            End If

            Return nDistr
        End Function
        ''' <summary>
        ''' Builds a column node with diameter and length cells in the same format as a
        ''' distribution.
        ''' </summary>
        Private Function Add_Colonna(nDistribuzione As DevComponents.AdvTree.Node, Colonna As Montante, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nColonna As New DevComponents.AdvTree.Node
            nColonna.Text = Colonna.Nome
            nColonna.Tag = E_LIVELLO.TERMOREG_COLONNA
            nColonna.Name = Colonna.GUID
            nColonna.DragDropEnabled = False
            nColonna.Image = My.Resources.radiatore_16
            nColonna.Cells.Add(New DevComponents.AdvTree.Cell(Colonna.Diametro))
            nColonna.Cells.Add(New DevComponents.AdvTree.Cell("L: " & Colonna.L.ToString("N2") & " m"))
            nColonna.ContextMenu = Me.ContextMenuStrip1

            ' Appends when a thermoregulation building is selected and inserts after a selected
            ' column; any other selection, including a selected distribution, appends.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_EDIFICIO Then
                        nDistribuzione.Nodes.Add(nColonna)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_COLONNA Then
                        nDistribuzione.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nColonna)
                    Else
                        nDistribuzione.Nodes.Add(nColonna)
                    End If
                Else
                    nDistribuzione.Nodes.Add(nColonna)
                End If
            Else
                nDistribuzione.Nodes.Add(nColonna)
            End If

            Return nColonna
        End Function
        ''' <summary>
        ''' Builds a terminal node whose text is the floor height formatted with a custom pattern,
        ''' so 3 becomes "H: 3.00 m". The cells hold the diameter, then the left and right radiator
        ''' labels.
        ''' </summary>
        Private Function Add_Terminale(nColonna As DevComponents.AdvTree.Node, Terminale As TerminaleEmissione, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nPiano As New DevComponents.AdvTree.Node
            nPiano.Text = Terminale.HPiano.ToString("H: 0.00 m")
            nPiano.Tag = E_LIVELLO.TERMOREG_PIANO
            nPiano.Name = Terminale.GUID
            nPiano.DragDropEnabled = False
            nPiano.Image = My.Resources.radiatore_16
            nPiano.Cells.Add(New DevComponents.AdvTree.Cell(Terminale.Diametro))
            ' A radiator label appears only if the GUID is non-empty, the dictionary exists and
            ' contains it. The label is the first "|"-separated segment of the dictionary value,
            ' and the cell turns yellow while the matching preregolazione is empty. Otherwise the
            ' cell shows "-".
            If Terminale.GUIDRadSx <> "" AndAlso Not ilCondo.DizionarioRadiatori Is Nothing AndAlso ilCondo.DizionarioRadiatori.ContainsKey(Terminale.GUIDRadSx) Then
                nPiano.Cells.Add(New DevComponents.AdvTree.Cell(ilCondo.DizionarioRadiatori.Item(Terminale.GUIDRadSx).Split("|")(0)))
                If Terminale.PreregolazioneSx = "" Then
                    nPiano.Cells(nPiano.Cells.Count - 1).StyleNormal = stileGiallo
                Else
                    nPiano.Cells(nPiano.Cells.Count - 1).StyleNormal = stileNormale
                End If
            Else
                nPiano.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            End If

            ' The right side mirrors the left, so a terminal always has four cells after its text:
            ' diameter, left, right, in that order.
            If Terminale.GUIDRadDx <> "" AndAlso Not ilCondo.DizionarioRadiatori Is Nothing AndAlso ilCondo.DizionarioRadiatori.ContainsKey(Terminale.GUIDRadDx) Then
                nPiano.Cells.Add(New DevComponents.AdvTree.Cell(ilCondo.DizionarioRadiatori.Item(Terminale.GUIDRadDx).Split("|")(0)))
                If Terminale.PreregolazioneDx = "" Then
                    nPiano.Cells(nPiano.Cells.Count - 1).StyleNormal = stileGiallo
                Else
                    nPiano.Cells(nPiano.Cells.Count - 1).StyleNormal = stileNormale
                End If
            Else
                nPiano.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            End If
            nPiano.ContextMenu = Me.ContextMenuStrip1

            ' Appends when a thermoregulation building is selected and inserts after a selected
            ' terminal; any other selection appends.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_EDIFICIO Then
                        nColonna.Nodes.Add(nPiano)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_PIANO Then
                        nColonna.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nPiano)
                    Else
                        nColonna.Nodes.Add(nPiano)
                    End If
                Else
                    nColonna.Nodes.Add(nPiano)
                End If
            Else
                nColonna.Nodes.Add(nPiano)
            End If


            Return nPiano
        End Function
        ''' <summary>
        ''' Builds an accounting generator node with its services centred in the second cell. Unlike
        ''' the loop in Add_Contabilizzazione, it sets the generic icon without checking isOK;
        ''' AggiornaNodo applies the warning rule on the next update.
        ''' </summary>
        Private Function Add_Generatore(nGeneratori As DevComponents.AdvTree.Node, Generatore As Generatore, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nGen As New DevComponents.AdvTree.Node
            nGen.Text = Generatore.Nome
            nGen.Cells.Add(New DevComponents.AdvTree.Cell(Generatore.Servizi))
            nGen.Cells(nGen.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
            nGen.Cells(nGen.Cells.Count - 1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
            nGen.Tag = E_LIVELLO.CONTABILIZZAZIONE_GENERATORE
            nGen.Name = Generatore.GUID
            nGen.DragDropEnabled = False
            nGen.Image = My.Resources.Resources.generica_TV_2
            nGen.Tooltip = Generatore.Nome

            nGen.Style = New DevComponents.DotNetBar.ElementStyle
            nGen.FullRowBackground = True

            ' Placement uses CONTABILIZZAZIONE_GENERATORI as the parent level and
            ' CONTABILIZZAZIONE_GENERATORE as the sibling level.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_GENERATORI Then
                        nGeneratori.Nodes.Add(nGen)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_GENERATORE Then
                        nGeneratori.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nGen)
                    Else
                        nGeneratori.Nodes.Add(nGen)
                    End If
                Else
                    nGeneratori.Nodes.Add(nGen)
                End If
            Else
                nGeneratori.Nodes.Add(nGen)
            End If


            Return nGen
        End Function
        ''' <summary>
        ''' Builds an accounting fuel node using the same isOK icon and tooltip rule as
        ''' Add_Contabilizzazione, plus a full-row background style.
        ''' </summary>
        Private Function Add_Vettore(nVettori As DevComponents.AdvTree.Node, Vettore As VettoreEnergetico, Optional RispettaSelezione As Boolean = False) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nGen As New DevComponents.AdvTree.Node
            nGen.Text = Vettore.Nome
            nGen.Cells.Add(New DevComponents.AdvTree.Cell(Vettore.Servizi))
            nGen.Cells(nGen.Cells.Count - 1).StyleNormal = New DevComponents.DotNetBar.ElementStyle
            nGen.Cells(nGen.Cells.Count - 1).StyleNormal.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
            nGen.Tag = E_LIVELLO.CONTABILIZZAZIONE_VETTORE
            nGen.Name = Vettore.GUID
            nGen.DragDropEnabled = False
            If Vettore.isOK Then
                nGen.Image = My.Resources.Resources.generica_TV_2
                nGen.Tooltip = Vettore.Nome
            Else
                nGen.Image = My.Resources.Resources.warning_16
                nGen.Tooltip = Vettore.Warning
            End If
            nGen.Style = New DevComponents.DotNetBar.ElementStyle
            nGen.FullRowBackground = True

            ' Placement uses CONTABILIZZAZIONE_VETTORI as the parent level and
            ' CONTABILIZZAZIONE_VETTORE as the sibling level.
            If RispettaSelezione Then
                If Not AdvTree1.SelectedNode Is Nothing Then
                    If AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_VETTORI Then
                        nVettori.Nodes.Add(nGen)
                    ElseIf AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_VETTORE Then
                        nVettori.Nodes.Insert(AdvTree1.SelectedNode.Index + 1, nGen)
                    Else
                        nVettori.Nodes.Add(nGen)
                    End If
                Else
                    nVettori.Nodes.Add(nGen)
                End If
            Else
                nVettori.Nodes.Add(nGen)
            End If
            Return nGen
        End Function

        ''' <summary>
        ''' Public entry points look up the parent node by its Name and then call the private
        ''' builder with RispettaSelezione True. If no node has that name, the parent is Nothing and
        ''' adding the new node raises and is skipped, so the node is returned without a parent.
        ''' </summary>
        Public Function Add_Edificio(edificio As Edificio) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' The condominium root is named with the condominium GUID in Aggiorna.
            Dim nCondo As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(ilCondo.GUID)
            Return Add_Edificio(nCondo, edificio, True)
        End Function
        Public Function Add_Appartamento(Edificio As Edificio, Appartamento As Appartamento) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' Looks up the building by its plain GUID, the form set on condominium-branch building
            ' nodes.
            Dim nEdificio As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(Edificio.GUID)
            Return Add_Appartamento(nEdificio, Appartamento, True)
        End Function
        Public Function Add_Ambiente(Appartamento As Appartamento, Ambiente As Ambiente) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' The unit node is named with the unit GUID, so rooms go under the node that matches
            ' that name.
            Dim AmbientiRoot As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(Appartamento.GUID)
            Return Add_Ambiente(AmbientiRoot, Ambiente, True)
        End Function
        Public Function Add_Radiatore(Ambiente As Ambiente, Radiatore As Radiatore) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' Rooms are named with their GUID, so the radiator goes under the room whose Name
            ' matches.
            Dim AmbientiRoot As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(Ambiente.GUID)
            Return Add_Radiatore(AmbientiRoot, Radiatore, True)
        End Function
        Public Function Add_Distribuzione(Edificio As Edificio, Distribuzione As Distribuzione) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' The "£" suffix targets the building node of the thermoregulation branch rather than
            ' the condominium one.
            Dim nEdificio As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(Edificio.GUID & "£")
            Return Add_Distribuzione(nEdificio, Distribuzione, True)
        End Function
        Public Function Add_Colonna(Distribuzione As Distribuzione, Colonna As Montante) As DevComponents.AdvTree.Node
            On Error Resume Next
            Dim nDistribuzione As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(Distribuzione.GUID)
            Return Add_Colonna(nDistribuzione, Colonna, True)
        End Function
        Public Function Add_Terminale(Distribuzione As Montante, Terminale As TerminaleEmissione) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' The argument is a Montante; its GUID names the column node that receives the
            ' terminal.
            Dim nColonna As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(Distribuzione.GUID)
            Return Add_Terminale(nColonna, Terminale, True)
        End Function

        Public Function Add_Generatore(Generatore As Generatore) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' The generator container is found by its fixed name set in Add_Contabilizzazione.
            Dim nGeneratori As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName("CONTAB_GENERATORI")
            Return Add_Generatore(nGeneratori, Generatore, True)
        End Function
        Public Function Add_Vettore(Vettore As VettoreEnergetico) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' The fuel container is found by its fixed name set in Add_Contabilizzazione.
            Dim nVettore As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName("CONTAB_VETTORI")
            Return Add_Vettore(nVettore, Vettore, True)
        End Function

        Public Function Add_Stagione(Stagione As Stagione) As DevComponents.AdvTree.Node
            On Error Resume Next
            ' The Stagioni root is found by NODO_STAGIONI; the new season is placed relative to a
            ' selected season as described in Add_Stagione.
            Dim NodoRoot As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(NODO_STAGIONI)
            Return Add_Stagione(NodoRoot, Stagione, True)
        End Function
        'REM ############################################################################################################################################
        Public Sub AggiornaFast()
            'aggiorna senza ricaricare nulla!
            On Error Resume Next
            ' Only toggles root visibility and column layout, so it is much cheaper than Aggiorna.
            ' Each root is found by name, and if one is missing that statement is skipped without
            ' affecting the others.
            AdvTree1.BeginUpdate()

            ' Exactly one of the four roots is visible at a time, the one matching Modo; a Modo
            ' outside E_MODO hides them all.
            Me.AdvTree1.FindNodeByName(ilCondo.GUID).Visible = (Modo = E_MODO.CONDOMINIO)
            Me.AdvTree1.FindNodeByName(NODO_CONTAB).Visible = (Modo = E_MODO.CONTABILIZZAZIONE)
            Me.AdvTree1.FindNodeByName(NODO_STAGIONI).Visible = (Modo = E_MODO.STAGIONI)
            Me.AdvTree1.FindNodeByName(NODO_TERMOREG).Visible = (Modo = E_MODO.TERMOREGOLAZIONE)

            ' Column widths are adjusted after visibility so the first column fills the space left
            ' in the current layout.
            AggiornaColonneAlbero()
            AdvTree1.EndUpdate()

        End Sub
        ''' <summary>
        ''' Sets the widths of columns 2 to 4 and their tooltips for the current mode, then sizes
        ''' the first column to fill the rest. Any value outside E_MODO uses the default layout in
        ''' Case Else.
        ''' </summary>
        Public Sub AggiornaColonneAlbero()
            Select Case Modo
                Case E_MODO.CONDOMINIO
                    ColumnHeader2.Width.Absolute = 140
                    ColumnHeader3.Width.Absolute = 25
                    ColumnHeader4.Width.Absolute = 25
                    AdvTree1.Columns(1).Tooltip = "Nome dell'occupante"
                    AdvTree1.Columns(2).Tooltip = "Piano"
                    AdvTree1.Columns(3).Tooltip = "Scala"
                Case E_MODO.CONTABILIZZAZIONE
                    ColumnHeader2.Tooltip = ""
                    ColumnHeader3.Tooltip = ""
                    ColumnHeader4.Tooltip = ""
                    ColumnHeader2.Width.Absolute = 80
                    ColumnHeader3.Width.Absolute = 25
                    ColumnHeader4.Width.Absolute = 25

                Case E_MODO.STAGIONI
                    ColumnHeader2.Width.Absolute = 115
                    ColumnHeader3.Width.Absolute = 25
                    ColumnHeader4.Width.Absolute = 25
                    AdvTree1.Columns(1).Tooltip = "Nome dell'occupante"
                    AdvTree1.Columns(2).Tooltip = "Piano"
                    AdvTree1.Columns(3).Tooltip = "Scala"

                Case E_MODO.TERMOREGOLAZIONE
                    ColumnHeader2.Width.Absolute = 80
                    ColumnHeader3.Width.Absolute = 80
                    ColumnHeader4.Width.Absolute = 80
                Case Else
                    ColumnHeader2.Tooltip = ""
                    ColumnHeader3.Tooltip = ""
                    ColumnHeader4.Tooltip = ""
                    ColumnHeader2.Width.Absolute = 70
                    ColumnHeader3.Width.Absolute = 25
                    ColumnHeader4.Width.Absolute = 25
            End Select

            ' Worked example: tree width 400 in CONDOMINIO mode with a 17-pixel scrollbar gives
            ' 400 - (140 + 25 + 25) - 17 - 3 = 190 pixels for the first column.
            ColumnHeader1.Width.Absolute = Me.AdvTree1.Width - (ColumnHeader2.Width.Absolute + ColumnHeader3.Width.Absolute + ColumnHeader4.Width.Absolute) - SystemInformation.VerticalScrollBarWidth - 3
        End Sub
        ''' <summary>
        ''' Meant to be called from a BeforeSelection handler; see pRifiutaSelezione for the
        ''' one-shot rule.
        ''' </summary>
        Public Sub RifiutaSelezione()
            pRifiutaSelezione = True
        End Sub
        ''' <summary>
        ''' Refreshes one node in place from the model without rebuilding the tree. guid must be the
        ''' node's exact Name, including any "|" parts or "£" suffix, and cosa must be the level the
        ''' node was built with, because it picks which cells are rewritten. A name that matches no
        ''' node does nothing.
        ''' </summary>
        Public Sub AggiornaNodo(cosa As E_LIVELLO, guid As String)
            On Error Resume Next
            Dim nodo As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(guid)
            If nodo Is Nothing Then Exit Sub
            ' The model object is fetched once by the same string; the season cases fetch it again
            ' using only segment 1 of the piped name.
            Dim temp As Object = ilCondo.GetElementoByGUID(guid)

            Select Case cosa
                Case E_LIVELLO.AMBIENTE
                    nodo.Text = CType(temp, Ambiente).Nome

                Case E_LIVELLO.APPARTAMENTO
                    Dim tmp As Appartamento = CType(temp, Appartamento)
                    nodo.Text = tmp.Nome
                    Dim txtM2 As String = ""
                    If tmp.Millesimi <> 0 AndAlso tmp.Millesimi < 1000 Then
                        txtM2 = $"{tmp.Millesimi.ToString("N3")} {"‰"}"
                    End If
                    nodo.Cells(1).Text = txtM2
                    nodo.Cells(2).Text = tmp.Piano
                    nodo.Cells(3).Text = tmp.Scala

                    ' Changing a unit also rewrites the parent building's millesimi cell, taken
                    ' from GetElementoParentByGUID, with the same at most 1010 rule as
                    ' Add_Edificio.
                    nodo = nodo.Parent 'AGGIORNO EDIFICIO
                    Dim tmpedi As Edificio = CType(ilCondo.GetElementoParentByGUID(guid), Edificio)
                    Dim txt As String = ""
                    Dim tmpM As Double = tmpedi.MillesimiProprietà
                    If tmpM <> 0 AndAlso tmpM <= 1010 Then
                        txt = $"{tmpM.ToString("N3")} {"‰"}"
                    End If
                    nodo.Cells(1).Text = txt

                Case E_LIVELLO.CONDOMINIO
                    nodo.Text = CType(temp, Condominio).Nome

                Case E_LIVELLO.EDIFICIO
                    Dim tmp As Edificio = CType(temp, Edificio)
                    nodo.Text = tmp.Nome
                    Dim txt As String = ""
                    Dim tmpM As Double = tmp.MillesimiProprietà
                    If tmpM <> 0 AndAlso tmpM <= 1010 Then
                        txt = $"{tmpM.ToString("N3")} {"‰"}"
                    End If
                    nodo.Cells(1).Text = txt

                Case E_LIVELLO.RADIATORE
                    Dim tmp As Radiatore = CType(temp, Radiatore)
                    nodo.Text = tmp.Codice
                    nodo.Cells(1).Text = "Ptot: " & CType(temp, Radiatore).PotenzaTotale.ToString("N0") & " W"

                ' Only the second cell changes; the node text stays fixed.
                Case E_LIVELLO.CONTABILIZZAZIONE_CONTABILIZZAZIONE
                    nodo.Cells(1).Text = ilCondo.Involontario

                ' The caller passes this level with the name of any of the three general-data
                ' nodes, and the name decides which DatiGenerali value goes into Cells(1). Any
                ' other name changes nothing.
                Case E_LIVELLO.CONTABILIZZAZIONE_SERVIZI

                    Select Case guid
                        Case "CONTAB_RIPARTIZIONE"
                            nodo.Cells(1).Text = ilCondo.Contabilizzazione.DatiGenerali.Ripartizione()
                        Case "CONTAB_DATIGEN"
                            nodo.Cells(1).Text = ilCondo.Contabilizzazione.DatiGenerali.Spese

                        Case "CONTAB_SERVIZI"
                            nodo.Cells(1).Text = ilCondo.Contabilizzazione.DatiGenerali.Servizi

                        Case Else
                    End Select


                ' The same isOK rule as at build time decides the icon and tooltip; a generator
                ' that was added with the generic icon switches to the warning icon here if it is
                ' not OK.
                Case E_LIVELLO.CONTABILIZZAZIONE_GENERATORE
                    Dim tmp As Generatore = CType(temp, Generatore)
                    nodo.Text = tmp.Nome
                    nodo.Cells(1).Text = tmp.Servizi
                    If tmp.isOK Then
                        nodo.Image = My.Resources.Resources.generica_TV_2
                        nodo.Tooltip = tmp.Nome
                    Else
                        nodo.Image = My.Resources.Resources.warning_16
                        nodo.Tooltip = tmp.Warning
                    End If

                ' Accounting units have no cells to refresh, so nothing happens.
                Case E_LIVELLO.CONTABILIZZAZIONE_UI

                Case E_LIVELLO.CONTABILIZZAZIONE_VETTORE
                    Dim tmp As VettoreEnergetico = CType(temp, VettoreEnergetico)
                    nodo.Text = tmp.Nome
                    nodo.Cells(1).Text = tmp.Servizi
                    If tmp.isOK Then
                        nodo.Image = My.Resources.Resources.generica_TV_2
                        nodo.Tooltip = tmp.Nome
                    Else
                        nodo.Image = My.Resources.Resources.warning_16
                        nodo.Tooltip = tmp.Warning
                    End If

                ' Cell positions match Add_Terminale. The dictionary indexer is used directly, so
                ' a missing or empty GUID raises on that line and the cell keeps its old text; the
                ' yellow or normal style is not recomputed here.
                Case E_LIVELLO.TERMOREG_PIANO
                    'Corrispondenza RADIATORE - PIANO, PREREGOLAZIONE, VALVOLA - PIANO, PREREGOLAZIONE
                    Dim tmp As TerminaleEmissione = CType(temp, TerminaleEmissione)
                    nodo.Text = tmp.HPiano.ToString("H: 0.00 m")
                    nodo.Cells(1).Text = tmp.Diametro
                    nodo.Cells(2).Text = ilCondo.DizionarioRadiatori(tmp.GUIDRadSx).Split("|")(0)
                    nodo.Cells(3).Text = ilCondo.DizionarioRadiatori(tmp.GUIDRadDx).Split("|")(0)

                Case E_LIVELLO.TERMOREG_COLONNA
                    Dim tmp As Montante = CType(temp, Montante)
                    nodo.Text = tmp.Nome
                    nodo.Cells(1).Text = tmp.Diametro

                Case E_LIVELLO.TERMOREG_DISTRIBUZIONE
                    Dim tmp As Distribuzione = CType(temp, Distribuzione)
                    nodo.Text = tmp.Nome
                    nodo.Cells(1).Text = tmp.Diametro
                    nodo.Cells(2).Text = "L: " & tmp.L.ToString("N2") & " m"


                ' For seasons, guid is the full node name "STAGIONE_DATIGEN|S", and S is taken
                ' from segment 1 to fetch the Stagione.
                Case E_LIVELLO.STAGIONE
                    temp = ilCondo.GetElementoByGUID(guid.Split("|")(1))
                    Dim tmp As Stagione = CType(temp, Stagione)
                    nodo.Text = $"{tmp.Nome} [{IIf(tmp.Normativa = Condominio.E_NORMATIVA.UNI_10200_2015, "10200:2015", "10200:2018")}]"
                    nodo.Cells(1).Text = $"{tmp.DataInizio.ToString("dd/MM/yy")} - {tmp.DataFine.ToString("dd/MM/yy")}"

                ' The container itself is not changed. Each fuel child is found by the same
                ' three-part name built in Add_Stagione, and fuels without a node, for example
                ' when the list option is off, are skipped.
                Case E_LIVELLO.STAGIONE_VETTORI
                    temp = ilCondo.GetElementoByGUID(guid.Split("|")(1))
                    Dim tmp As Stagione = CType(temp, Stagione)
                    For Each Vet As VettoreEnergetico In tmp.VettoriEnergetici
                        nodo = Me.AdvTree1.FindNodeByName("STAGIONE_VETTORE|" & tmp.GUID & "|" & Vet.GUID)
                        If nodo Is Nothing Then Continue For
                        nodo.Text = Vet.Nome
                        nodo.Cells(1).Text = Vet.LetturaContatore.Spesa.ToString("N2") & " €"
                    Next
                ' Recomputes each listed generator's consumption cell with the same metering rule
                ' as Add_Stagione; generators with no node are skipped.
                Case E_LIVELLO.STAGIONE_GENERATORI
                    temp = ilCondo.GetElementoByGUID(guid.Split("|")(1))
                    Dim tmp As Stagione = CType(temp, Stagione)
                    If Not ilCondo.Contabilizzazione.Generatori Is Nothing Then
                        For Each Gen As Generatore In tmp.Generatori
                            nodo = Me.AdvTree1.FindNodeByName("STAGIONE_GENERATORE|" & tmp.GUID & "|" & Gen.GUID)
                            If nodo Is Nothing Then Continue For
                            nodo.Text = Gen.Nome
                            Dim simboloConsumo As String = "-"
                            Select Case Gen.TipoContabilizzazione
                                Case Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_CALORE_CONSOLARETERMICO
                                    simboloConsumo = Gen.LetturaCalore.Qct.ToString("N2") & " kWh"
                                Case Generatore.E_TIPO_CONTABILIZZAZIONE.CONTATORE_COMBUSTIBILE
                                    simboloConsumo = Gen.LetturaCombustibile.Qct.ToString("N2") & " " & Gen.Combustibile.GetUM()
                                Case Else

                            End Select
                            nodo.Cells(1).Text = simboloConsumo
                        Next
                    End If

            End Select
        End Sub
        ''' <summary>
        ''' Walks up from the selected node and selects the first ancestor whose IsDisplayed is
        ''' True. The walk starts at the parent, so a selection whose ancestors are all hidden, as
        ''' after AggiornaFast hides a branch, falls back to Nodes(0), the condominium root. With
        ''' nothing selected it does nothing.
        ''' </summary>
        Public Sub Riseleziona()
            On Error Resume Next
            If Not Me.AdvTree1.SelectedNode Is Nothing Then
                Dim nodoP As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode
                Dim stato As Boolean = False
                Do Until nodoP.Parent Is Nothing
                    nodoP = nodoP.Parent
                    If nodoP.IsDisplayed Then
                        stato = True
                        Exit Do
                    End If
                Loop
                If stato = False Then nodoP = Me.AdvTree1.Nodes(0)
                Me.AdvTree1.SelectedNode = nodoP
            End If
        End Sub
        ''' <summary>
        ''' GUID must be the node's full Name, so season nodes need the piped form. An unknown name
        ''' leaves the selection unchanged.
        ''' </summary>
        Public Sub SelezioneElemento(GUID As String)
            On Error Resume Next
            Dim nodo As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(GUID)
            If Not nodo Is Nothing Then
                Me.AdvTree1.SelectedNode = Nothing 'SERVE X SCATENARE EVENTO
                Me.AdvTree1.SelectedNode = nodo
                ' EnsureVisible expands collapsed ancestors and scrolls so the newly selected node
                ' can be seen.
                Me.AdvTree1.SelectedNode.EnsureVisible()
                Me.AdvTree1.Refresh()
            End If
        End Sub
        ''' <summary>
        ''' Returns the building that owns the selected node, reading Parent links as far as needed;
        ''' any level not handled below returns Nothing.
        ''' </summary>
        Public Function GetEdificioSelezionato() As Edificio
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            ' The branch to inspect is chosen by Modo, not by the node's Tag alone, so Modo has to
            ' match the branch the user is looking at.
            If Modo = E_MODO.TERMOREGOLAZIONE Then
                If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_EDIFICIO Then
                    ' Removing the "£" suffix turns the thermoregulation node name back into the
                    ' building GUID used by Edifici.Find.
                    Return ilCondo.Edifici.Find(Me.AdvTree1.SelectedNode.Name.Replace("£", ""))
                ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_UI Then
                    Return ilCondo.Edifici.Find(Me.AdvTree1.SelectedNode.Parent.Name.Replace("£", ""))
                ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_DISTRIBUZIONE Then
                    Return ilCondo.Edifici.Find(Me.AdvTree1.SelectedNode.Parent.Name.Replace("£", ""))
                ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_COLONNA Then
                    Return ilCondo.Edifici.Find(Me.AdvTree1.SelectedNode.Parent.Parent.Name.Replace("£", ""))
                ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_PIANO Then
                    ' A terminal sits three levels under its building: terminal, column,
                    ' distribution, building.
                    Return ilCondo.Edifici.Find(Me.AdvTree1.SelectedNode.Parent.Parent.Parent.Name.Replace("£", ""))
                End If
            Else
                ' In the other modes, only a building node or its direct unit children resolve to
                ' a building.
                If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.EDIFICIO Then
                    Return ilCondo.Edifici.Find(Me.AdvTree1.SelectedNode.Name)
                ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.APPARTAMENTO Then
                    Return ilCondo.Edifici.Find(Me.AdvTree1.SelectedNode.Parent.Name)
                End If
            End If

        End Function
        ''' <summary>
        ''' A selected building resolves to its first distribution and a selected column to its
        ''' parent. A building with no distributions raises on Nodes(0), the error is skipped and
        ''' the function returns Nothing.
        ''' </summary>
        Public Function GetDistribuzioneSelezionata() As Distribuzione
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_DISTRIBUZIONE Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_EDIFICIO Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Nodes(0).Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_COLONNA Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Parent.Name)
            End If
        End Function
        ''' <summary>
        ''' A selected distribution resolves to its first column and a selected terminal to its
        ''' parent column; other levels return Nothing.
        ''' </summary>
        Public Function GetColonnaSelezionata() As Montante
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_COLONNA Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_DISTRIBUZIONE Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Nodes(0).Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_PIANO Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Parent.Name)
            End If
        End Function
        ''' <summary>
        ''' A selected column resolves to its first terminal; other levels, including distributions,
        ''' return Nothing.
        ''' </summary>
        Public Function GetTerminaleSelezionato() As TerminaleEmissione
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_PIANO Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.TERMOREG_COLONNA Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Nodes(0).Name)
            End If
        End Function

        ''' <summary>
        ''' A selected room resolves to its parent unit; radiators and other levels return Nothing.
        ''' </summary>
        Public Function GetAppartamentoSelezionato() As Appartamento
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.APPARTAMENTO Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.AMBIENTE Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Parent.Name)
            End If
        End Function
        ''' <summary>
        ''' A selected radiator resolves to its parent room.
        ''' </summary>
        Public Function GetAmbienteSelezionato() As Ambiente
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.AMBIENTE Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.RADIATORE Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Parent.Name)
            End If
        End Function
        ''' <summary>
        ''' Only a radiator node itself resolves; every other level returns Nothing.
        ''' </summary>
        Public Function GetRadiatoreSelezionato() As Radiatore
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.RADIATORE Then
                Return ilCondo.GetElementoByGUID(Me.AdvTree1.SelectedNode.Name)
            End If
        End Function
        ''' <summary>
        ''' Looks up by node Name in the accounting generator list. For the container level, it
        ''' looks up the container's parent name instead.
        ''' </summary>
        Public Function GetgeneratoreSelezionato() As Generatore
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_GENERATORE Then
                Return ilCondo.Contabilizzazione.Generatori.Find(Me.AdvTree1.SelectedNode.Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_GENERATORI Then
                Return ilCondo.Contabilizzazione.Generatori.Find(Me.AdvTree1.SelectedNode.Parent.Name)
            End If
        End Function
        ''' <summary>
        ''' Looks up by node Name in the accounting fuel list, and for the container level by its
        ''' parent's name.
        ''' </summary>
        Public Function GetVettoreEnergeticoSelezionato() As VettoreEnergetico
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_VETTORE Then
                Return ilCondo.Contabilizzazione.VettoriEnergetici.Find(Me.AdvTree1.SelectedNode.Name)
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.CONTABILIZZAZIONE_VETTORI Then
                Return ilCondo.Contabilizzazione.VettoriEnergetici.Find(Me.AdvTree1.SelectedNode.Parent.Name)
            End If
        End Function


        ''' <summary>
        ''' Returns segment 1 of a piped name, or the whole name. For example "STAGIONE_VETTORE|S|V"
        ''' gives S, the season, and a season unit named "STAGIONE_EDIFICIO|A|S" gives A, the unit.
        ''' A selected thermoregulation building keeps its "£" suffix.
        ''' </summary>
        Public Function GetGUIDElementoSelezionato() As String
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return ""
            If Me.AdvTree1.SelectedNode.Name.Contains("|") Then
                Return Me.AdvTree1.SelectedNode.Name.Split("|")(1)
            Else
                Return Me.AdvTree1.SelectedNode.Name
            End If

        End Function
        ''' <summary>
        ''' Each season-level node resolves through its own name or its parent's name. Segment 1 of
        ''' those names is always the season GUID, because every child passed through here sits
        ''' directly under the season node or a season building.
        ''' </summary>
        Public Function GetStagioneSelezionata() As Stagione
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return Nothing
            If Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONE Then
                Return ilCondo.Contabilizzazione.Stagioni.Find(Me.AdvTree1.SelectedNode.Name.Split("|")(1))
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONE_VETTORI OrElse Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONE_GENERATORI OrElse Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONE_CONTABILIZZAZIONE Then
                Return ilCondo.Contabilizzazione.Stagioni.Find(Me.AdvTree1.SelectedNode.Parent.Name.Split("|")(1))
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONE_EDIFICIO Then
                Return ilCondo.Contabilizzazione.Stagioni.Find(Me.AdvTree1.SelectedNode.Parent.Name.Split("|")(1))
            ElseIf Me.AdvTree1.SelectedNode.Tag = E_LIVELLO.STAGIONE_APPARTAMENTO Then
                Return ilCondo.Contabilizzazione.Stagioni.Find(Me.AdvTree1.SelectedNode.Parent.Name.Split("|")(1))
            Else
                Return Nothing
            End If
        End Function
        Public Function GetTipoElementoSelezionato() As E_LIVELLO
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return ""
            ' The Tag holds the E_LIVELLO set when the node was built, possibly overwritten by the
            ' builder that called Add_Edificio or Add_Appartamento.
            Return Me.AdvTree1.SelectedNode.Tag
        End Function

        Public Function GetNomeSelezione() As String
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Return ""
            ' Returns the node's main text, which for seasons includes the bracketed standard
            ' label.
            Return Me.AdvTree1.SelectedNode.Text
        End Function
        Public Sub RemoveNodoSelezionato()
            On Error Resume Next
            ' The neighbours and parent are read before Remove, so the fallback selection does not
            ' depend on the removed node.
            Dim nodo_prev As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode.PrevNode
            Dim nodo_next As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode.NextNode
            Dim nodo_p As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode.Parent
            Me.AdvTree1.SelectedNode.Remove()

            ' Selection moves to the next sibling, otherwise to the previous one, otherwise to the
            ' parent. Example: removing the last of three siblings selects the second.
            If Not nodo_next Is Nothing Then
                Me.AdvTree1.SelectedNode = nodo_next
            Else
                If Not nodo_prev Is Nothing Then
                    Me.AdvTree1.SelectedNode = nodo_prev
                Else
                    Me.AdvTree1.SelectedNode = nodo_p
                End If
            End If
        End Sub
        Public Sub RinumeraTerminali()
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub
            Dim Nodo As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode
            If Nodo.Tag = E_LIVELLO.TERMOREG_COLONNA Then Exit Sub
            If Nodo.Tag = E_LIVELLO.TERMOREG_DISTRIBUZIONE Then

            ElseIf Nodo.Tag = E_LIVELLO.TERMOREG_PIANO Then
                Nodo = Nodo.Parent
            Else
                Exit Sub
            End If
        End Sub

        ''' <summary>
        ''' Swaps the selected node with the one above it inside the same parent. Example: with A,
        ''' B, C and C selected, C is removed to leave A, B and is inserted at index 1, giving A, C,
        ''' B. The first child or a root node stays where it is.
        ''' </summary>
        Public Sub moveUpNodeSelected()
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub
            Dim nodo_up As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode
            Dim nodo_p As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode.Parent
            Dim ii As Integer = nodo_up.Index
            If ii = 0 OrElse nodo_p Is Nothing Then Exit Sub
            nodo_up.Remove()
            nodo_p.Nodes.Insert(ii - 1, nodo_up)
            Me.AdvTree1.SelectedNode = nodo_up

        End Sub

        ''' <summary>
        ''' After Remove the list is one shorter, so inserting at ii + 1 lands after the former next
        ''' sibling. Example: with A, B, C and A selected, A is removed to leave B, C and is
        ''' inserted at index 1, giving B, A, C. The last child or a root node stays where it is.
        ''' </summary>
        Public Sub moveDownNodeSelected()
            On Error Resume Next
            If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub
            Dim nodo_up As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode
            Dim nodo_p As DevComponents.AdvTree.Node = Me.AdvTree1.SelectedNode.Parent
            Dim ii As Integer = nodo_up.Index
            If nodo_p Is Nothing OrElse ii = nodo_p.Nodes.Count - 1 Then Exit Sub
            nodo_up.Remove()
            nodo_p.Nodes.Insert(ii + 1, nodo_up)
            Me.AdvTree1.SelectedNode = nodo_up
        End Sub

        ''' <summary>
        ''' Unchecks every item of the filter drop-down so that the clicked handler can check
        ''' exactly one.
        ''' </summary>
        Private Sub Dececca()
            On Error Resume Next
            For il As Integer = 0 To Me.ToolStripDropDownButton1.DropDownItems.Count - 1
                ' An item that is not a ToolStripMenuItem makes the cast raise; under On Error
                ' Resume Next it is skipped and the loop continues.
                CType(Me.ToolStripDropDownButton1.DropDownItems(il), ToolStripMenuItem).Checked = False
            Next
        End Sub


    End Class

End Namespace
