' A user control that loads four archives of building structures (opaque elements, precalculated
' elements, windows and thermal bridges) from a database and shows them in a tree under fixed
' category nodes. It can filter the tree by a search text and hands back the checked or selected
' items through the Selezionato event. The constructor builds the category roots. The host then
' calls New_Load, whose background worker fills the four collections once; on completion Aggiorna
' rebuilds the child nodes from them. ConcludiSelezione runs Registra, which turns each chosen
' node into a tuple in selezione via AggiungiNodo, then raises the event. The Elenco methods
' address roots by position, so the root order built in initForm and the indexes used there must
' stay in step.
Imports System.ComponentModel

Public Class ctrSelettoreStruttureSemplici
    ''' <summary>
    ''' Raised only by ConcludiSelezione, and only when selezione holds at least one item; handlers
    ''' read the public selezione field.
    ''' </summary>
    Public Event Selezionato(sender As Object, e As EventArgs)
    ''' <summary>
    ''' lista degli elementi selezionati
    ''' </summary>
    ''' <remarks>1:categoria, 2:nome, 3:identificativo, 4:spessore, 5:larghezza, 6:altezza, 7:trasmittanza</remarks>
    Public selezione As New List(Of Tuple(Of String, String, String, Double, Double, Double, Double))

    ''' <summary>
    ''' When greater than zero, Aggiorna expands and selects the opaque node whose Name starts with
    ''' "O|" &amp; IdOpaca &amp; "|".
    ''' </summary>
    Public IdOpaca As Integer
    ''' <summary>
    ''' When True, Aggiorna removes every root except the window one and lists only windows.
    ''' </summary>
    Public soloFinestre As Boolean
    ''' <summary>
    ''' Left empty, it is replaced in DoWork by Strumenti.Programma.Nome_db before the load.
    ''' </summary>
    Public nomedb As String

    ''' <summary>
    ''' Names of the root nodes that were expanded before a rebuild, so Aggiorna can reopen them
    ''' afterwards.
    ''' </summary>
    Private pListaAperti As New List(Of String)

    ''' <summary>
    ''' pStileCategoria keeps its default alignment; initForm right-aligns pStileNum for numbers and
    ''' centres pStileTratto for the "-" placeholder cells.
    ''' </summary>
    Private pStileCategoria As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    Private pStileNum As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    Private pStileTratto As New DevComponents.DotNetBar.ElementStyle(Color.Black)
    Private pStileVerso As New DevComponents.DotNetBar.ElementStyle(Color.Black)

    ''' <summary>
    ''' Filled on the worker thread in DoWork and read on the UI thread by the Elenco methods after
    ''' the worker completes.
    ''' </summary>
    Private listaOpache As New Elementi.clCollezioneOpache()
    Private listaPrecalcolate As New Elementi.clCollezionePrecalcolate()
    Private listaFinestre As New Elementi.clCollezioneFinestre("")
    Private listaPonti As New Elementi.clCollezionePontiTermici()
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()

    End Sub
    ''' <summary>
    ''' Builds the root category nodes. Their Names start with "&amp;", which AggiungiNodo uses to
    ''' skip them, and their Tags run from -1 to -8. The order is Parete 0, Pavimento 1, Soffitto 2,
    ''' Copertura 3, Porte 4, Cassonetto 5, Finestra 6, Ponte termico 7, matching the indexes used
    ''' in the Elenco methods.
    ''' </summary>
    Private Sub initForm()
        helper.advTree_SistemaColori(AdvTree1, True, False, 3)
        AdvTree1.GridColumnLines = False
        AdvTree1.GridRowLines = False

        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()

        pStileNum.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        pStileTratto.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        pStileVerso.Font = Strumenti.Programma.fontNuovoPiccolo
        pStileNum.Font = Strumenti.Programma.fontNuovoPiccolo
        pStileTratto.Font = Strumenti.Programma.fontNuovoPiccolo

        ColumnHeader6.Width.Absolute = 100


        Dim n As DevComponents.AdvTree.Node
        ' Reached from the constructor, before any caller can set soloFinestre, so this sees False
        ' and all eight roots are created; Aggiorna prunes them later when soloFinestre is set.
        If soloFinestre = False Then


            n = New DevComponents.AdvTree.Node("Parete")
            n.Name = "&PAR"
            n.Style = pStileCategoria
            n.Tag = -1
            n.Image = My.Resources.Folder_16x16
            n.ImageExpanded = My.Resources.FolderOpen_16x16_72
            AdvTree1.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Pavimento")
            n.Name = "&PAV"
            n.Style = pStileCategoria
            n.Tag = -2
            n.Image = My.Resources.Folder_16x16
            n.ImageExpanded = My.Resources.FolderOpen_16x16_72
            AdvTree1.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Soffitto")
            n.Name = "&SOF"
            n.Style = pStileCategoria
            n.Tag = -3
            n.Image = My.Resources.Folder_16x16
            n.ImageExpanded = My.Resources.FolderOpen_16x16_72
            AdvTree1.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Copertura")
            n.Name = "&COP"
            n.Style = pStileCategoria
            n.Tag = -4
            n.Image = My.Resources.Folder_16x16
            n.ImageExpanded = My.Resources.FolderOpen_16x16_72
            AdvTree1.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Porte")
            n.Name = "&POR"
            n.Style = pStileCategoria
            n.Tag = -5
            n.Image = My.Resources.Folder_16x16
            n.ImageExpanded = My.Resources.FolderOpen_16x16_72
            AdvTree1.Nodes.Add(n)

            n = New DevComponents.AdvTree.Node("Cassonetto")
            n.Name = "&CAS"
            n.Style = pStileCategoria
            n.Tag = -6
            n.Image = My.Resources.Folder_16x16
            n.ImageExpanded = My.Resources.FolderOpen_16x16_72
            AdvTree1.Nodes.Add(n)

        End If

        n = New DevComponents.AdvTree.Node("Finestra")
        n.Name = "&FIN"
        n.Style = pStileCategoria
        n.Tag = -7
        n.Image = My.Resources.Folder_16x16
        n.ImageExpanded = My.Resources.FolderOpen_16x16_72
        AdvTree1.Nodes.Add(n)

        If soloFinestre = False Then
            n = New DevComponents.AdvTree.Node("Ponte termico")
            n.Name = "&PON"
            n.Style = pStileCategoria
            n.Tag = -8
            n.Image = My.Resources.Folder_16x16
            n.ImageExpanded = My.Resources.FolderOpen_16x16_72
            AdvTree1.Nodes.Add(n)
        End If

        AdvTree1.EndUpdate()
        ' Panel1.Click is also wired to ConcludiSelezione, so the selection can still be confirmed
        ' with this button hidden.
        ButtonX1.Visible = False
    End Sub
    ''' <summary>
    ''' Must be called by the host after setting nomedb, soloFinestre or IdOpaca; BackgroundWorker
    ''' throws if RunWorkerAsync is called while it is still busy.
    ''' </summary>
    Public Sub New_Load()

        BackgroundWorker1.RunWorkerAsync()


    End Sub
    Public Sub Aggiorna()
        ' With On Error Resume Next, a failing step moves on to the next statement, so EndUpdate
        ' and the cursor reset at the end are still reached.
        On Error Resume Next
        Cursor = Cursors.WaitCursor
        AdvTree1.Cursor = Cursors.WaitCursor


        ' An empty search box means no filtering; any text turns on the case-insensitive substring
        ' filter in every Elenco method.
        Dim cerca As Boolean = txtCerca.Text <> ""
        pListaAperti.Clear()

        'guardo quali nodi erano aperti, al rilancio della query 
        'verranno riaperti
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes(i).Expanded Then
                pListaAperti.Add(AdvTree1.Nodes(i).Name)
            End If
        Next

        AdvTree1.BeginUpdate()
        'cancello le figlie, ma non elimino i nodi padre
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            ' Only the children are removed, so the roots keep their Names and their expanded
            ' state survives the rebuild.
            AdvTree1.Nodes(i).Nodes.Clear()
        Next

        If soloFinestre Then
            ' Pruning happens on the first refresh only. For example, 8 roots become 1, leaving
            ' &FIN at index 0, which is where ElencoFinestre looks when soloFinestre is True;
            ' later calls find a count of 1 and skip this.
            If AdvTree1.Nodes.Count > 1 Then
                Dim nodiFinestra As New List(Of DevComponents.AdvTree.Node)
                For i As Integer = 0 To AdvTree1.Nodes.Count - 1
                    If AdvTree1.Nodes(i).Name <> "&FIN" Then
                        nodiFinestra.Add(AdvTree1.Nodes(i))
                    End If
                Next

                For Each n In nodiFinestra
                    AdvTree1.Nodes.Remove(n)
                Next
            End If

            ElencoFinestre(cerca)

        Else

            ' Opaque and precalculated entries share roots 0 to 5, so within a category the opaque
            ' ones come first.
            ElencoOpache(cerca)
            ElencoPrecalcolate(cerca)
            ElencoFinestre(cerca)
            ElencoPontiTermici(cerca)
        End If

        'riapro i nodi aperti prima
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            If pListaAperti.Contains(AdvTree1.Nodes(i).Name) Then
                AdvTree1.Nodes(i).Expand()
            End If
        Next

        ' While searching, every branch is opened and the first match under the first root is
        ' selected.
        If cerca Then
            AdvTree1.ExpandAll()
            If AdvTree1.Nodes.Count > 0 AndAlso AdvTree1.Nodes(0).Nodes.Count > 0 Then
                AdvTree1.SelectedNode = AdvTree1.Nodes(0).Nodes(0)
            End If
        End If
        'una bella funzionalità: il metodo Aggiorna è chiamato dall'utente per 
        'visualizzare i momenti termici di una struttura
        'lo aggiorno, affinche sia possibile
        'scegliere il momento da visualizzare
        If IdOpaca > 0 Then
            ' The trailing "|" in the prefix keeps Id 1 from matching a node named "O|12|…".
            Dim nodoOpaca As DevComponents.AdvTree.Node = TrovaNodoOpaca("O|" & IdOpaca.ToString & "|")
            If nodoOpaca IsNot Nothing Then
                nodoOpaca.Parent.Expand()
                AdvTree1.SelectedNode = nodoOpaca
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If

        If AdvTree1.SelectedNode IsNot Nothing Then
            AdvTree1.SelectedNode.EnsureVisible()
        End If
        ' Called inside BeginUpdate/EndUpdate so the first-column width is set before the tree
        ' repaints.
        RicalcolaColonne()

        If txtCerca.Text <> "" Then
            AdvTree1.ExpandAll()
        End If

        AdvTree1.EndUpdate()


        Cursor = Cursors.Arrow
        AdvTree1.Cursor = Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Looks only one level deep (roots and their children) and returns the first child whose Name
    ''' starts with the prefix, or Nothing.
    ''' </summary>
    Private Function TrovaNodoOpaca(prefisso As String) As DevComponents.AdvTree.Node
        For Each c As DevComponents.AdvTree.Node In AdvTree1.Nodes
            For Each f As DevComponents.AdvTree.Node In c.Nodes
                If f.Name.StartsWith(prefisso) Then Return f
            Next
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Fills selezione from the current selection or checks without raising Selezionato; the caller
    ''' reads selezione directly.
    ''' </summary>
    Public Sub selezionaPerDrop()
        On Error Resume Next
        If AdvTree1.SelectedNode IsNot Nothing Then
            Registra()
        End If
    End Sub
    ''' <summary>
    ''' Adds each opaque element under the root matching its TipoOpaca. The node Name packs
    ''' "O|Id|GUID|Codice", which AggiungiNodo later splits by position.
    ''' </summary>
    Private Sub ElencoOpache(cerca As Boolean)
        'popolo la lista di sinistra
        Dim n As DevComponents.AdvTree.Node, nf As DevComponents.AdvTree.Node


        Dim s As String = txtCerca.Text.ToLower

        For i As Integer = 0 To listaOpache.Count - 1
            If cerca = True AndAlso
                listaOpache(i).Nome.ToLower.Contains(s) = False Then
                Continue For
            End If
            Select Case listaOpache(i).TipoOpaca
                Case Archivi.Elementi.Opaca.E_TIPO.PARETE
                    n = AdvTree1.Nodes(0)
                Case Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
                    n = AdvTree1.Nodes(1)
                Case Archivi.Elementi.Opaca.E_TIPO.SOFFITTO
                    n = AdvTree1.Nodes(2)
                Case Archivi.Elementi.Opaca.E_TIPO.COPERTURA
                    n = AdvTree1.Nodes(3)
                Case Archivi.Elementi.Opaca.E_TIPO.PORTA
                    n = AdvTree1.Nodes(4)
                Case Archivi.Elementi.Opaca.E_TIPO.CASSONETTO
                    n = AdvTree1.Nodes(5)

            End Select

            nf = New DevComponents.AdvTree.Node(listaOpache(i).Nome)
            nf.CheckBoxVisible = True
            nf.Tag = listaOpache(i).Id
            nf.Name = String.Format("O|{0}|{1}|{2}", listaOpache(i).Id.ToString, listaOpache(i).GUID, listaOpache(i).Codice)
            nf.Cells.Add(New DevComponents.AdvTree.Cell(listaOpache(i).DisperdeVerso))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaOpache(i).SpessoreNonCalcolato, Strumenti.Formattazione.FormatSpessori)))
            ' The width and height columns show "-" for opaque elements, so IsNumeric fails in
            ' AggiungiNodo and those tuple values stay 0.
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaOpache(i).U, Strumenti.Formattazione.FormatU)))
            nf.Tooltip = nf.Text

            nf.Cells(1).StyleNormal = pStileVerso
            nf.Cells(2).StyleNormal = pStileNum
            nf.Cells(3).StyleNormal = pStileTratto
            nf.Cells(4).StyleNormal = pStileTratto
            nf.Cells(5).StyleNormal = pStileNum

            If listaOpache(i).Preferito Then
                nf.Image = My.Resources.FavoriteStar_16x16
                ' Favourites are marked by a star icon and a negated Id in Tag; plain entries keep
                ' a positive Id.
                nf.Tag = 0 - listaOpache(i).Id
            End If
            n.Nodes.Add(nf)
        Next
    End Sub
    ''' <summary>
    ''' Same layout as ElencoOpache but with prefix "X", which AggiungiNodo turns into type flag
    ''' "1".
    ''' </summary>
    Private Sub ElencoPrecalcolate(cerca As Boolean)
        'popolo la lista di sinistra
        Dim n As DevComponents.AdvTree.Node, nf As DevComponents.AdvTree.Node

        Dim s As String = txtCerca.Text.ToLower

        For i As Integer = 0 To listaPrecalcolate.Count - 1
            If cerca = True AndAlso
                listaPrecalcolate(i).Nome.ToLower.Contains(s) = False Then
                Continue For
            End If

            Select Case listaPrecalcolate(i).Tipo
                Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                    n = AdvTree1.Nodes(0)
                Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                    n = AdvTree1.Nodes(1)
                Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                    n = AdvTree1.Nodes(2)
                Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                    n = AdvTree1.Nodes(3)
                Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                    n = AdvTree1.Nodes(4)
                Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                    n = AdvTree1.Nodes(5)

            End Select

            nf = New DevComponents.AdvTree.Node(listaPrecalcolate(i).Nome)
            nf.CheckBoxVisible = True
            nf.Tag = listaPrecalcolate(i).Id
            nf.Name = String.Format("X|{0}|{1}|{2}", listaPrecalcolate(i).Id.ToString, listaPrecalcolate(i).GUID, listaPrecalcolate(i).Codice)
            nf.Cells.Add(New DevComponents.AdvTree.Cell(listaPrecalcolate(i).DisperdeVerso))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaPrecalcolate(i).Spessore, Strumenti.Formattazione.FormatSpessori)))
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaPrecalcolate(i).U, Strumenti.Formattazione.FormatU)))

            nf.Cells(1).StyleNormal = pStileVerso
            nf.Cells(2).StyleNormal = pStileNum
            nf.Cells(3).StyleNormal = pStileTratto
            nf.Cells(4).StyleNormal = pStileTratto
            nf.Cells(5).StyleNormal = pStileNum

            nf.Tooltip = nf.Text

            If listaPrecalcolate(i).Preferito Then
                nf.Image = My.Resources.FavoriteStar_16x16
                nf.Tag = 0 - listaPrecalcolate(i).Id
            End If


            n.Nodes.Add(nf)
        Next
    End Sub
    ''' <summary>
    ''' The window root is index 0 after pruning in windows-only mode and index 6 otherwise; here
    ''' column 2 is "-" and columns 3 and 4 carry the first geometry's width and height.
    ''' </summary>
    Private Sub ElencoFinestre(cerca As Boolean)
        'popolo la lista di sinistra
        Dim n As DevComponents.AdvTree.Node, nf As DevComponents.AdvTree.Node

        Dim s As String = txtCerca.Text.ToLower

        If soloFinestre Then
            n = AdvTree1.Nodes(0)
        Else
            n = AdvTree1.Nodes(6)
        End If

        For i As Integer = 0 To listaFinestre.Count - 1
            If cerca = True AndAlso
                listaFinestre(i).Nome.ToLower.Contains(s) = False Then
                Continue For
            End If
            nf = New DevComponents.AdvTree.Node(listaFinestre(i).Nome)
            nf.CheckBoxVisible = True
            nf.Tag = listaFinestre(i).Id
            nf.Name = String.Format("F|{0}|{1}|{2}", listaFinestre(i).Id.ToString, listaFinestre(i).GUID, listaFinestre(i).Codice)
            nf.Cells.Add(New DevComponents.AdvTree.Cell(listaFinestre(i).DisperdeVerso))
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaFinestre(i).primoGeometria.Larghezza, Strumenti.Formattazione.FormatU)))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaFinestre(i).primoGeometria.Altezza, Strumenti.Formattazione.FormatU)))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaFinestre(i).U, Strumenti.Formattazione.FormatU)))


            nf.Cells(1).StyleNormal = pStileVerso
            nf.Cells(2).StyleNormal = pStileTratto
            nf.Cells(3).StyleNormal = pStileNum
            nf.Cells(4).StyleNormal = pStileNum
            nf.Cells(5).StyleNormal = pStileNum

            nf.Tooltip = nf.Text

            If listaFinestre(i).Preferito Then
                nf.Image = My.Resources.FavoriteStar_16x16
                nf.Tag = 0 - listaFinestre(i).Id
            End If
            n.Nodes.Add(nf)
        Next
    End Sub
    ''' <summary>
    ''' Only called when soloFinestre is False, so root index 7 exists; only the last column carries
    ''' a value, PsiE.
    ''' </summary>
    Private Sub ElencoPontiTermici(cerca As Boolean)
        'popolo la lista di sinistra
        Dim n As DevComponents.AdvTree.Node, nf As DevComponents.AdvTree.Node

        Dim s As String = txtCerca.Text.ToLower

        n = AdvTree1.Nodes(7)

        For i As Integer = 0 To listaPonti.Count - 1
            If cerca = True AndAlso
                listaPonti(i).Nome.ToLower.Contains(s) = False Then
                Continue For
            End If
            nf = New DevComponents.AdvTree.Node(listaPonti(i).Nome)
            nf.CheckBoxVisible = True
            nf.Tag = listaPonti(i).Id
            nf.Name = String.Format("P|{0}|{1}|{2}", listaPonti(i).Id.ToString, listaPonti(i).GUID, listaPonti(i).Codice)
            nf.Cells.Add(New DevComponents.AdvTree.Cell(listaPonti(i).DisperdeVerso))
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            nf.Cells.Add(New DevComponents.AdvTree.Cell(Format(listaPonti(i).PsiE, Strumenti.Formattazione.FormatU)))


            nf.Cells(1).StyleNormal = pStileVerso
            nf.Cells(2).StyleNormal = pStileTratto
            nf.Cells(3).StyleNormal = pStileTratto
            nf.Cells(4).StyleNormal = pStileTratto
            nf.Cells(5).StyleNormal = pStileNum
            nf.Tooltip = nf.Text

            If listaPonti(i).Preferito Then
                nf.Image = My.Resources.FavoriteStar_16x16
                nf.Tag = 0 - listaPonti(i).Id
            End If
            n.Nodes.Add(nf)
        Next
    End Sub

    ''' <summary>
    ''' Data l'ampiezza della treeview e le larghezze delle colonne secondarie
    ''' calcolo per differenza la larghezza della prima e il contenuto viene
    ''' automaticamente troncato
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RicalcolaColonne()
        On Error Resume Next
        Dim larghezzafix As Integer

        For i As Integer = 1 To AdvTree1.Columns.Count - 1
            larghezzafix += AdvTree1.Columns(i).Width.Absolute
        Next

        larghezzafix = Me.AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - larghezzafix - 6

        If larghezzafix < 150 Then
            AdvTree1.Columns(0).Width.Absolute = 150
        Else
            AdvTree1.Columns(0).Width.Absolute = larghezzafix
        End If
    End Sub


    ''' <summary>
    ''' Checked nodes take priority. Only when none are checked does the selected node alone become
    ''' the selection, and then the loop below adds nothing.
    ''' </summary>
    Private Sub Registra()
        selezione = New List(Of Tuple(Of String, String, String, Double, Double, Double, Double))
        Dim n As DevComponents.AdvTree.Node
        If AdvTree1.CheckedNodes.Count = 0 AndAlso AdvTree1.SelectedNode IsNot Nothing Then
            n = AdvTree1.SelectedNode
            AggiungiNodo(n)
        End If

        For i As Integer = 0 To AdvTree1.CheckedNodes.Count - 1
            n = AdvTree1.CheckedNodes(i)
            AggiungiNodo(n)
        Next

    End Sub
    Private Sub AggiungiNodo(n As DevComponents.AdvTree.Node)
        ' Category roots (Name starting "&") and a missing node add nothing, so checking a
        ' category row does not add it to selezione.
        If n Is Nothing OrElse n.Name.StartsWith("&") Then Exit Sub
        Dim individuazione As String, sp, l, a, e As Double, tipoStruttura As String
        If n.Name.StartsWith("X") Then
            tipoStruttura = "1"
        Else
            tipoStruttura = "0"
        End If
        ' Example: Name "X|12|g|c" with a direction cell "Est" gives "g|c|Est|12|1".
        individuazione = n.Name.Split("|"c)(2) & "|" & n.Name.Split("|"c)(3) & "|" & n.Cells(1).Text & "|" & n.Name.Split("|"c)(1) & "|" & tipoStruttura
        'sp, l, a, psie
        l = 0.0 : a = 0.0 : sp = 0.0 : e = 0.0
        ' Numbers are read back from the formatted cell text with IsNumeric and CDbl, so they
        ' carry only the precision the display format kept.
        If IsNumeric(n.Cells(2).Text) Then sp = CDbl(n.Cells(2).Text)
        If IsNumeric(n.Cells(3).Text) Then l = CDbl(n.Cells(3).Text)
        If IsNumeric(n.Cells(4).Text) Then a = CDbl(n.Cells(4).Text)
        If IsNumeric(n.Cells(5).Text) Then e = CDbl(n.Cells(5).Text)

        ' The first item is the parent's caption, for example "Parete", so the category is the
        ' root the node was placed under.
        Dim st As New Tuple(Of String, String, String, Double, Double, Double, Double)(n.Parent.Text, n.Text, individuazione, sp, l, a, e)

        selezione.Add(st)
    End Sub
    Public Sub ConcludiSelezione()
        On Error Resume Next
        Registra()
        If selezione.Count > 0 Then
            RaiseEvent Selezionato(Me, New EventArgs)
        Else
            ' An empty selection shows a hint instead of raising the event.
            MsgBox("Usa la spunta per selezionare le strutture che vuoi trasferire", MsgBoxStyle.Information, "TERMOLOG")
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. The database is read only while all four collections are still
    ''' empty, so a later run reuses what is already loaded.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        If nomedb = "" Then
            nomedb = Strumenti.Programma.Nome_db
        End If
        If listaOpache.Count = 0 AndAlso listaFinestre.Count = 0 AndAlso listaPonti.Count = 0 AndAlso listaPrecalcolate.Count = 0 Then
            listaOpache.RetrieveFromDBEasy(nomedb)
            listaFinestre.RetrieveFromDBEasy(nomedb)
            listaPonti.RetrieveFromDBFast(nomedb)
            ' The precalculated list is requested with -1 converted to the type enum and Nothing
            ' as the last argument, as shown.
            listaPrecalcolate.RetrieveFromDBFast(nomedb, CType(-1, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA), Nothing)
        End If


    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the thread that started it, so Aggiorna can touch the
    ''' controls here.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Keeps the first column filling the remaining width as the control is resized.
    ''' </summary>
    Private Sub ctrSelettoreStrutture_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        RicalcolaColonne()
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click, Panel1.Click
        ConcludiSelezione()
    End Sub

    ''' <summary>
    ''' Every keystroke rebuilds the whole tree with the current filter text.
    ''' </summary>
    Private Sub txtCerca_TextChanged(sender As Object, e As EventArgs) Handles txtCerca.TextChanged
        Aggiorna()
    End Sub
End Class
