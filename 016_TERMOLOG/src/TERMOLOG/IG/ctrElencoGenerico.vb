' Shows a set of elements either as a flat ListView or as an AdvTree, and turns toolbar,
' context-menu and double-click actions into events that carry the selected element as a
' "name;tag" string. The host sets ViewStyle, fills Elementi for the list or Nodi for the tree,
' then calls New_Load, which rebuilds and shows only the matching view. Menu items and the node
' double-click are routed through the toolbar buttons, so the same checks apply to every path.
' Setting AdvTree1.Tag to "A" marks a programmatic selection change, so AfterNodeSelect raises no
' event while the code itself moves or clears the selection.
Imports TERMOLOG.Archivi
Imports DevComponents.AdvTree

Namespace TERMOLOG.IG
Public Class ctrElencoGenerico
    ''' <summary>
    ''' Every element event passes the string built by GetOggetto, or an empty string when nothing
    ''' could be selected.
    ''' </summary>
    Public Event ElementoSelezionato(ByVal sender As Object, ByVal elemento As String)

    Public Event ElementoCancellato(ByVal sender As Object, ByVal elemento As String)

    Public Event ElementoNuovo(ByVal sender As Object, ByVal elemento As String)

    Public Event ElementoModificato(ByVal sender As Object, ByVal elemento As String)

    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)

    Public Event Expanded(ByVal sender As Object, ByVal elemento As String)

    Public Event Collapsed(ByVal sender As Object, ByVal elemento As String)

    Public Enum E_VIEWSYTLE
        LISTA = 0
        ALBERO = 1
    End Enum

    Public Property Modificato() As Boolean

    ''' <summary>
    ''' Used only in list mode: Item1 becomes the item text and Item2 is stored in the item's Tag,
    ''' which GetOggetto appends after the semicolon.
    ''' </summary>
    Public Property Elementi() As List(Of Tuple(Of String, String)) = New List(Of Tuple(Of String, String))

    ''' <summary>
    ''' Used only in tree mode and has no initial value, so it must be assigned before New_Load;
    ''' otherwise the error in AggiornaAlbero is skipped and the tree stays empty.
    ''' </summary>
    Public Property Nodi() As List(Of Node)

    Private pViewStyle As E_VIEWSYTLE = E_VIEWSYTLE.LISTA

    ''' <summary>
    ''' Changing the style does not redraw anything; New_Load must be called afterwards.
    ''' </summary>
    Public Property ViewStyle() As E_VIEWSYTLE
        Get
            Return pViewStyle
        End Get
        Set(value As E_VIEWSYTLE)
            pViewStyle = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    ''' <summary>
    ''' PerformClick reuses the button handlers, so menu actions get the same selection checks.
    ''' </summary>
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

    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        btnModifica.PerformClick()
    End Sub

    Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        ' The expanded node is selected first so that GetOggetto reports it; this selection can
        ' raise ElementoSelezionato before Expanded.
        AdvTree1.SelectedNode = e.Node
        RaiseEvent Expanded(Me, GetOggetto)
    End Sub

    Private Sub AdvTree1_AfterCollapse(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        AdvTree1.SelectedNode = e.Node
        RaiseEvent Collapsed(Me, GetOggetto)
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        If ViewStyle = E_VIEWSYTLE.LISTA Then Exit Sub
        ' "A" means the code, not the user, is changing the selection, so no event is raised.
        If AdvTree1.Tag = "A" Then Exit Sub

        RaiseEvent ElementoSelezionato(Me, GetOggetto)
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click

        Dim strElement As String

        strElement = GetOggetto()

        ' "New" needs only some selection; an empty string means no item, or an error while
        ' reading it, and shows a message instead.
        If strElement <> "" Then
            RaiseEvent ElementoNuovo(Me, strElement)
        Else
            MsgBox(My.Resources.String1, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click

        Dim strElement As String

        strElement = GetOggetto()

        ' The flag may appear anywhere in "name;tag": for example, "P1;modok" raises the event,
        ' while "P1;delok" only shows the message.
        If strElement <> "" AndAlso strElement.Contains("modok") Then
            RaiseEvent ElementoModificato(Me, strElement)
        Else
            MsgBox(My.Resources.Seleziona_almeno_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click

        Dim strElement As String

        strElement = GetOggetto()

        ' Deletion is allowed only when the element's string contains "delok".
        If strElement <> "" AndAlso strElement.Contains("delok") Then
            RaiseEvent ElementoCancellato(Me, strElement)
        Else
            MsgBox(My.Resources.Seleziona_almeno_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub

    Private Sub ctrElencoGenerico_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        AggiornaColonne()
    End Sub

    Private Sub listaElementi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles listaElementi.SelectedIndexChanged
        ' In tree mode, selection events come from AfterNodeSelect instead.
        If ViewStyle = E_VIEWSYTLE.ALBERO Then Exit Sub

        RaiseEvent ElementoSelezionato(Me, GetOggetto)
    End Sub

    ''' <summary>
    ''' In tree mode with no selection, this selects the first node, or the second if the first is
    ''' hidden, with Tag set to "A" so the selection raises no event. Any error, such as an empty
    ''' tree or a missing Tag, falls through to the final empty return.
    ''' </summary>
    Public Function GetOggetto() As String
        On Error Resume Next

        GetOggetto = ""

        If ViewStyle = E_VIEWSYTLE.ALBERO Then
            If AdvTree1.SelectedNode Is Nothing Then
                AdvTree1.Tag = "A"
                If AdvTree1.Nodes(0).Visible = True Then
                    AdvTree1.SelectedNode = AdvTree1.Nodes(0)
                Else
                    AdvTree1.SelectedNode = AdvTree1.Nodes(1)
                End If

                AdvTree1.Tag = ""
            End If

            If Not AdvTree1.SelectedNode Is Nothing Then
                Return AdvTree1.SelectedNode.Name & ";" & AdvTree1.SelectedNode.Tag.ToString
            End If

        Else
            ' Only the first selected item is reported.
            If listaElementi.SelectedIndices.Count > 0 Then
                Return listaElementi.SelectedItems(0).Name & ";" & listaElementi.SelectedItems(0).Tag.ToString
            End If
        End If

        Return ""
    End Function

    Private Sub InitForm()
        ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta

        Me.btnElimina.Image = My.Resources.Resources.elimina_16
        Me.btnModifica.Image = My.Resources.Resources.modifica_16
        Me.btnNuovo.Image = My.Resources.Resources.aggiungi_16
        Me.btnRefresh.Image = My.Resources.Resources.RefreshArrow_Green_16x16_72

        Me.btnElimina.ToolTipText = My.Resources.Elimina
        Me.btnModifica.ToolTipText = My.Resources.Modifica
        Me.btnNuovo.ToolTipText = My.Resources.Nuovo
        Me.btnRefresh.ToolTipText = My.Resources.Aggiorna

        Call helper.advTree_SistemaColori(AdvTree1, True, False, 3)
    End Sub

    ''' <summary>
    ''' Hides both views, then rebuilds and shows only the one matching ViewStyle. Call it again
    ''' whenever Elementi or Nodi change.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next


        listaElementi.Visible = False
        AdvTree1.Visible = False
        Select Case ViewStyle
            Case ctrElencoGenerico.E_VIEWSYTLE.LISTA
                AggiornaLista()
                listaElementi.Visible = True

            Case ctrElencoGenerico.E_VIEWSYTLE.ALBERO
                AggiornaAlbero()
                AdvTree1.Visible = True

        End Select

    End Sub

    Private Sub AggiornaLista()
        On Error Resume Next

        listaElementi.BeginUpdate()
        listaElementi.Items.Clear()

        ' Items are collected first and added in one AddRange inside BeginUpdate/EndUpdate, so the
        ' list is filled in one step.
        Dim liste As New List(Of ListViewItem)
        For i As Integer = 0 To Elementi.Count - 1
            Dim stemp As New ListViewItem(Elementi(i).Item1)

            stemp.Tag = Elementi(i).Item2

            liste.Add(stemp)
        Next

        listaElementi.Items.AddRange(liste.ToArray())
        listaElementi.EndUpdate()
        ' Resizes the column after filling, because the list may now show a scrollbar.
        AggiornaColonne()

    End Sub

    Private Sub AggiornaAlbero()
        On Error Resume Next

        AdvTree1.BeginUpdate()
        ' Clearing the tree can change the selection; the "A" marker stops AfterNodeSelect from
        ' raising ElementoSelezionato meanwhile.
        AdvTree1.Tag = "A"
        AdvTree1.ClearAndDisposeAllNodes()
        AdvTree1.Tag = ""

        AdvTree1.Nodes.AddRange(Nodi.ToArray)
        AdvTree1.EndUpdate()
    End Sub

    Private Sub AggiornaColonne()
        On Error Resume Next

        ' Fills the width minus the scrollbar and 2 pixels: a 300-pixel list with a 17-pixel
        ' scrollbar gives 281. If there is no column, the error is ignored.
        Me.listaElementi.Columns(0).Width = Me.listaElementi.Width - SystemInformation.VerticalScrollBarWidth - 2
    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()


    End Sub


End Class
End Namespace
