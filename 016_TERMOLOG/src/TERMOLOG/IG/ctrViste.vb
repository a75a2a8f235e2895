' Shows a building's section planes, saved views, six fixed elevations and saved photo images in a
' tree, and lets the user add, edit, delete and apply them. The *_Mostra methods rebuild the tree
' from the building data. Each node's name starts with a two-character kind prefix (S|, V|, P|,
' F|), and its Tag holds a list index or a file path; the click, toolbar and menu handlers
' dispatch on that prefix. The control draws nothing itself: it changes the building's settings,
' the Model's view or the section values, then raises events such as Aggiorna, AggiornaClipping or
' InserisciSezione for the host to act on. A track bar moves the selected section plane in
' hundredths of a metre.
Option Explicit On
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra
Imports RensaTra.algoritmi
Imports RensaTra.Controlli
Imports RensaTra.KeyboardIntegration
Imports RensaTra.MouseIntegration
Imports DevComponents.AdvTree
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Finestre
Imports My.Resources
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Viewer.GestioneGrafica

Namespace TERMOLOG.IG

Public Class ctrViste
    ' the building being edited: ClGlobal's, which the file's Imports of the Edificio namespace would otherwise hide
    Private ReadOnly Property edificio As Archivi.Edificio.Edificio
        Get
            Return ClGlobal.edificio
        End Get
    End Property

    Public Event Fotografa(ByVal sender As Object, ByVal e As EventArgs)
    Public Event InserisciSezione(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ElementoSelezionato(ByVal sender As Object, ByVal elemento As String)
    Public Event ElementoCancellato(ByVal sender As Object, ByVal elemento As String)
    Public Event ElementoNuovo(ByVal sender As Object, ByVal elemento As String)
    Public Event ElementoModificato(ByVal sender As Object, ByVal elemento As String)
    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    Public Event AggiornaClipping(ByVal sender As Object, ByVal e As EventArgs)
    Public Event AggiornaConZoomFit(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Expanded(ByVal sender As Object, ByVal elemento As String)
    Public Event Collapsed(ByVal sender As Object, ByVal elemento As String)
    Public Event AggiornaAltezza(ByVal sender As Object, ByVal e As EventArgs)
    Public Event EsportaWebGL(sender As Object, e As EventArgs)
    Public Event EsportaDWG(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Track bar value seen at the previous move. ALT_Zcost planes are shifted by the difference
    ''' from this value, so it must be reset whenever the bar is repositioned programmatically.
    ''' </summary>
    Private Property pLastValue As Single
    ''' <summary>
    ''' View captured by Viste_Aggiungi or by the first Viste_AggiornaStandard call;
    ''' Viste_Visualizza restores the viewport to it.
    ''' </summary>
    Public Property Camera As Camera
    ''' <summary>
    ''' Shows or hides the views and elevations groups together, and serves as the 3D-mode flag:
    ''' Sezione_Aggiungi_ig refuses to add sections while it is True, and btnNuovo targets the
    ''' sections group whenever it is False.
    ''' </summary>
    Public Property Tred As Boolean
        Get
            Return Node1.Visible
        End Get
        Set(value As Boolean)
            Node1.Visible = value
            Node2.Visible = value
        End Set
    End Property
    ''' <summary>
    ''' Set when a section node is clicked and cleared for a node whose Tag is -1; sezione_Esporta
    ''' requires it to be set.
    ''' </summary>
    Public Property PianoSezione As Plane
    Public Property pViewportig As Model
    ''' <summary>
    ''' Building extents in metres, read by AdvTree1_NodeClick to size the track bar after it raises
    ''' AggiornaAltezza.
    ''' </summary>
    Public Property MaxZ As Single
    Public Property MinZ As Single
    Public Property MaxX As Single
    Public Property MinX As Single
    Public Property MaxY As Single

    Public Property MinY As Single
    Public Property Modificato As Boolean
    Public Property Elementi As New List(Of Tuple(Of String, String))
    Public Property Nodi As List(Of Node)

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        'aggiunge tutte le inizializzazioni necessarie dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

#Region "Selezione"
    ''' <summary>
    ''' A checkbox toggles the plane's Attivo flag, using the node's Tag as the plane's list index.
    ''' AggiornaClipping is then raised so the host can redraw the clipping. On Error Resume Next
    ''' skips any step that fails and continues with the next one.
    ''' </summary>
    Private Sub AdvTree1_AfterCheck(sender As Object, e As AdvTreeCellEventArgs) Handles AdvTree1.AfterCheck
        On Error Resume Next
        'visualizzo il piano della sezione
        Viste_AggiornaStandard()
        Dim i As Integer = CInt(e.Cell.Parent.Tag)
        edificio.PianiDiTAglio(i).Attivo = e.Cell.Checked
        Sezione_Visualizza()
    End Sub
    Private Sub AdvTree1_NodeClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick

        On Error Resume Next

        ' Group nodes are named "Node..." and match none of the prefixes, so clicking them does
        ' nothing.
        Select Case e.Node.Name.Substring(0, 2)
            Case "S|" 'Sezione
                Dim ind As Integer = -1
                ind = CInt(e.Node.Tag)
                If ind <> -1 Then
                    'visualizzo il piano della sezione
                    RaiseEvent AggiornaAltezza(Me, New EventArgs)
                    ' The track bar range is in hundredths of a metre, with a 10-unit margin above
                    ' the maximum; e.g. MaxZ 6.5 and MinZ 0 give 660..0. For ALT_Zcost the range
                    ' is symmetric around the planar radius: MaxX = MaxY = 10 gives
                    ' sqrt(200)*100+10 ≈ 1424, so the range is -1424..1424.
                    Select Case edificio.PianiDiTAglio(ind).Tipo
                        Case PianoDiSezione.E_TIPO_SEZIONE.AP_Xcost : TrackBar1.Maximum = MaxZ * 100 + 10 : TrackBar1.Minimum = MinZ * 100
                        Case PianoDiSezione.E_TIPO_SEZIONE.VP_Ycost : TrackBar1.Maximum = MaxY * 100 + 10 : TrackBar1.Minimum = MinY * 100
                        Case PianoDiSezione.E_TIPO_SEZIONE.SP_XYcost : TrackBar1.Maximum = MaxX * 100 + 10 : TrackBar1.Minimum = MinX * 100
                        Case PianoDiSezione.E_TIPO_SEZIONE.ALT_Zcost : TrackBar1.Maximum = System.Math.Sqrt(System.Math.Pow(MaxX, 2) + System.Math.Pow(MaxY, 2)) * 100 + 10 : TrackBar1.Minimum = -TrackBar1.Maximum
                    End Select

                    ' Tag "A" makes TrackBar1_ValueChanged return at once, so the range and Value
                    ' changes below do not move the plane. The real index is stored only after
                    ' pLastValue is synchronised.
                    TrackBar1.Tag = "A"
                    Dim val As Single
                    ' For ALT_Zcost the position is the origin's distance from the axis; e.g.
                    ' origin (3, 4) gives 5 m, so the value is 500. Other types use Distanza
                    ' directly, e.g. 2.0 m gives 200.
                    If edificio.PianiDiTAglio(ind).Tipo = PianoDiSezione.E_TIPO_SEZIONE.ALT_Zcost Then
                        val = CInt(System.Math.Sqrt(System.Math.Pow(edificio.PianiDiTAglio(ind).OrigineX, 2) + System.Math.Pow(edificio.PianiDiTAglio(ind).OrigineY, 2)) * 100)
                    Else
                        val = CInt(edificio.PianiDiTAglio(ind).Distanza * 100)
                    End If
                    ' The range is widened to hold the plane's current position; e.g. val 800 with
                    ' Maximum 660 sets Maximum to 960, and val -100 with Minimum 0 sets Minimum to
                    ' -120.
                    If val > TrackBar1.Maximum Then TrackBar1.Maximum = 1.2 * val
                    If val < TrackBar1.Minimum Then TrackBar1.Minimum = 1.2 * val
                    TrackBar1.Value = CInt(val)

                    pLastValue = TrackBar1.Value

                    TrackBar1.Tag = ind.ToString

                    ' The stored plane is always horizontal (normal +Z) at height Distanza,
                    ' whatever the section type.
                    PianoSezione = New Plane(New Point3D(0, 0, edificio.PianiDiTAglio(ind).Distanza), New Vector3D(0, 0, 1))


                    ' The bar is shown only for a section whose checkbox is ticked.
                    TrackBar1.Visible = e.Node.Checked
                Else
                    PianoSezione = Nothing
                    TrackBar1.Visible = False
                End If
            Case "V|" 'Vista
                Dim ind As Integer = CInt(e.Node.Tag)
                Dim v As Vista = edificio.Viste(ind)
                Viste_Visualizza(v)
            Case "P|" 'Prospetto
                Dim ind As Integer = CInt(e.Node.Tag)
                Prospetto_Visualizza(ind)
        End Select

    End Sub
    Private Sub btnSezione_EsportaDWG_Click(sender As Object, e As EventArgs)
        sezione_Esporta()
    End Sub
    Private Sub btnSezione_EsportaWEBGL_Click(sender As Object, e As EventArgs)
        webgl_Esporta()
    End Sub
#End Region

#Region "Sottomenu"
    Private Sub AggiornaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AggiornaToolStripMenuItem.Click
        btnRefresh.PerformClick()
    End Sub
    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoToolStripMenuItem.Click
        btnNuovo.PerformClick()
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        btnModifica.PerformClick()
    End Sub
    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        btnElimina.PerformClick()
    End Sub

    ''' <summary>
    ''' Double-clicking a section opens its edit dialog; other node kinds do nothing.
    ''' </summary>
    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick

        Select Case e.Node.Name.Substring(0, 2)
            Case "S|" 'Sezione
                btnModifica.PerformClick()
            Case "V|" 'Vista
            Case "P|" 'Prospetto
            Case Else
        End Select
    End Sub

#End Region
#Region "Attivazione nodo"
    ''' <summary>
    ''' Expanding or collapsing a group selects it, so toolbar actions such as btnNuovo then apply
    ''' to that group.
    ''' </summary>
    Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        Me.AdvTree1.SelectedNode = e.Node
    End Sub
    Private Sub AdvTree1_AfterCollapse(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        Me.AdvTree1.SelectedNode = e.Node
    End Sub
    ''' <summary>
    ''' A photo node's Tag holds the image path, which is loaded into the preview pane; any other
    ''' node hides that pane. When the tree's Tag is "A", the selection is ignored.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        If AdvTree1.Tag = "A" Then Exit Sub
        If e.Node.Name.StartsWith("F|") Then
            Me.PictureBox1.Image = Immagini.CaricaImmagine(e.Node.Tag)
            Me.SplitContainer1.Panel2Collapsed = False
        Else
            Me.SplitContainer1.Panel2Collapsed = True
        End If
    End Sub
#End Region

#Region "ToolBar"
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        AggiornaAlbero()
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' When a child item is selected, its parent group decides what is created. Outside 3D mode the
    ''' sections group is always used. Elevations have no add action, yet Aggiorna is raised in
    ''' every case that gets past the null check.
    ''' </summary>
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        Dim n As Node
        n = AdvTree1.SelectedNode
        If Not n.Name.StartsWith("Node") Then n = n.Parent
        If Not Me.Tred Then n = Node3

        Select Case n.Name
            Case "Node1" 'Viste
                Viste_Aggiungi()
            Case "Node2" 'Prospetti
            Case "Node3" 'Sezioni Orizzontali
                Sezione_Aggiungi_ig()
        End Select
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' Sections are refreshed through Aggiorna after editing; photo edits only rebuild the photo
    ''' list; views and elevations have no edit action.
    ''' </summary>
    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        Dim n As Node
        n = AdvTree1.SelectedNode
        If n.Name.StartsWith("S|") Then
            Sezione_Modifica()
            RaiseEvent Aggiorna(Me, New EventArgs)
        ElseIf n.Name.StartsWith("F|") Then
            Foto_Modifica(n.Tag)
        End If

    End Sub

    ''' <summary>
    ''' The kind of the focused node decides which delete runs. That delete then walks every
    ''' selected node of the same kind, ignoring selected nodes of other kinds.
    ''' </summary>
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If MsgBox(Resources.Elimino_gli_oggetti_selezionat, MsgBoxStyle.YesNo + MsgBoxStyle.Question, Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        Dim n As Node
        n = AdvTree1.SelectedNode
        If n.Name.StartsWith("S|") Then
            Sezione_Elimina()
        ElseIf n.Name.StartsWith("V|") Then
            Viste_Elimina()
        ElseIf n.Name.StartsWith("F|") Then
            Foto_Elimina()
        End If
        RaiseEvent Aggiorna(Me, New EventArgs)

    End Sub

#End Region

    Private Sub ctrElencoGenerico_SizeChanged(sender As Object, e As System.EventArgs) Handles MyBase.SizeChanged


    End Sub
    ''' <summary>
    ''' Applies the flat toolbar renderer, icons and tooltips, and expands the views, elevations,
    ''' sections and photos groups.
    ''' </summary>
    Private Sub InitForm()
        ToolStrip1.Renderer = New MyRendererToolbarPiatta
        btnElimina.Image = Archivi.My.Resources.Resources.elimina_16
        btnModifica.Image = Archivi.My.Resources.Resources.modifica_16
        btnFoto.Image = Archivi.My.Resources.Resources.salva_16
        btnFoto.ToolTipText = "Salva un'immagine dell'edificio con la vista corrente"
        btnNuovo.Image = Archivi.My.Resources.Resources.aggiungi_16
        btnRefresh.Image = Archivi.My.Resources.Resources.RefreshArrow_Green_16x16_72
        btnElimina.ToolTipText = My.Resources.Elimina
        btnModifica.ToolTipText = My.Resources.Modifica
        btnNuovo.ToolTipText = My.Resources.Nuovo
        btnRefresh.ToolTipText = My.Resources.Aggiorna


        helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        Node1.Expanded = True
        Node2.Expanded = True
        Node3.Expanded = True
        Node5.Expanded = True
    End Sub
    ''' <summary>
    ''' Multi-select is enabled so the delete methods can work on several nodes at once. The tree is
    ''' hidden while it is first filled.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        AdvTree1.Visible = False
        AdvTree1.MultiSelect = True
        AdvTree1.MultiSelectRule = eMultiSelectRule.AnyNode


        AggiornaAlbero()
        AdvTree1.Visible = True

    End Sub
    ''' <summary>
    ''' Each group is rebuilt inside BeginUpdate/EndUpdate. On Error Resume Next lets a failing
    ''' group be skipped, so EndUpdate is still reached.
    ''' </summary>
    Private Sub AggiornaAlbero()

        On Error Resume Next

        AdvTree1.BeginUpdate()

        Sezione_Mostra()
        Viste_Mostra()
        Prospetti_Mostra()
        Foto_Mostra()

        AdvTree1.EndUpdate()

    End Sub
    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub


    ''' <summary>
    ''' Tag "A" is the marker set by AdvTree1_NodeClick while it repositions the bar; any other Tag
    ''' is the index of the plane being moved.
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(sender As Object, e As EventArgs) Handles TrackBar1.ValueChanged
        'trovo il n. del piano da caricare nel gestore delle sezioni e lo visualizzo
        On Error Resume Next
        If TrackBar1.Tag = "A" Then Exit Sub
        Dim i As Integer = CInt(TrackBar1.Tag)
        Select Case edificio.PianiDiTAglio(i).Tipo
            Case PianoDiSezione.E_TIPO_SEZIONE.ALT_Zcost
                ' ALT_Zcost planes move incrementally along their normal (Nx, Ny); increasing the
                ' bar moves them backwards. E.g. last 500, now 450 gives dx = 0.5, so the origin
                ' shifts by 0.5 along the normal.
                Dim dx As Single = (pLastValue - TrackBar1.Value) / 100.0F
                edificio.PianiDiTAglio(i).OrigineX += dx * edificio.PianiDiTAglio(i).Nx
                edificio.PianiDiTAglio(i).OrigineY += dx * edificio.PianiDiTAglio(i).Ny

            Case Else
                ' Other types take the absolute position; e.g. a value of 250 sets Distanza to 2.5
                ' m.
                edificio.PianiDiTAglio(i).Distanza = TrackBar1.Value / 100.0
        End Select
        pLastValue = TrackBar1.Value

        ToolTip1.SetToolTip(TrackBar1, (TrackBar1.Value / 100.0).ToString("N2") & " m")

        Sezione_Visualizza()

    End Sub

#Region "Sezioni"
    ''' <summary>
    ''' The dialog receives the existing plane object. The tree and clipping are refreshed only when
    ''' the user confirms with OK.
    ''' </summary>
    Private Sub Sezione_Modifica()
        On Error Resume Next


        If AdvTree1.SelectedNode Is Nothing OrElse Not AdvTree1.SelectedNode.Name.StartsWith("S|") Then
            MsgBox("Selezione la sezione da modificare", MsgBoxStyle.Information, Resources.Attenzione)
            Exit Sub
        End If
        If edificio.PianiDiTAglio Is Nothing Then Exit Sub
        Dim i As Integer = AdvTree1.SelectedNode.Tag

        Dim frm As New frmPianoDiTaglio
        frm.Piano = edificio.PianiDiTAglio(i)
        If frm.ShowDialog = DialogResult.OK Then
            Sezione_Mostra()
            Sezione_Visualizza()
        End If
    End Sub
    Private Sub Sezione_Elimina()
        On Error Resume Next


        If AdvTree1.SelectedNode Is Nothing OrElse Not AdvTree1.SelectedNode.Name.StartsWith("S|") Then
            MsgBox("Selezione uno o più sezioni", MsgBoxStyle.Information, Resources.Attenzione)
            Exit Sub
        End If
        If edificio.PianiDiTAglio Is Nothing Then Exit Sub
        Dim piani As New List(Of PianoDiSezione)
        Dim i As Integer
        ' Planes are collected first and removed afterwards, because node Tags are positional
        ' indices. Removing inside the loop would shift the positions that later Tags refer to.
        For Each n As Node In AdvTree1.SelectedNodes
            If Not n.Name.StartsWith("S|") Then Continue For
            i = CInt(n.Tag)

            piani.Add(edificio.PianiDiTAglio(i))
        Next
        For i = 0 To piani.Count - 1
            ' Planes flagged Protetto are kept even when selected.
            If piani(i).Protetto Then Continue For
            edificio.PianiDiTAglio.Remove(piani(i))
        Next
        ' The tree is rebuilt so every node's Tag matches the plane's new position.
        Sezione_Mostra()
        Sezione_Visualizza()
    End Sub
    ''' <summary>
    ''' Only checks the preconditions: plan view (not 3D) and fewer than 6 planes. Creating the
    ''' plane is left to the InserisciSezione handler.
    ''' </summary>
    Private Sub Sezione_Aggiungi_ig()
        If Tred Then
            Dim lgm As New LogicalMsgBox("Per inserire una sezione passa alla visualizzazione in pianta", MsgBoxStyle.OkOnly)
            lgm.SoloOk()
            lgm.ShowDialog()
            Exit Sub
        End If
        If edificio.PianiDiTAglio.Count >= 6 Then
            Dim lgm As New LogicalMsgBox("E' possibile definire fino a 6 piani di sezione, eliminane uno prima di definirne uno nuovo", MsgBoxStyle.OkOnly)
            lgm.SoloOk()
            lgm.ShowDialog()
            Exit Sub
        End If
        RaiseEvent InserisciSezione(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Creates the section list if it is missing. Prepares a VP_Ycost plane at 2.0 m with a name
    ''' from getNome, and adds it only if the dialog returns OK.
    ''' </summary>
    Private Sub Sezione_Aggiungi()
        On Error Resume Next

        If edificio.PianiDiTAglio Is Nothing Then edificio.PianiDiTAglio = New PianiDiSezione
        Dim o As New PianoDiSezione
        o.Distanza = 2.0
        o.Tipo = PianoDiSezione.E_TIPO_SEZIONE.VP_Ycost
        o.Nome = edificio.PianiDiTAglio.getNome(o)

        Dim frm As New frmPianoDiTaglio
        frm.Piano = o
        If frm.ShowDialog = DialogResult.OK Then
            edificio.PianiDiTAglio.Add(o)
            Sezione_Mostra()
            Sezione_Visualizza()
        End If

    End Sub
    ''' <summary>
    ''' Node names are "S|" plus the index, and Tags hold the same index. The list is cleared and
    ''' rebuilt, so it must be called after any change to PianiDiTAglio. Checkboxes mirror each
    ''' plane's Attivo flag.
    ''' </summary>
    Private Sub Sezione_Mostra()
        On Error Resume Next

        Node3.Nodes.Clear()
        If edificio.PianiDiTAglio Is Nothing Then Exit Sub
        For i = 0 To edificio.PianiDiTAglio.Count - 1
            Dim p As PianoDiSezione = edificio.PianiDiTAglio(i)
            Dim n As New Node
            n.Name = "S|" & i.ToString
            n.Text = p.Nome
            n.CheckBoxVisible = True
            n.Checked = p.Attivo
            n.Tag = i
            n.Image = Archivi.My.Resources.Resources.generica_TV
            Node3.Nodes.Add(n)
            p = Nothing
        Next
    End Sub

    Private Sub Sezione_Visualizza()
        RaiseEvent AggiornaClipping(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' PianoSezione is set only by clicking a section node, so exporting needs a section clicked
    ''' first. The export itself is done by the EsportaDWG handler.
    ''' </summary>
    Private Sub sezione_Esporta()
        On Error Resume Next

        If PianoSezione Is Nothing Then
            MsgBox("Selezione un piano orizzontale di taglio", MsgBoxStyle.Information, Resources.Attenzione)
            Exit Sub
        End If

        RaiseEvent EsportaDWG(Me, New EventArgs)

    End Sub

    Private Sub webgl_Esporta()
        On Error Resume Next

        RaiseEvent EsportaWebGL(Me, New EventArgs)

    End Sub
#End Region

#Region "Viste"
    ''' <summary>
    ''' Cancelling the name dialog leaves nothing changed. On OK, the current camera is captured
    ''' into Camera, and the building's current display settings are copied into the new view as a
    ''' snapshot before it is added, listed and applied.
    ''' </summary>
    Private Sub Viste_Aggiungi()
        On Error Resume Next

        If edificio.Viste Is Nothing Then edificio.Viste = New Viste

        Dim v As New Vista
        v.Nome = edificio.Viste.getNome(v)

        Dim frmR As New frmNome
        frmR.Nome = v.Nome
        If frmR.ShowDialog <> DialogResult.OK Then Exit Sub
        v.Nome = frmR.Nome

        Dim c As Camera = Nothing
        pViewportig.SaveView(c)
        Camera = c

        v.My_Settings_SunChart = edificio.My_Settings_SunChart
        v.My_Settings_TREDAntiAlias = edificio.My_Settings_TREDAntiAlias
        v.My_Settings_TRED_gEO = edificio.My_Settings_TRED_gEO
        v.My_Settings_TREDOmbra = edificio.My_Settings_TREDOmbra
        v.My_Settings_TREDSolido = edificio.My_Settings_TREDSolido
        v.My_Settings_TREDBordi = edificio.My_Settings_TREDBordi
        v.My_Settings_TREDOpacità = edificio.My_Settings_TREDOpacità
        v.My_Settings_TREDNomi = edificio.My_Settings_TREDNomi
        v.My_Settings_TREDEdificioGrigio = edificio.My_Settings_TREDEdificioGrigio
        v.My_Settings_TREDGriglia = edificio.My_Settings_TREDGriglia
        v.My_Settings_TREDSfondo = edificio.My_Settings_TREDSfondo
        v.My_Settings_AttenuaSfondo = edificio.My_Settings_AttenuaSfondo
        v.My_Settings_AttenuaSfondo_Colore = edificio.My_Settings_AttenuaSfondo_Colore
        v.My_Settings_TREDLineeNascoste = edificio.My_Settings_TREDLineeNascoste
        v.My_Settings_TREDSepara = edificio.My_Settings_TREDSepara
        v.My_Settings_TREDSeparare = edificio.My_Settings_TREDSeparare
        v.My_Settings_ColoriStrutture = edificio.My_Settings_ColoriStrutture
        v.My_Settings_Proiezione3D = edificio.My_Settings_Proiezione3D

        edificio.Viste.Add(v)
        Viste_Mostra()
        Viste_Visualizza(v)
    End Sub
    ''' <summary>
    ''' Copies the building's current display settings into the first view (index 0) and captures
    ''' the camera. Once Camera is set, by this method or by Viste_Aggiungi, the method returns at
    ''' the top, so the copy happens only while Camera is Nothing.
    ''' </summary>
    Private Sub Viste_AggiornaStandard()
        On Error Resume Next
        Dim v As Vista = edificio.Viste.Item(0)

        If Not Camera Is Nothing Then : Exit Sub
        End If

        v.My_Settings_SunChart = edificio.My_Settings_SunChart
        v.My_Settings_TREDAntiAlias = edificio.My_Settings_TREDAntiAlias
        v.My_Settings_TRED_gEO = edificio.My_Settings_TRED_gEO
        v.My_Settings_TREDOmbra = edificio.My_Settings_TREDOmbra
        v.My_Settings_TREDSolido = edificio.My_Settings_TREDSolido
        v.My_Settings_TREDBordi = edificio.My_Settings_TREDBordi
        v.My_Settings_TREDOpacità = edificio.My_Settings_TREDOpacità
        v.My_Settings_TREDNomi = edificio.My_Settings_TREDNomi
        v.My_Settings_TREDEdificioGrigio = edificio.My_Settings_TREDEdificioGrigio
        v.My_Settings_TREDGriglia = edificio.My_Settings_TREDGriglia
        v.My_Settings_TREDSfondo = edificio.My_Settings_TREDSfondo
        v.My_Settings_AttenuaSfondo = edificio.My_Settings_AttenuaSfondo
        v.My_Settings_AttenuaSfondo_Colore = edificio.My_Settings_AttenuaSfondo_Colore

        v.My_Settings_TREDLineeNascoste = edificio.My_Settings_TREDLineeNascoste
        v.My_Settings_TREDSepara = edificio.My_Settings_TREDSepara
        v.My_Settings_TREDSeparare = edificio.My_Settings_TREDSeparare
        v.My_Settings_ColoriStrutture = edificio.My_Settings_ColoriStrutture
        v.My_Settings_Proiezione3D = edificio.My_Settings_Proiezione3D

        Dim c As Camera = Nothing
        pViewportig.SaveView(c)
        Camera = c
    End Sub

    ''' <summary>
    ''' The photo's image path is matched against the Immagine field of the records in Allegati.xml
    ''' under folderTemp. Nothing happens when the file or a matching record is missing. The XML is
    ''' rewritten only on OK.
    ''' </summary>
    Private Sub Foto_Modifica(nf As String)
        Dim nome As String = nf
        Dim [cAll] As New Archivi.Allegati.clCollezione_Allegati
        Dim pathAll As String = Path.Combine(folderTemp, "Allegati\Allegati.xml")
        If IO.File.Exists(pathAll) Then
            [cAll].Carica(pathAll)
            Dim f As New Archivi.frmAllegato(folderTemp, "", "")
            Dim ad As Archivi.Allegati.clAllegato = [cAll].Find(Function(p) p.Immagine = nome)
            If ad Is Nothing Then Exit Sub
            f.Allegato = ad
            If f.ShowDialog <> DialogResult.OK Then Exit Sub
            [cAll].Salva(pathAll)
            Foto_Mostra()
        End If
    End Sub
    Private Sub Foto_Elimina()
        'carica la collezione f
        'elimino eventulamente le immagini
        'salvo
        If AdvTree1.SelectedNode Is Nothing OrElse Not AdvTree1.SelectedNode.Name.StartsWith("F|") Then
            MsgBox("Selezione uno o più foto", MsgBoxStyle.Information, Resources.Attenzione)
            Exit Sub
        End If

        ' The attachment records are loaded from the same Allegati.xml that Foto_Modifica uses.
        Dim [cAll] As New Archivi.Allegati.clCollezione_Allegati
        Dim pathAll As String = Path.Combine(folderTemp, "Allegati\Allegati.xml")
        If IO.File.Exists(pathAll) Then
            [cAll].Carica(pathAll)

            Dim lAll As New List(Of Archivi.Allegati.clAllegato)
            Dim nome As String
            Dim ad As Archivi.Allegati.clAllegato
            For Each n As Node In AdvTree1.SelectedNodes
                If Not n.Name.StartsWith("F|") Then Continue For
                nome = n.Tag
                ' The image file is deleted for every selected photo, even when no attachment
                ' record matches it. The XML is rewritten only when at least one record was found.
                If IO.File.Exists(nome) Then IO.File.Delete(nome)
                ad = Nothing
                ad = [cAll].Find(Function(p) p.Immagine = nome)
                If Not ad Is Nothing Then lAll.Add(ad)
            Next
            ' Matching records are removed after the loop, then the collection is saved once.
            If lAll.Count > 0 Then
                For i = 0 To lAll.Count - 1
                    [cAll].Remove(lAll(i))
                Next
                [cAll].Salva(pathAll)
            End If

        End If
        ' The photo list is rebuilt even when the XML file is missing, so deleted images disappear
        ' from the tree.
        Foto_Mostra()
    End Sub
    Private Sub Foto_Nuova()
        RaiseEvent Fotografa(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Views are collected first and removed afterwards, so the positional indices in node Tags
    ''' stay valid while the loop runs. Views flagged Protetta are kept.
    ''' </summary>
    Private Sub Viste_Elimina()
        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing OrElse Not AdvTree1.SelectedNode.Name.StartsWith("V|") Then
            MsgBox("Selezione uno o più viste", MsgBoxStyle.Information, Resources.Attenzione)
            Exit Sub
        End If
        If edificio.Viste Is Nothing Then Exit Sub
        Dim v As New List(Of Vista)
        Dim i As Integer
        For Each n As Node In AdvTree1.SelectedNodes
            If Not n.Name.StartsWith("V|") Then Continue For
            i = CInt(n.Tag)
            v.Add(edificio.Viste(i))
        Next
        For i = 0 To v.Count - 1
            If v(i).Protetta Then Continue For
            edificio.Viste.Remove(v(i))
        Next

        Viste_Mostra()
    End Sub
    ''' <summary>
    ''' Lists the PNG files under folderTemp\Allegati that match the 3D-view and 2D-plan name
    ''' patterns. The full path goes in both the name (after "F|") and the Tag, and the photos group
    ''' is hidden when no file matches.
    ''' </summary>
    Private Sub Foto_Mostra()
        On Error Resume Next

        Node5.Nodes.Clear()
        Dim vf As String() = Directory.GetFiles(folderTemp, "Allegati\datiedificio-view3d*.png")
        For Each f As String In vf
            Dim n As New Node
            n.Name = "F|" & f
            n.Text = My.Computer.FileSystem.GetName(f)
            n.Image = Archivi.My.Resources.Resources.generica_TV
            n.Tag = f
            Node5.Nodes.Add(n)
        Next
        vf = Directory.GetFiles(folderTemp, "Allegati\datiedificio-pianta2D-*.png")
        For Each f As String In vf
            Dim n As New Node
            n.Name = "F|" & f
            n.Text = My.Computer.FileSystem.GetName(f)
            n.Image = Archivi.My.Resources.Resources.generica_TV
            n.Tag = f
            Node5.Nodes.Add(n)
        Next

        Node5.Visible = Node5.Nodes.Count > 0

    End Sub

    ''' <summary>
    ''' Node names are "V|" plus the index, and Tags hold the same index, so the list is rebuilt
    ''' after any change to Viste.
    ''' </summary>
    Private Sub Viste_Mostra()
        On Error Resume Next

        Node1.Nodes.Clear()
        If edificio.Viste Is Nothing Then Exit Sub
        For i = 0 To edificio.Viste.Count - 1
            Dim v As Vista = edificio.Viste(i)
            Dim n As New Node
            n.Name = "V|" & i.ToString
            n.Text = v.Nome
            n.Image = Archivi.My.Resources.Resources.generica_TV
            n.Tag = i
            Node1.Nodes.Add(n)
            v = Nothing
        Next
    End Sub
    ''' <summary>
    ''' The standard view is refreshed first, then the chosen view's settings are copied onto the
    ''' building. The captured view is replaced by the Camera property before the restore, so the
    ''' viewport returns to the stored Camera rather than a per-view one.
    ''' </summary>
    Private Sub Viste_Visualizza(v As Vista)
        On Error Resume Next
        Viste_AggiornaStandard()
        With edificio
            .My_Settings_SunChart = v.My_Settings_SunChart
            .My_Settings_TREDAntiAlias = v.My_Settings_TREDAntiAlias
            .My_Settings_TRED_gEO = v.My_Settings_TRED_gEO
            .My_Settings_TREDOmbra = v.My_Settings_TREDOmbra
            .My_Settings_TREDSolido = v.My_Settings_TREDSolido
            .My_Settings_TREDBordi = v.My_Settings_TREDBordi
            .My_Settings_TREDOpacità = v.My_Settings_TREDOpacità
            .My_Settings_TREDNomi = v.My_Settings_TREDNomi
            .My_Settings_TREDEdificioGrigio = v.My_Settings_TREDEdificioGrigio
            .My_Settings_TREDGriglia = v.My_Settings_TREDGriglia
            .My_Settings_TREDSfondo = v.My_Settings_TREDSfondo
            .My_Settings_AttenuaSfondo = v.My_Settings_AttenuaSfondo
            .My_Settings_AttenuaSfondo_Colore = v.My_Settings_AttenuaSfondo_Colore
            .My_Settings_TREDLineeNascoste = v.My_Settings_TREDLineeNascoste
            .My_Settings_TREDSepara = v.My_Settings_TREDSepara
            .My_Settings_TREDSeparare = v.My_Settings_TREDSeparare
            .My_Settings_ColoriStrutture = v.My_Settings_ColoriStrutture
            .My_Settings_Proiezione3D = v.My_Settings_Proiezione3D
        End With
        Dim c As Camera = Nothing
        pViewportig.SaveView(c)
        c = Camera
        If Not c Is Nothing Then pViewportig.RestoreView(c)
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub
#End Region

#Region "Prospetti"
    ''' <summary>
    ''' Six fixed nodes with Tags 0..5, in the same order as the cases in Prospetto_Visualizza.
    ''' </summary>
    Private Sub Prospetti_Mostra()
        On Error Resume Next
        Node2.Nodes.Clear()
        Dim n As New Node("Prospetto davanti")
        n.Name = "P|0"
        n.Image = Archivi.My.Resources.Resources.generica_TV
        n.Tag = 0
        Node2.Nodes.Add(n)

        n = New Node("Prospetto dietro")
        n.Name = "P|1"
        n.Image = Archivi.My.Resources.Resources.generica_TV
        n.Tag = 1
        Node2.Nodes.Add(n)

        n = New Node("Prospetto lato sinistro")
        n.Name = "P|2"
        n.Image = Archivi.My.Resources.Resources.generica_TV
        n.Tag = 2
        Node2.Nodes.Add(n)

        n = New Node("Prospetto lato destro")
        n.Name = "P|3"
        n.Image = Archivi.My.Resources.Resources.generica_TV
        n.Tag = 3
        Node2.Nodes.Add(n)

        n = New Node("Vista dall'alto")
        n.Name = "P|4"
        n.Image = Archivi.My.Resources.Resources.generica_TV
        n.Tag = 4
        Node2.Nodes.Add(n)

        n = New Node("Vista dal basso")
        n.Name = "P|5"
        n.Image = Archivi.My.Resources.Resources.generica_TV
        n.Tag = 5
        Node2.Nodes.Add(n)

    End Sub
    ''' <summary>
    ''' Refreshes the standard view and sets the projection setting to 1, then applies the matching
    ''' standard viewport direction. AggiornaConZoomFit asks the host to redraw and fit the model;
    ''' an index outside 0..5 changes only the setting.
    ''' </summary>
    Private Sub Prospetto_Visualizza(indiceProspetto As Integer)
        On Error Resume Next
        Viste_AggiornaStandard()
        edificio.My_Settings_Proiezione3D = 1
        Select Case indiceProspetto
            Case 0 : pViewportig.SetView(viewType.Front)
            Case 1 : pViewportig.SetView(viewType.Rear)
            Case 2 : pViewportig.SetView(viewType.Left)
            Case 3 : pViewportig.SetView(viewType.Right)
            Case 4 : pViewportig.SetView(viewType.Top)
            Case 5 : pViewportig.SetView(viewType.Bottom)
        End Select
        RaiseEvent AggiornaConZoomFit(Me, New EventArgs)
    End Sub

#End Region
    ''' <summary>
    ''' Finds the node through the "S|" + index naming used by Sezione_Mostra, so the id is a
    ''' position in PianiDiTAglio.
    ''' </summary>
    Public Sub SelezionaSezione(id As Integer)
        On Error Resume Next

        Dim idN As String = "S|" + id.ToString
        AdvTree1.SelectedNode = AdvTree1.FindNodeByName(idN)

    End Sub
    ''' <summary>
    ''' Only raises Fotografa; the image is taken by the handler, and it appears in the tree after
    ''' Foto_Mostra runs again.
    ''' </summary>
    Private Sub btnFoto_Click(sender As Object, e As EventArgs) Handles btnFoto.Click
        Foto_Nuova()
    End Sub


    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved

    End Sub
End Class
End Namespace
