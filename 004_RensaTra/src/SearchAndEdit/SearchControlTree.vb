' Shows search results in a tree and keeps the user's view across searches. Ricerca saves the
' selected node and the expanded nodes, then clears the tree and calls RicercaNodi to refill it.
' After that it expands and reselects nodes by matching names. Derived classes override the
' overridable members to fill the nodes, set the columns, map a node to an ID or DataRow, and
' react to selection and expansion. Tree events are passed on to those members, and a double click
' raises the base control's element event.
Imports System.Collections.Generic
Imports System.Data
Imports DevComponents.AdvTree
Imports RensaTra.HelperUserControl
Imports RensaTra.UserControls

Namespace SearchAndEdit
Public Class SearchControlTree
    Inherits SearchControlBase

    Protected Const IMAGE_FOLDER As Integer = 0
    Protected Const IMAGE_FOLDER_OPEN As Integer = 1
    Protected Const IMAGE_FOLDER_OPEN_RICERCA As Integer = 1
    Protected Const IMAGE_PUNTO_VERDE As Integer = 2

#Region "costruttore"

    Protected Sub New()
        InitializeComponent()

        GraficaVisible = False
    End Sub


    ''' <summary>
    ''' The columns are cleared and built again on every resize, so InitColonneAlbero can size them
    ''' to the current width.
    ''' </summary>
    Private Sub SearchControlTree_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Not TreeRicerca Is Nothing Then
            TreeRicerca.Columns.Clear()
            InitColonneAlbero(TreeRicerca.Columns)
        End If
    End Sub


#End Region

    ''' <summary>
    ''' The view is kept only through node Name values, so RicercaNodi must give the same names to
    ''' the same items on each rebuild.
    ''' </summary>
    Protected Overrides Sub Ricerca(Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)
        TreeRicerca.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim nomeNodoSelezionato As String = ""
        If Not TreeRicerca.SelectedNode Is Nothing Then nomeNodoSelezionato = TreeRicerca.SelectedNode.Name

        'memorizzo i nodi espansi prima di ricercare la gerarchia
        Dim NodiEspansi As New List(Of String)
        Dim nLevel As Node
        Dim nLevel2 As Node

        ' Only the first two levels are scanned, so expanded nodes deeper than that are collapsed
        ' after a new search.
        For i As Integer = 0 To TreeRicerca.Nodes.Count - 1
            nLevel = TreeRicerca.Nodes(i)
            If nLevel.Expanded Then NodiEspansi.Add(nLevel.Name)
            For j As Integer = 0 To nLevel.Nodes.Count - 1
                nLevel2 = nLevel.Nodes(j)
                If nLevel2.Expanded Then NodiEspansi.Add(nLevel2.Name)
            Next
        Next

        TreeRicerca.Nodes.Clear()
        TreeRicerca.BeginUpdate()
        Try

        ' Derived classes fill the emptied collection here; the base RicercaNodi adds nothing.
        Me.RicercaNodi(TreeRicerca.Nodes, campoRicerca, mostraPreferiti, ordineIndex)

        TreeRicerca.HideSelection = False

        'espando i nodi che erano aperti in base alla ricerca precedente
        For Each strNodiEsp As String In NodiEspansi
            ' Names are matched across all levels of the rebuilt tree; a name that no longer
            ' appears is skipped.
            nLevel = TreeRicerca.FindNodeByName(strNodiEsp)
            If nLevel Is Nothing Then Continue For
            nLevel.Expand()
        Next

        If nomeNodoSelezionato <> "" Then
            'riseleziono il nodo precedentemente selezionato
            Dim nod As Node = TreeRicerca.FindNodeByName(nomeNodoSelezionato)
            If Not nod Is Nothing Then
                TreeRicerca.SelectedNode = nod
                nod.EnsureVisible()
            End If
        End If

        Finally
        ' EndUpdate and the cursor reset sit in Finally, so the tree repaints and the wait cursor
        ' clears even if RicercaNodi throws.
        TreeRicerca.EndUpdate()
        TreeRicerca.Cursor = System.Windows.Forms.Cursors.Default
        End Try
        Me.PanelFloat.Visible = False
    End Sub

    ''' <summary>
    ''' Returns -1 unless a derived class overrides GetIDElementoNodo; the node passed in may be
    ''' Nothing when nothing is selected.
    ''' </summary>
    Public Overrides Function GetIDElementoSelezionato() As Integer
        Return Me.GetIDElementoNodo(TreeRicerca.SelectedNode)
    End Function

    Public Overrides Function GetDataRowElementoSelezionato() As DataRow
        Return Me.GetDataRowElementoNodo(TreeRicerca.SelectedNode)
    End Function

    Protected Overrides Sub InitPannelloRicerca()
        If Not TreeRicerca Is Nothing Then
            HelperDevComponent.InitAdvTree(TreeRicerca)
            TreeRicerca.Columns.Clear()
            Me.InitColonneAlbero(TreeRicerca.Columns)
        End If
    End Sub

    ''' <summary>
    ''' The menu is attached only when AbilitaContextMenu is set; otherwise the tree keeps its
    ''' current menu.
    ''' </summary>
    Public Overrides Sub SetContextMenu(ByRef menu As ContextMenuStrip)
        If Me.AbilitaContextMenu Then
            Me.TreeRicerca.ContextMenuStrip = menu
        End If
    End Sub


