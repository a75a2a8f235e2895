' Stand-in for LOGICAL_Controlli.STR.ctrVociListino: the items of a price list of the STR cloud as a tree (chapters and
' their items, a node's Tag the Prodotto), searchable, items dragged out as DevComponents.AdvTree.Node.
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.Classi
Imports DevComponents.AdvTree

Namespace STR
    Public Class ctrVociListino
        Inherits UserControl

        Public Event VoceSelected()
        Public Event VoceModifica()
        Public Event CaricamentoTerminato()
        Public Event CaricaTuttoTerminato()

        Private WithEvents albero As New AdvTree With {.Dock = DockStyle.Fill, .HideSelection = False}
        Private pIdListino, pTipo As String
        Private pTutte As Prodotti
        Private pCodici As Boolean = True

        Public Sub New()
            Controls.Add(albero)
        End Sub

        Public ReadOnly Property VoceSelezionata As Prodotto
            Get
                Return If(albero.SelectedNode Is Nothing, Nothing, TryCast(albero.SelectedNode.Tag, Prodotto))
            End Get
        End Property

        Public Sub New_Load(ByVal idListino As String, ByVal tipo As String)
            pIdListino = idListino
            pTipo = tipo
            pTutte = Nothing
            Mostra(clCPM.TutteVociListino(idListino, tipo), True)
            RaiseEvent CaricamentoTerminato()
        End Sub

        ''' <summary>Loads every item of the list, then shows those matching testo.</summary>
        Public Sub CaricaListinoECerca(ByVal testo As String)
            pTutte = clCPM.VociListino(pIdListino, pTipo, "")
            cerca(testo)
            RaiseEvent CaricaTuttoTerminato()
        End Sub

        ''' <summary>Shows the priced items whose code or description holds testo (all of them for "").</summary>
        Public Sub cerca(ByVal testo As String)
            If pTutte Is Nothing Then pTutte = clCPM.VociListino(pIdListino, pTipo, "")
            Dim t As String = testo.ToLower
            Dim trovate As New Prodotti
            trovate.AddRange(pTutte.Where(Function(v) Not v.haFiglie AndAlso ((v.Codice & "").ToLower.Contains(t) OrElse (v.Descrizione & "").ToLower.Contains(t))))
            Mostra(trovate, False)
        End Sub

        Public Sub mostraCodici()
            pCodici = True
            Rinomina(albero.Nodes)
        End Sub

        Public Sub nascondiCodici()
            pCodici = False
            Rinomina(albero.Nodes)
        End Sub

        Private Sub Mostra(ByVal voci As Prodotti, ByVal figli As Boolean)
            albero.BeginUpdate()
            albero.Nodes.Clear()
            If voci IsNot Nothing Then
                For Each v As Prodotto In voci
                    albero.Nodes.Add(Nodo(v, figli))
                Next
            End If
            albero.EndUpdate()
        End Sub

        Private Function Nodo(ByVal v As Prodotto, ByVal figli As Boolean) As Node
            Dim n As New Node With {.Text = Testo(v), .Tag = v}
            If figli AndAlso v.haFiglie Then
                For Each f As Prodotto In clCPM.dammiFigli(v.ID)
                    n.Nodes.Add(Nodo(f, True))
                Next
            End If
            Return n
        End Function

        Private Function Testo(ByVal v As Prodotto) As String
            Return If(pCodici, v.Codice & " - ", "") & v.Descrizione
        End Function

        Private Sub Rinomina(ByVal nodi As NodeCollection)
            For Each n As Node In nodi
                n.Text = Testo(CType(n.Tag, Prodotto))
                Rinomina(n.Nodes)
            Next
        End Sub

        Private Sub albero_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles albero.AfterSelect
            RaiseEvent VoceSelected()
        End Sub

        Private Sub albero_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles albero.NodeMouseDoubleClick
            RaiseEvent VoceModifica()
        End Sub

        Private Sub albero_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles albero.ItemDrag
            albero.DoDragDrop(e.Item, DragDropEffects.Copy)
        End Sub
    End Class
End Namespace
