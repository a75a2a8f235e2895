' Builds and maintains a tree of the sections in the current practice archive, with a second
' column showing each active section's completion percentage. Init_Controllo configures the tree
' and hooks BeforeExpand, and ReLoad calls Mostra, which adds an optional principal node and then
' attaches the sections ordered by level. Inactive sections are greyed out, unselectable and kept
' collapsed: SetAttivo applies this and Nodo_BeforeExpand cancels their expansion. AggiornaNodo
' and AggiornaNodi re-read sections from the archive to refresh styles and percentages, and
' MoveNext/MovePrev step the selection through visible selectable nodes.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports LOGICAL_ControlliBase.Controlli
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Strumenti

Public Class ctrTreePratica
    Inherits LogicalTreeView

    ''' <summary>
    ''' Returns the first node found at any depth for the given id, or Nothing when the tree is
    ''' empty or nothing matches.
    ''' </summary>
    Private ReadOnly Property NodoProtocollo(ByVal id As Integer) As Node
        Get
            If Nodes.Count > 0 Then
                Dim arr() As Node = Nodes.Find(id, True)
                If arr.Count > 0 Then Return arr(0)
            End If
            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' Turns off editing, toolbar, search and drag so the control serves only for navigation.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        RegistraModifiche = False
        ToolStripVisible = False
        RicercaVisible = False
        DoppioClickModifica = False
        InvioModifica = False
        CancElimina = False
        InsNuovo = False

        AllowDrop = False
        AllowInternalDrop = False

        Albero.Font = clFont.FontStandard(9)
        Albero.BackColor = CostantiColori.GRIGIO_CHIARISSIMO
        Albero.BackgroundStyle.BackColor = Albero.BackColor
        Albero.BackgroundStyle.BackColor2 = Albero.BackColor

        Albero.Indent = 8
        Albero.ExpandButtonType = eExpandButtonType.Simple
        Albero.NodeSpacing = 6
        Albero.NodesConnector.LineWidth = 0
        Albero.NodeHorizontalSpacing = 2

        Albero.SelectionFocusAware = False

        'Aggiungo le colonne
        Albero.Columns.Clear()
        ' The first column stretches to hold the section name. The second autosizes for the status
        ' text that SetAttivo writes into each node's Cells(1). Headers stay hidden.
        Dim c As New ColumnHeader
        c.Text = "Nome"
        c.StretchToFill = True
        Albero.Columns.Add(c)
        c = New ColumnHeader
        c.Text = "Stato"
        c.Width.AutoSize = True
        Albero.Columns.Add(c)
        Albero.ColumnsVisible = False

        Albero.GridColumnLines = False
        Albero.GridRowLines = False

        StyleFar.TextColor = CostantiColori.NERO_INTERFACCIA_CHIARO
        StyleFar.Font = Albero.Font
        ' Children are refreshed lazily when a node opens, and hidden nodes are blocked from
        ' opening.
        AddHandler Albero.BeforeExpand, AddressOf Nodo_BeforeExpand
    End Sub

    Public Overloads Sub New_Load(Optional mantieniSelezione As Boolean = False)
        ' The selection is captured before the base reload rebuilds the nodes, then found again by
        ' Name. Without keeping the selection, the first root is chosen, which requires at least
        ' one node.
        Dim n As Node = SelectedNode
        MyBase.New_Load()
        If mantieniSelezione Then
            Dim selezionato As Node = If(n Is Nothing, Nothing, Albero.FindNodeByName(n.Name))
            If selezionato IsNot Nothing Then
                Albero.SelectedNode = selezionato
                SelectedNode.EnsureVisible()
            End If
        Else
            Albero.SelectedNode = Albero.Nodes(0)
        End If
    End Sub

    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        Mostra()
    End Sub

    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Private Sub Mostra()
        BeginUpdate()
        Try
            ' Ordering by Livello makes every parent node exist before its children look it up. A
            ' child whose parent node is not found is silently left out.
            Dim l As IQueryable(Of Sezione) = clPratica.Archivio.Sezioni.AsQueryable.OrderBy(Function(x) x.Livello).ThenBy(Function(x) x.Codice)

            'Devo creare il nodo primario della sezione principale
            Dim nuovoNodo As Node
            ' The principal node appears only when the practice has a CompilazioneSezione.
            If clPratica.Archivio.Pratica.CompilazioneSezione IsNot Nothing Then
                nuovoNodo = CreaNodoPrincipale()
                Nodes.Add(nuovoNodo)
            End If

            For Each sez In l
                nuovoNodo = CreaNodoSezione(sez)

                If sez.Livello = 1 Then
                    Nodes.Add(nuovoNodo)
                Else
                    ' Resolves the parent section from sez.Padre and then locates the node built
                    ' for that section's ID.
                    Dim padre As Node = NodoProtocollo(clPratica.Archivio.Sezioni.Find(sez.Padre).ID)
                    If padre IsNot Nothing Then padre.Nodes.Add(nuovoNodo)
                End If
            Next
        Catch ex As Exception
            ' After an error the partly built tree stays as it is, and EndUpdate still runs below.
            LogWriter.Log.WriteException(ex)
        End Try
        EndUpdate()
        CollapseDisattivati()
    End Sub

    Private Sub CollapseDisattivati()
        On Error Resume Next
        CollapseDisattivati(Nodes)
    End Sub

    ''' <summary>
    ''' A node with a hidden expand button has its whole subtree collapsed and is not descended
    ''' into. Other nodes with children are walked recursively. Errors are skipped silently.
    ''' </summary>
    Private Sub CollapseDisattivati(ByRef nodes As NodeCollection)
        On Error Resume Next
        Dim iter As IEnumerator = nodes.GetEnumerator
        Dim n As Node
        While iter.MoveNext
            n = iter.Current
            If n.ExpandVisibility = eNodeExpandVisibility.Hidden Then
                n.CollapseAll()
            Else
                If n.Nodes.Count > 0 Then
                    CollapseDisattivati(n.Nodes)
                End If
            End If
        End While
        ' The enumerator is disposed by hand because a While loop replaces For Each.
        If TypeOf (iter) Is IDisposable Then
            TryCast(iter, IDisposable).Dispose()
        End If
    End Sub

    Private Function CreaNodoSezione(sezione As Sezione) As Node
        ' Tag holds the level, and Name encodes the section ID that AggiornaNodo later reads back
        ' through ctrPratica.GetIDNodo.
        Dim nuovoNodo As New Node With {
            .Tag = sezione.Livello,
            .Name = ctrPratica.CreaNomeNodo(sezione.ID),
            .Text = $"{sezione.Codice} · {sezione.Nome}"
        }
        ' Index 1 is the status cell, which SetAttivo requires.
        nuovoNodo.Cells.Add(New Cell(" ", StyleFar))

        SistemaStile(nuovoNodo, sezione)
        SetAttivo(nuovoNodo, sezione)

        Return nuovoNodo
    End Function

    Private Function CreaNodoPrincipale() As Node
        ' Unlike section nodes, this node gets no status cell and no active-state handling.
        Dim nuovoNodo As New Node With {
            .Tag = 0,
            .Name = "0",
            .Text = "1 · Impianti e luoghi di installazione",
            .Style = New ElementStyle(ForeColor) With {
                .Font = clFont.FontStandard(12),
                .WordWrap = True
            }
        }
        Return nuovoNodo
    End Function

    Public Sub AggiornaNodi()
        AggiornaNodi(Nodes)
    End Sub

    Private Sub AggiornaNodi(ByRef nodes As NodeCollection)
        ' Recursion enters only expanded, non-hidden nodes. Collapsed children are refreshed later
        ' by Nodo_BeforeExpand when they open.
        For Each n As Node In nodes
            AggiornaNodo(n, False)
            If n.ExpandVisibility = eNodeExpandVisibility.Hidden Then
            ElseIf n.Nodes.Count > 0 AndAlso n.Expanded Then
                AggiornaNodi(n.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' With anchePadre set, the call walks up through each Parent and stops at the root, where
    ''' Parent is Nothing. Nodes whose ID has no section, such as the principal node, are left
    ''' untouched.
    ''' </summary>
    Public Sub AggiornaNodo(ByRef n As Node, anchePadre As Boolean)
        If n Is Nothing Then Exit Sub
        Dim idNodo As Integer = ctrPratica.GetIDNodo(n)
        Dim sezione As Sezione = clPratica.Archivio.Sezioni.Find(idNodo)
        If sezione Is Nothing Then Exit Sub

        SistemaStile(n, sezione)
        SetAttivo(n, sezione)

        If anchePadre Then
            AggiornaNodo(n.Parent, True)
        End If
    End Sub

    ''' <summary>
    ''' Active sections use the control's ForeColor and inactive ones dark grey. Level 1 gets a 12pt
    ''' font and deeper levels 9pt.
    ''' </summary>
    Public Sub SistemaStile(ByRef n As Node, sezione As Sezione)
        If sezione.Attiva Then
            n.Style = New ElementStyle(ForeColor)
        Else
            n.Style = New ElementStyle(CostantiColori.GRIGIO_SCURO)
        End If
        If sezione.Livello = 1 Then
            n.Style.Font = clFont.FontStandard(12)
        Else
            n.Style.Font = clFont.FontStandard(9)
        End If
        n.Style.WordWrap = True
    End Sub

    ''' <summary>Imposta se un nodo è attivo o meno</summary>
    Private Sub SetAttivo(ByRef n As Node, sezione As Sezione)
        With n
            'bug TreeView - senza questo trick, non funziona
            .Selectable = sezione.Attiva
            If sezione.Attiva Then
                .ExpandVisibility = eNodeExpandVisibility.Auto
            Else
                ' The node is collapsed before its expand button is hidden, so no open subtree
                ' stays visible under an inactive section.
                .CollapseAll()
                .ExpandVisibility = eNodeExpandVisibility.Hidden
            End If
        End With

        Dim c As Cell = n.Cells(1)
        If sezione.Attiva Then
            Dim percentuale As Single = sezione.PercentualeCompletamento(clPratica.Archivio.Sezioni)
            ' For example, 66.6 is rounded to 67 and shown as "67%".
            c.Text = CStr(Math.Round(percentuale, 0)) & "%"
            If percentuale > 0 Then
                c.Tooltip = "Compilazione completata al " & c.Text
            Else
                c.Tooltip = "Sezione da compilare"
            End If
        Else
            c.Text = String.Empty
            c.Tooltip = "Non pertinente"
        End If
        c = Nothing
    End Sub

    ''' <summary>
    ''' Each node passed is expanded first, so the walk descends into children. Unselectable nodes
    ''' are skipped. Running off the end wraps to the first root. The loop stops once the selection
    ''' differs from the starting node.
    ''' </summary>
    Public Sub MoveNext()
        If SelectedNode Is Nothing Then Exit Sub
        Dim start As Node = SelectedNode
        Dim n As Node = SelectedNode
        Do While True
            n.Expand()
            n = n.NextVisibleNode
            If n Is Nothing Then
                Albero.SelectedNode = Nodes(0)
                Exit Do
            Else
                If n.Selectable Then
                    Albero.SelectedNode = n
                    If Albero.SelectedNode IsNot start Then Exit Do
                End If
            End If
        Loop
        SelectedNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Unlike MoveNext, nothing is expanded on the way back. With no earlier node, the selection
    ''' falls back to the first root.
    ''' </summary>
    Public Sub MovePrev()
        If SelectedNode Is Nothing Then Exit Sub
        Dim start As Node = SelectedNode
        Dim n As Node = SelectedNode
        Do While True
            n = n.PrevVisibleNode
            If n Is Nothing Then
                Albero.SelectedNode = Nodes(0)
                Exit Do
            Else
                If n.Selectable Then
                    Albero.SelectedNode = n
                    If Albero.SelectedNode IsNot start Then Exit Do
                End If
            End If
        Loop
        SelectedNode.EnsureVisible()
    End Sub

    Private Sub Nodo_BeforeExpand(sender As Object, e As AdvTreeNodeCancelEventArgs)
        If e.Node Is Nothing Then Exit Sub
        ' Hidden nodes are inactive, so cancelling here keeps them collapsed even when opened by
        ' keyboard or code.
        If e.Node.ExpandVisibility = eNodeExpandVisibility.Hidden Then
            e.Cancel = True
        Else
            'Aggiorno i nodi contenuti in questo
            AggiornaNodi(e.Node.Nodes)
        End If
    End Sub

End Class
