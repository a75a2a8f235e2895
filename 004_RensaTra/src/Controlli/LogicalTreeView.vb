Imports DevComponents.AdvTree

Namespace Controlli

    ''' <summary>
    ''' Albero dei pannelli (Albero) con la barra di ricerca: Ins/Canc/Invio/doppio clic chiedono Nuovo, Elimina e
    ''' Modifica quando abilitati; ReLoad svuota l'albero perché chi eredita lo riempia.
    ''' </summary>
    Public Class LogicalTreeView
        Inherits LogicalUserControl

        Public Enum TIPO_CHECK
            No
            Normale
        End Enum

        Public Event Nuovo As EventHandler
        Public Event Modifica As EventHandler
        Public Event Elimina As EventHandler
        Public Event SelectedNodeChanging(ByVal sender As Object, ByVal e As AdvTreeNodeCancelEventArgs)
        Public Event SelectedNodeChanged(ByVal sender As Object, ByVal Nodo As Node)

        Public ReadOnly Property Albero As New AdvTree With {.Dock = DockStyle.Fill, .HideSelection = False}
        Public ReadOnly Property ToolStrip As New LogicalToolStrip With {.Dock = DockStyle.Top}
        Public ReadOnly Property StyleFar As New DevComponents.DotNetBar.ElementStyle
        Public Property DoppioClickModifica As Boolean = True
        Public Property InvioModifica As Boolean = True
        Public Property CancElimina As Boolean = True
        Public Property InsNuovo As Boolean = True
        Public Property AllowInternalDrop As Boolean
        Private _check As TIPO_CHECK

        Public Sub New()
            Controls.Add(Albero)
            Controls.Add(ToolStrip)
            AddHandler Albero.BeforeNodeSelect, Sub(s, e) RaiseEvent SelectedNodeChanging(Me, e)
            AddHandler Albero.AfterNodeSelect, Sub(s, e) RaiseEvent SelectedNodeChanged(Me, e.Node)
            AddHandler Albero.KeyDown, AddressOf Albero_KeyDown
            AddHandler Albero.NodeDoubleClick, Sub() If DoppioClickModifica Then RaiseEvent Modifica(Me, EventArgs.Empty)
        End Sub

        Private Sub Albero_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Insert AndAlso InsNuovo Then
                RaiseEvent Nuovo(Me, EventArgs.Empty)
            ElseIf e.KeyCode = Keys.Delete AndAlso CancElimina Then
                RaiseEvent Elimina(Me, EventArgs.Empty)
            ElseIf e.KeyCode = Keys.Enter AndAlso InvioModifica Then
                RaiseEvent Modifica(Me, EventArgs.Empty)
            End If
        End Sub

        Protected Overrides Sub ReLoad()
            Albero.Nodes.Clear()
        End Sub

        Public Property ToolStripVisible As Boolean
            Get
                Return ToolStrip.Visible
            End Get
            Set(value As Boolean)
                ToolStrip.Visible = value
            End Set
        End Property

        Public Property RicercaVisible As Boolean
            Get
                Return ToolStrip.AbilitaRicerca
            End Get
            Set(value As Boolean)
                ToolStrip.AbilitaRicerca = value
            End Set
        End Property

        Public Property ModalitàCheckBox As TIPO_CHECK
            Get
                Return _check
            End Get
            Set(value As TIPO_CHECK)
                _check = value
                Albero.CheckBoxes = (value = TIPO_CHECK.Normale)
            End Set
        End Property

        Public ReadOnly Property Nodes As NodeCollection
            Get
                Return Albero.Nodes
            End Get
        End Property

        Public ReadOnly Property SelectedNode As Node
            Get
                Return Albero.SelectedNode
            End Get
        End Property

        Public ReadOnly Property CheckedNodes As List(Of Node)
            Get
                Return Albero.CheckedNodes
            End Get
        End Property

        Public Sub BeginUpdate()
            Albero.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            Albero.EndUpdate()
        End Sub

        Public Sub ExpandAll()
            Albero.ExpandAll()
        End Sub

        Public Sub CheckAll()
            Spunta(Nodes, True)
        End Sub

        Public Sub DeCheckAll()
            Spunta(Nodes, False)
        End Sub

        Private Shared Sub Spunta(ByVal nodi As NodeCollection, ByVal valore As Boolean)
            For Each n As Node In nodi
                n.Checked = valore
                Spunta(n.Nodes, valore)
            Next
        End Sub

        ''' <summary>Sposta il nodo prima del fratello che lo precede.</summary>
        Public Sub MoveUp(ByVal n As Node)
            Sposta(n, -1)
        End Sub

        ''' <summary>Sposta il nodo dopo il fratello che lo segue.</summary>
        Public Sub MoveDown(ByVal n As Node)
            Sposta(n, 1)
        End Sub

        Private Sub Sposta(ByVal n As Node, ByVal passo As Integer)
            Dim fratelli As NodeCollection = If(n.Parent Is Nothing, Nodes, DirectCast(n.Parent, Node).Nodes)
            Dim i As Integer = n.Index + passo
            If i < 0 OrElse i >= fratelli.Count Then Exit Sub
            fratelli.Remove(n)
            fratelli.Insert(i, n)
            Albero.SelectedNode = n
        End Sub


        ''' <summary>Selects the selected node again: SelectedNodeChanged is raised once more for it.</summary>
        Public Sub RiselezionaNodo()
            Dim n As Node = SelectedNode
            If n IsNot Nothing Then RaiseEvent SelectedNodeChanged(Me, n)
        End Sub
    End Class

End Namespace
