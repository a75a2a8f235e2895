' A picker control lists opaque structures, precalculated structures and windows read from a
' database in a tree. Each tree has category roots, then one group node per DisperdeVerso value,
' then the structure nodes, with columns for thickness (or width x height) and U. The constructor
' builds the fixed roots. New_Load, or the background worker followed by its completion handler,
' fills the three collections once; Aggiorna then rebuilds the children, applies the text filter
' and selects IdOpaca. Registra turns checked nodes, or else the selected node, into tuples in
' selezione by parsing node names and cell texts back. The button, the panel and a double click
' raise Selezionato when that list is not empty.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Opaca
Imports TERMOLOG.Archivi.Elementi.Finestra
Imports TERMOLOG.Strumenti

Public Class ctrSelettoreStrutture
#Region "Eventi"
    ''' <summary>
    ''' Raised only after Registra has put at least one tuple into selezione, so handlers can read
    ''' that field straight away.
    ''' </summary>
    Public Event Selezionato(ByVal sender As Object, ByVal e As EventArgs)
#End Region

    ' variabili utility dei metodi privati
    ''' <summary>
    ''' Contiene la selezione effettuata per il trasferimento al modulo dei moduli perimetrali
    ''' </summary>
    ''' <remarks></remarks>
    Public selezione As New List(Of Tuple(Of String, String, String, Double, Double, Double, Double))