#Region "metodi astratti da sovrascrivere"

    Public Sub nascondiBordi()
        TreeRicerca.BackgroundStyle.Class = ""
    End Sub

    ''' <summary>
    ''' Esegue la ricerca in base al testo nella griglia interna e alle opzioni impostate dall'utente
    ''' </summary>
    ''' <remarks></remarks>
    ''' <param name="campoRicerca"> </param>
    Protected Overridable Sub RicercaNodi(ByRef nodesCollection As DevComponents.AdvTree.NodeCollection, Optional ByVal campoRicerca As String = "", Optional ByVal mostraPreferiti As Boolean = False, Optional ByVal ordineIndex As Integer = -1)

    End Sub

    ''' <summary>
    ''' Overrides should handle a Nothing node, because GetIDElementoSelezionato passes SelectedNode
    ''' as it is.
    ''' </summary>
    Protected Overridable Function GetIDElementoNodo(ByVal nodo As Node) As Integer
        Return -1
    End Function

    Protected Overridable Function GetDataRowElementoNodo(ByVal nodo As Node) As DataRow
        Return Nothing
    End Function

    ''' <summary>
    ''' Sovrascrivere per specificare cosa deve accadere quando viene selezionato un nodo dell'albero
    ''' </summary>
    ''' <param name="nodo"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub OnAfterNodeSelect(ByVal nodo As Node)

    End Sub

    ''' <summary>
    ''' Sovrascrivere per specificare cosa deve accadere quando viene richiesta l'espansione di un nodo dell'albero
    ''' </summary>
    ''' <param name="nodo"></param>
    ''' <remarks></remarks>
    Protected Overridable Function OnBeforeExpandNode(ByVal nodo As Node) As Boolean
        ' The default False lets every node expand, because the result becomes e.Cancel in
        ' AdvTree_BeforeExpand.
        Return False
    End Function

    ''' <summary>
    ''' Inizializza le colonne dell'albero
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overridable Sub InitColonneAlbero(ByRef Colonne As ColumnHeaderCollection)

    End Sub

#End Region

    Private Sub AdvTree_BeforeExpand(sender As Object, e As AdvTreeNodeCancelEventArgs) Handles TreeRicerca.BeforeExpand
        ' A True result from the override cancels the expansion.
        e.Cancel = Me.OnBeforeExpandNode(e.Node)
    End Sub

    Private Sub AdvTree_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles TreeRicerca.AfterNodeSelect
        Me.OnAfterNodeSelect(e.Node)
    End Sub

    Private Sub AdvTree_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TreeRicerca.MouseDoubleClick
        Me.RaiseEleElementoDoubleClick()
    End Sub

    Private Sub TreeRicerca_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeRicerca.KeyDown
        ' Keys pressed in the tree are passed to this control's OnKeyDown, so handlers of the
        ' control's KeyDown event see them.
        MyBase.OnKeyDown(e)
    End Sub

#Region "metodi di supporto per classi derivate"

    Protected Function GetNodo(ByVal nomeNodo As String) As Node
        Try
            ' Find searches every level. When no node has the name, the empty result makes
            ' indexing throw, and the Catch turns that into Nothing.
            Return TreeRicerca.Nodes.Find(nomeNodo, True)(0)
        Catch
            Return Nothing
        End Try
    End Function

#End Region
End Class
End Namespace