#Region "Parametri da settare prima del caricamento"
    ''' <summary>
    ''' When greater than zero, Aggiorna looks up the first opaque node whose name starts with "O|"
    ''' followed by this id and a bar, then selects and reveals it.
    ''' </summary>
    Public IdOpaca As Integer
    ''' <summary>
    ''' Public fields can only be set after the constructor has run, and the constructor calls
    ''' initForm. So initForm always sees False here and builds all six roots; Aggiorna later
    ''' removes every root except the window root when this is True.
    ''' </summary>
    Public soloFinestre As Boolean
    ''' <summary>
    ''' Left empty, it is replaced with the program's default database name before the collections
    ''' are loaded.
    ''' </summary>
    Public nomedb As String
#End Region
#Region "Variabili"
    ' private
    Dim pListaAperti As New List(Of String)
    ''' <summary>
    ''' These styles are shared by every node and cell that uses them and are configured once in
    ''' initForm, so a change here affects the whole tree.
    ''' </summary>
    Dim pStileCategoria As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    Dim pStileNum As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    Dim pStileTratto As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    Dim pStileVerso As New DevComponents.DotNetBar.ElementStyle(Color.Black)

    ''' <summary>
    ''' These collections are cached across refreshes: they are loaded only while all three are
    ''' empty and emptied by Reset. listaPonti is only ever cleared here.
    ''' </summary>
    Dim listaOpache As New clCollezioneOpache
    Dim listaPrecalcolate As New Elementi.clCollezionePrecalcolate
    Dim listaFinestre As New clCollezioneFinestre("")
    Dim listaPonti As New clCollezionePontiTermici
#End Region
    Public Sub New()

        InitializeComponent()

        initForm()
    End Sub
    ''' <summary>
    ''' Builds the category roots in a fixed order, and the Elenco methods rely on that order by
    ''' position: indexes 0 to 4 for the opaque types and 5 for windows. Root names start with
    ''' "&amp;" so that AggiungiNodo skips them, and their Tags are negative.
    ''' </summary>
    Private Sub initForm()
        helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)
        With AdvTree1
            .GridColumnLines = False
            .GridRowLines = False
            .BeginUpdate()
            ' Removing all nodes inside BeginUpdate keeps the tree from redrawing until EndUpdate
            ' below.
            .ClearAndDisposeAllNodes()

            pStileNum.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
            pStileTratto.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
            pStileVerso.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
            pStileNum.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
            pStileTratto.Font = TERMOLOG.Strumenti.Programma.fontNuovoPiccolo
            pStileCategoria.Font = TERMOLOG.Strumenti.Programma.fontNuovo


            Dim nodoPadre As DevComponents.AdvTree.Node
            ' This branch is always taken at construction time, because soloFinestre cannot yet
            ' have been set.
            If Not soloFinestre Then
                nodoPadre = New DevComponents.AdvTree.Node("PARETE")
                nodoPadre.Name = "&PAR"
                nodoPadre.Style = pStileCategoria
                nodoPadre.Tag = -1
                nodoPadre.Image = My.Resources.Folder_16x16
                nodoPadre.ImageExpanded = My.Resources.FolderOpen_16x16_72
                .Nodes.Add(nodoPadre)

                nodoPadre = New DevComponents.AdvTree.Node("PAVIMENTO")
                nodoPadre.Name = "&PAV"
                nodoPadre.Style = pStileCategoria
                nodoPadre.Tag = -2
                nodoPadre.Image = My.Resources.Folder_16x16
                nodoPadre.ImageExpanded = My.Resources.FolderOpen_16x16_72
                .Nodes.Add(nodoPadre)

                nodoPadre = New DevComponents.AdvTree.Node("SOFFITTO")
                nodoPadre.Name = "&SOF"
                nodoPadre.Style = pStileCategoria
                nodoPadre.Tag = -3
                nodoPadre.Image = My.Resources.Folder_16x16
                nodoPadre.ImageExpanded = My.Resources.FolderOpen_16x16_72
                .Nodes.Add(nodoPadre)

                nodoPadre = New DevComponents.AdvTree.Node("COPERTURA")
                nodoPadre.Name = "&COP"
                nodoPadre.Style = pStileCategoria
                nodoPadre.Tag = -4
                nodoPadre.Image = My.Resources.Folder_16x16
                nodoPadre.ImageExpanded = My.Resources.FolderOpen_16x16_72
                .Nodes.Add(nodoPadre)

                nodoPadre = New DevComponents.AdvTree.Node("PORTA")
                nodoPadre.Name = "&POR"
                nodoPadre.Style = pStileCategoria
                nodoPadre.Tag = -5
                nodoPadre.Image = My.Resources.Folder_16x16
                nodoPadre.ImageExpanded = My.Resources.FolderOpen_16x16_72
                .Nodes.Add(nodoPadre)
            End If

            ' FINESTRA is index 5 while the other five roots exist and becomes index 0 once
            ' Aggiorna removes them, which is why ElencoFinestre picks its root from soloFinestre.
            nodoPadre = New DevComponents.AdvTree.Node("FINESTRA")
            nodoPadre.Name = "&FIN"
            nodoPadre.Style = pStileCategoria
            nodoPadre.Tag = -7
            nodoPadre.Image = My.Resources.Folder_16x16
            nodoPadre.ImageExpanded = My.Resources.FolderOpen_16x16_72
            .Nodes.Add(nodoPadre)

            .EndUpdate()
        End With
    End Sub

    ''' <summary>
    ''' Synchronous equivalent of BackgroundWorker1_DoWork followed by RunWorkerCompleted: it
    ''' resolves the database name, loads the data if needed and refreshes the tree.
    ''' </summary>
    Public Sub New_Load()
        ' With On Error Resume Next, a failing load step does not stop the others, and Aggiorna
        ' still runs on whatever data was loaded.
        On Error Resume Next
        AdvTree1.ColumnsVisible = False

        If nomedb = "" Then
            nomedb = Strumenti.Programma.Nome_db()
        End If

        ' Data is loaded only when all three collections are empty, so repeated calls reuse the
        ' cached lists; call Reset first to force a reload from the database.
        If listaOpache.Count = 0 AndAlso listaFinestre.Count = 0 AndAlso listaPrecalcolate.Count = 0 Then
            listaOpache.RetrieveFromDBEasy(nomedb)
            listaFinestre.RetrieveFromDBEasy(nomedb)
            listaPrecalcolate.RetrieveFromDBFast(nomedb, CType(-1, Elementi.Precalcolata.E_TIPO_PRECALCOLATA), Nothing)
        End If
        Aggiorna()
    End Sub
    ''' <summary>
    ''' Rebuilds every structure node from the cached collections. It keeps the root nodes and tries
    ''' to keep the expanded state, the search filter and the IdOpaca selection.
    ''' </summary>
    Public Sub Aggiorna()
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        AdvTree1.Cursor = Cursors.WaitCursor

        ' Any non-empty search text turns on filtering in all three Elenco methods.
        Dim cerca As Boolean = (txtCerca.Text <> "")


        ' Expanded roots are remembered by their "&" names, because the child nodes are about to
        ' be discarded.
        pListaAperti.Clear()
        ' pulisco la lista ma memorizzo le categorie aperte
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes(i).Expanded Then
                pListaAperti.Add(AdvTree1.Nodes(i).Name)
            End If
        Next

        AdvTree1.BeginUpdate()
        ' Only the children are cleared; the roots built by initForm stay, so the positional
        ' indexes used by the Elenco methods remain valid.
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            AdvTree1.Nodes(i).Nodes.Clear()
        Next

        If soloFinestre Then
            ' The Count check makes the removal run only once, since after it FINESTRA is the only
            ' root left.
            If AdvTree1.Nodes.Count > 1 Then
                Dim dacancellare As New List(Of DevComponents.AdvTree.Node)
                For i As Integer = 0 To AdvTree1.Nodes.Count - 1
                    If AdvTree1.Nodes(i).Name <> "&FIN" Then dacancellare.Add(AdvTree1.Nodes(i))
                Next
                For Each nodo As DevComponents.AdvTree.Node In dacancellare
                    AdvTree1.Nodes.Remove(nodo)
                Next
            End If
            ElencoFinestre(cerca)
        Else

            ' Opaque and precalculated items share roots 0 to 4, but each method keeps its own
            ' group dictionary. The same DisperdeVerso value can therefore appear as two separate
            ' groups under one category.
            ElencoOpache(cerca)
            ElencoPrecalcolate(cerca)
            ElencoFinestre(cerca)
        End If

        ' ripristino gli aperti
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            If pListaAperti.Contains(AdvTree1.Nodes(i).Name) Then AdvTree1.Nodes(i).Expand()
        Next


        ' During a search, the first child of the first root gets selected; that child is a
        ' DisperdeVerso group node, not a structure.
        If cerca Then
            AdvTree1.ExpandAll()

            If AdvTree1.Nodes.Count > 0 AndAlso AdvTree1.Nodes(0).Nodes.Count > 0 Then
                AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
            End If
        End If


        If IdOpaca > 0 Then
            ' Looks the opaque element up by id across the whole tree and takes the first match;
            ' expands its category and direction group before selecting it.
            Dim nodoOpaca As DevComponents.AdvTree.Node = TrovaOpaca(IdOpaca)
            If nodoOpaca IsNot Nothing Then
                ' Parent is the DisperdeVerso group and Parent.Parent the category root; both are
                ' expanded so the node can be shown.
                nodoOpaca.Parent.Parent.Expand()
                nodoOpaca.Parent.Expand()
                AdvTree1.SelectedNode = nodoOpaca
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If

        If AdvTree1.SelectedNode IsNot Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
        End If

        ' Column widths are recomputed here because rebuilding the nodes may change the column
        ' layout.
        RicalcolaColonne()

        If txtCerca.Text <> "" Then AdvTree1.ExpandAll()


        AdvTree1.EndUpdate()

        ' Built-in tree drag and drop is turned off; dragging is started by hand in
        ' AdvTree1_NodeMouseMove.
        AdvTree1.DragDropEnabled = False
        ' This final ExpandAll leaves every node expanded, whatever state was restored above.
        AdvTree1.ExpandAll()
        Cursor = Cursors.Arrow
        AdvTree1.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Fills selezione from the checked or selected nodes without raising Selezionato, for callers
    ''' that read the selection when a drag is dropped elsewhere.
    ''' </summary>
    Public Sub selezionaPerDrop()
        On Error Resume Next
        If (AdvTree1.SelectedNode IsNot Nothing) Then
            Registra()
        End If
    End Sub

   
    ''' <summary>
    ''' elenca gli arguzioni delle strutture Opache
    ''' </summary>
    ''' <param name="cerca">se True usa la ricerca testuale case insensitive dentro il nome</param>
    ''' <remarks></remarks>
    Private Sub ElencoOpache(cerca As Boolean)
        ' Matching is a case-insensitive substring test: both the name and the search text are
        ' lower-cased.
        Dim testo As String = txtCerca.Text.ToLower
        Dim v As New List(Of String)
        Dim r As New Dictionary(Of String, DevComponents.AdvTree.Node)
        Dim nodoPadre As DevComponents.AdvTree.Node
        Dim nodoFiglio As DevComponents.AdvTree.Node
        ' colonne spessore e U
        For i As Integer = 0 To listaOpache.Count - 1
            If cerca AndAlso Not listaOpache(i).Nome.ToLower.Contains(testo) Then Continue For
            Select Case listaOpache(i).TipoOpaca
                Case E_TIPO.PARETE
                    nodoPadre = AdvTree1.Nodes(0)
                Case E_TIPO.PAVIMENTO
                    nodoPadre = AdvTree1.Nodes(1)
                Case E_TIPO.SOFFITTO
                    nodoPadre = AdvTree1.Nodes(2)
                Case E_TIPO.COPERTURA
                    nodoPadre = AdvTree1.Nodes(3)
                Case E_TIPO.PORTA
                    nodoPadre = AdvTree1.Nodes(4)
                Case E_TIPO.VETRO
                    Continue For
            End Select
            nodoFiglio = New DevComponents.AdvTree.Node(listaOpache(i).Nome)
            nodoFiglio.Tag = listaOpache(i).Id
            ' The name encodes "O|Id|GUID|Codice". AggiungiNodo splits it back on "|", and
            ' TrovaOpaca matches its prefix; the first letter tells opaque (O), precalculated (X)
            ' and window (F) nodes apart.
            nodoFiglio.Name = String.Format("O|{0}|{1}|{2}", listaOpache(i).Id.ToString, listaOpache(i).GUID, listaOpache(i).Codice)
            ' The " mm" suffix is how AggiungiNodo tells a thickness from window dimensions. For
            ' example, a thickness of 300.4 is shown as "300 mm" and read back as 300.
            nodoFiglio.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaOpache(i).SpessoreNonCalcolato, "0") & " mm"))
            nodoFiglio.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaOpache(i).U, Formattazione.FormatU)))

            nodoFiglio.Tooltip = nodoFiglio.Text
            nodoFiglio.Cells(1).StyleNormal = pStileNum
            nodoFiglio.Cells(2).StyleNormal = pStileNum

            ' Favourites get a star image and a negated Tag, so the Tag sign marks them.
            If listaOpache(i).Preferito Then
                nodoFiglio.Image = My.Resources.FavoriteStar_16x16
                nodoFiglio.Tag = -listaOpache(i).Id
            End If

            ' The group key is the type concatenated with DisperdeVerso. The first item with a new
            ' key creates a group node (Tag 0) under the category and stores it in r; later items
            ' with the same key reuse that node, so two PARETE items with equal DisperdeVerso
            ' share one group.
            If Not v.Contains(listaOpache(i).TipoOpaca & listaOpache(i).DisperdeVerso) Then
                nodoPadre.Nodes.Add(New DevComponents.AdvTree.Node(listaOpache(i).DisperdeVerso))
                nodoPadre = nodoPadre.Nodes(nodoPadre.Nodes.Count - 1)
                nodoPadre.Tag = 0
                v.Add(listaOpache(i).TipoOpaca & listaOpache(i).DisperdeVerso)
                r.Add(listaOpache(i).TipoOpaca & listaOpache(i).DisperdeVerso, nodoPadre)
            Else
                nodoPadre = r(listaOpache(i).TipoOpaca & listaOpache(i).DisperdeVerso)
            End If

            nodoPadre.Nodes.Add(nodoFiglio)
            ' Group nodes cannot be dragged, so AdvTree1_NodeMouseMove only starts a drag from a
            ' structure node.
            nodoPadre.DragDropEnabled = False
        Next
    End Sub

    ''' <summary>
    ''' elenca gli arguzioni delle strutture Precalcolate
    ''' </summary>
    ''' <param name="cerca">se True usa la ricerca testuale case insensitive dentro il nome</param>
    ''' <remarks></remarks>
    Private Sub ElencoPrecalcolate(cerca As Boolean)

        Dim testo As String = txtCerca.Text.ToLower
        Dim v As New List(Of String)
        Dim r As New Dictionary(Of String, DevComponents.AdvTree.Node)
        Dim nodoPadre As DevComponents.AdvTree.Node
        Dim nodoFiglio As DevComponents.AdvTree.Node
        ' colonne spessore e U
        For i As Integer = 0 To listaPrecalcolate.Count - 1
            ' Same case-insensitive substring filter as ElencoOpache.
            If cerca AndAlso Not listaPrecalcolate(i).Nome.ToLower.Contains(testo) Then Continue For
            Select Case listaPrecalcolate(i).Tipo
                Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                    nodoPadre = AdvTree1.Nodes(0)
                Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                    nodoPadre = AdvTree1.Nodes(1)
                Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                    nodoPadre = AdvTree1.Nodes(2)
                Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                    nodoPadre = AdvTree1.Nodes(3)
                Case Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                    nodoPadre = AdvTree1.Nodes(4)
            End Select
            ' Built like ElencoOpache, but the name prefix is "X" and the thickness column uses
            ' Spessore.
            nodoFiglio = New DevComponents.AdvTree.Node(listaPrecalcolate(i).Nome)
            nodoFiglio.Tag = listaPrecalcolate(i).Id

            nodoFiglio.Name = String.Format("X|{0}|{1}|{2}", listaPrecalcolate(i).Id.ToString, listaPrecalcolate(i).GUID, listaPrecalcolate(i).Codice)
            nodoFiglio.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaPrecalcolate(i).Spessore, "0") & " mm"))
            nodoFiglio.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaPrecalcolate(i).U, Formattazione.FormatU)))
            nodoFiglio.Cells(1).StyleNormal = pStileNum
            nodoFiglio.Cells(2).StyleNormal = pStileNum
            nodoFiglio.Tooltip = nodoFiglio.Text

            If listaPrecalcolate(i).Preferito Then
                nodoFiglio.Image = My.Resources.FavoriteStar_16x16
                nodoFiglio.Tag = -listaPrecalcolate(i).Id
            End If

            ' The key uses the enum's name via ToString, so it can never collide with
            ' ElencoOpache's keys, which live in a separate dictionary anyway.
            If Not v.Contains(listaPrecalcolate(i).Tipo.ToString & listaPrecalcolate(i).DisperdeVerso) Then
                nodoPadre.Nodes.Add(New DevComponents.AdvTree.Node(listaPrecalcolate(i).DisperdeVerso))
                nodoPadre = nodoPadre.Nodes(nodoPadre.Nodes.Count - 1)
                nodoPadre.Tag = 0
                v.Add(listaPrecalcolate(i).Tipo.ToString & listaPrecalcolate(i).DisperdeVerso)
                r.Add(listaPrecalcolate(i).Tipo.ToString & listaPrecalcolate(i).DisperdeVerso, nodoPadre)
            Else
                nodoPadre = r(listaPrecalcolate(i).Tipo.ToString & listaPrecalcolate(i).DisperdeVerso)
            End If

            nodoPadre.Nodes.Add(nodoFiglio)
            nodoPadre.DragDropEnabled = False
        Next
    End Sub
    ''' <summary>
    ''' elenca gli arguzioni delle strutture finestre
    ''' </summary>
    ''' <param name="cerca">se True usa la ricerca testuale case insensitive dentro il nome</param>
    ''' <remarks></remarks>
    Private Sub ElencoFinestre(cerca As Boolean)

        Dim testo As String = txtCerca.Text.ToLower
        Dim v As New List(Of String)
        Dim r As New Dictionary(Of String, DevComponents.AdvTree.Node)
        Dim nodoRadice As DevComponents.AdvTree.Node
        Dim nodoPadre As DevComponents.AdvTree.Node
        Dim nodoFiglio As DevComponents.AdvTree.Node
        ' The window root is at index 0 once Aggiorna has removed the other roots, and at index 5
        ' otherwise.
        If soloFinestre Then
            nodoRadice = AdvTree1.Nodes(0)
        Else
            nodoRadice = AdvTree1.Nodes(5)
        End If
        ' colonne spessore e U
        For i As Integer = 0 To listaFinestre.Count - 1
            If cerca AndAlso Not listaFinestre(i).Nome.ToLower.Contains(testo) Then Continue For
            ' nodoPadre is reset to the root on every item because the group lookup below
            ' reassigns it.
            nodoPadre = nodoRadice

            nodoFiglio = New DevComponents.AdvTree.Node(listaFinestre(i).Nome)
            nodoFiglio.Tag = listaFinestre(i).Id

            nodoFiglio.Name = String.Format("F|{0}|{1}|{2}", listaFinestre(i).Id.ToString, listaFinestre(i).GUID, listaFinestre(i).Codice)
            ' Dimensions are rounded and joined with "x". For example, 1200.4 by 1399.6 becomes
            ' "1200x1400", which AggiungiNodo splits back into hw = 1200 and l = 1400.
            nodoFiglio.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaFinestre(i).primoGeometria.Larghezza, "0") & "x" & Format(listaFinestre(i).primoGeometria.Altezza, "0")))
            nodoFiglio.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaFinestre(i).U, Formattazione.FormatU)))
            nodoFiglio.Cells(1).StyleNormal = pStileNum
            nodoFiglio.Cells(2).StyleNormal = pStileNum
            nodoFiglio.Tooltip = nodoFiglio.Text

            If listaFinestre(i).Preferito Then
                nodoFiglio.Image = My.Resources.FavoriteStar_16x16
                nodoFiglio.Tag = -listaFinestre(i).Id
            End If

            ' Windows have one root only, so DisperdeVerso alone is the group key.
            If Not v.Contains(listaFinestre(i).DisperdeVerso) Then
                nodoPadre.Nodes.Add(New DevComponents.AdvTree.Node(listaFinestre(i).DisperdeVerso))
                nodoPadre = nodoPadre.Nodes(nodoPadre.Nodes.Count - 1)
                nodoPadre.Tag = 0
                v.Add(listaFinestre(i).DisperdeVerso)
                r.Add(listaFinestre(i).DisperdeVerso, nodoPadre)
            Else
                nodoPadre = r(listaFinestre(i).DisperdeVerso)
            End If

            nodoPadre.Nodes.Add(nodoFiglio)
            nodoPadre.DragDropEnabled = False

        Next
    End Sub

    ''' <summary>
    ''' Gives the first column whatever width the other columns leave free, with a minimum of 150.
    ''' </summary>
    Public Sub RicalcolaColonne()
        On Error Resume Next
        ' ColumnHeader2 is pinned at 90 before summing, so its width is counted.
        ColumnHeader2.Width.Absolute = 90
        Dim accum As Integer
        ' cerco la dimensione totale delle ultime colonne            
        For i As Integer = 1 To AdvTree1.Columns.Count - 1
            accum += AdvTree1.Columns(i).Width.Absolute
        Next
        ' tolgo dal pannello la larghezza delle ultime colonne + larghezza scroll + 6 del bordo
        accum = AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - accum - 6
        If accum < 150 Then
            AdvTree1.Columns(0).Width.Absolute = 150
        Else
            AdvTree1.Columns(0).Width.Absolute = accum
        End If
    End Sub

    ''' <summary>
    ''' genera una struttura pronta per essere assimilata come nodo dell'albero di selezione
    ''' identità, tabulazione, e valori
    ''' il valore è riferito a un uncnico oggettto, ma se viene invcato in un media poò venire sovrascritto
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Registra()
        ' A new list replaces the previous selection on every call, so each call starts from an
        ' empty result.
        selezione = New List(Of Tuple(Of String, String, String, Double, Double, Double, Double))
        Dim nodo As DevComponents.AdvTree.Node

        ' Checked nodes take priority; the selected node is used only when nothing is checked.
        If AdvTree1.CheckedNodes.Count = 0 AndAlso (AdvTree1.SelectedNode IsNot Nothing) Then
            nodo = AdvTree1.SelectedNode
            AggiungiNodo(nodo)
        End If

        ' Checked roots and group nodes are passed along too; AggiungiNodo discards them.
        For i As Integer = 0 To AdvTree1.CheckedNodes.Count - 1
            ' devo riempire questa struttura
            ' Tuple(Of String, String, String, Double, Double, Double, Double) = nome, guid, padre, hw, l, spessore, U
            nodo = AdvTree1.CheckedNodes(i)
            AggiungiNodo(nodo)

        Next i

    End Sub

    Private Sub AggiungiNodo(n As DevComponents.AdvTree.Node)
        ' A parse failure in the cell texts skips just that assignment, so the tuple is still
        ' added, with 0 for the value that failed.
        On Error Resume Next
        If n Is Nothing Then Exit Sub
        ' Roots are recognised by the "&" prefix that initForm gives their names.
        If n.Name.StartsWith("&") Then Exit Sub
        ' Direction groups have no "|" in their name and are not added either.
        If Not n.Name.Contains("|") Then Exit Sub
        Dim guid As String
        Dim hw, l, spessore, u As Double

        Dim tipo As String

        ' "1" marks precalculated structures; opaque structures and windows both get "0".
        If n.Name.StartsWith("X") Then
            tipo = "1"
        Else
            tipo = "0"
        End If

        ' Reorders the name fields into GUID|Codice|group text|Id|tipo. For example, "O|12|g|C1"
        ' under group G becomes "g|C1|G|12|0".
        guid = n.Name.Split("|")(2) & "|" & n.Name.Split("|")(3) & "|" & n.Parent.Text & "|" & n.Name.Split("|")(1) & "|" & tipo
        hw = 0
        l = 0
        spessore = 0
        u = 0
        ' Thickness and dimensions are mutually exclusive: a "mm" cell fills spessore and leaves
        ' hw and l at 0, and a "WxH" cell does the opposite.
        If n.Cells(1).Text.EndsWith("mm") Then
            spessore = CDbl(n.Cells(1).Text.Replace(" mm", ""))
        Else
            hw = CDbl(n.Cells(1).Text.Split("x")(0))
            l = CDbl(n.Cells(1).Text.Split("x")(1))
        End If

        ' U is read only when its text is numeric, otherwise it stays 0.
        If IsNumeric(n.Cells(2).Text) Then u = CDbl(n.Cells(2).Text)
        ' The tuple order is category (the grandparent text in proper case, for example "PARETE"
        ' becomes "Parete"), node text, composite string, spessore, hw, l, u.
        Dim ts As New Tuple(Of String, String, String, Double, Double, Double, Double)(StrConv(n.Parent.Parent.Text, VbStrConv.ProperCase), n.Text, guid, spessore, hw, l, u)
        selezione.Add(ts)
    End Sub


    ''' <summary>
    ''' After this call the next New_Load or worker run finds all collections empty and reloads them
    ''' from the database.
    ''' </summary>
    Public Sub Reset()
        On Error Resume Next
        If listaOpache IsNot Nothing Then listaOpache.Clear()
        If listaFinestre IsNot Nothing Then listaFinestre.Clear()
        If listaPrecalcolate IsNot Nothing Then listaPrecalcolate.Clear()
        If listaPonti IsNot Nothing Then listaPonti.Clear()
    End Sub

    ''' <summary>
    ''' Runs the same loading as New_Load on a worker thread without touching the tree;
    ''' RunWorkerCompleted then calls Aggiorna to build the nodes.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next

        If nomedb = "" Then
            nomedb = Strumenti.Programma.Nome_db()
        End If

        If listaOpache.Count = 0 AndAlso listaFinestre.Count = 0 AndAlso listaPrecalcolate.Count = 0 Then
            listaOpache.RetrieveFromDBEasy(nomedb)
            listaFinestre.RetrieveFromDBEasy(nomedb)
            listaPrecalcolate.RetrieveFromDBFast(nomedb, CType(-1, Elementi.Precalcolata.E_TIPO_PRECALCOLATA), Nothing)
        End If

    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Aggiorna()
    End Sub


    ''' <summary>
    ''' Searches only the third level (category, then group, then element). The trailing "|" keeps
    ''' id 1 from matching an element with id 12.
    ''' </summary>
    Private Function TrovaOpaca(id As Integer) As DevComponents.AdvTree.Node
        For Each cat As DevComponents.AdvTree.Node In AdvTree1.Nodes
            For Each gruppo As DevComponents.AdvTree.Node In cat.Nodes
                For Each el As DevComponents.AdvTree.Node In gruppo.Nodes
                    If el.Name.StartsWith("O|" & id.ToString & "|") Then Return el
                Next
            Next
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The first column depends on the control's width, so it is recomputed on every resize.
    ''' </summary>
    Private Sub ctrSelettoreStrutture_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        RicalcolaColonne()
    End Sub

    ''' <summary>
    ''' Panel1 clicks do the same as the button. With nothing checked or selected, the user is asked
    ''' to check structures instead of the event being raised.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As System.EventArgs) Handles Panel1.Click, ButtonX1.Click
        Registra()
        ' evento di selezione
        If selezione.Count > 0 Then
            RaiseEvent Selezionato(Me, e)
        Else
            MsgBox("Usa la spunta per selezionare le strutture che vuoi trasferire", MsgBoxStyle.Information, "TERMOLOG")
        End If

    End Sub

    Private Sub txtCerca_TextChanged(sender As Object, e As System.EventArgs) Handles txtCerca.TextChanged
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Same as the button, but an empty selection is ignored silently.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        Registra()
        ' evento di selezione
        If selezione.Count > 0 Then
            RaiseEvent Selezionato(Me, e)
        End If

    End Sub
    ''' <summary>
    ''' Always reports Copy so that a node dragged from this tree shows the copy cursor, including
    ''' over the tree itself.
    ''' </summary>
    Private Sub AdvTree1_DragEnter(sender As Object, e As DragEventArgs) Handles AdvTree1.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub AdvTree1_DragOver(sender As Object, e As DragEventArgs) Handles AdvTree1.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub AdvTree1_DragDrop(sender As Object, e As DragEventArgs) Handles AdvTree1.DragDrop
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub AdvTree1_NodeDragFeedback(sender As Object, e As DevComponents.AdvTree.TreeDragFeedbackEventArgs) Handles AdvTree1.NodeDragFeedback

    End Sub

    ''' <summary>
    ''' Mouse-down position, used as the origin of the drag threshold in AdvTree1_NodeMouseMove.
    ''' </summary>
    Private pDragA As Point
    Private Sub AdvTree1_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseDown
        pDragA = New Point(e.X, e.Y)
    End Sub

    Private Sub AdvTree1_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next

        ' A drag starts once the left button has moved more than 5 pixels on either axis from the
        ' mouse-down point. It drags SelectedNode rather than the node under the cursor, and group
        ' nodes are refused through their DragDropEnabled flag.
        If e.Button = MouseButtons.Left AndAlso (Math.Abs(pDragA.X - e.X) > 5 OrElse Math.Abs(pDragA.Y - e.Y) > 5) Then
            Dim Node As DevComponents.AdvTree.Node = AdvTree1.SelectedNode
            If Node.DragDropEnabled Then
                AdvTree1.DoDragDrop(Node, DragDropEffects.Copy)
            End If
        End If
    End Sub

End Class
