' Lists photovoltaic panels from the archive as a tree, with each panel under a node for its
' brand, and lets the user pick one. new_load reads the collection or reuses the one already read,
' filters it by the search box, and rebuilds the nodes while keeping which brands were open.
' Clicking a panel stores its database id in id. Double-clicking or pressing Enter also raises
' Selezionato so the host can read id.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization
Imports LOGICAL.ControlliBase
Imports System.Drawing.Drawing2D
Imports DevComponents.AdvTree
Public Class ctrArchivio_SolariFotovoltaici_Selezione
    Public Event Selezionato(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Database id of the last panel clicked or chosen; clicking a brand row leaves it unchanged.
    ''' </summary>
    Public id As Integer
    Public Sub initForm()
        ' Skips tree styling while the control is shown in the designer.
        If Me.DesignMode = True Then Exit Sub
        TERMOLOG.Archivi.helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)
    End Sub

    Public serveH As Boolean
    Public serveC As Boolean
    Public serveW As Boolean
    Dim pPannelliSolariFotovoltaici As TERMOLOG.Archivi.Elementi.clCollezione_PannelliFotovoltaici
    Public Sub new_load()
        On Error GoTo Errore
        Dim inAggiornamento As Boolean
        initForm()
        ' The archive is read again when nothing is loaded or whenever the search box has text;
        ' with an empty search the collection already read is reused.
        If pPannelliSolariFotovoltaici Is Nothing OrElse pPannelliSolariFotovoltaici.Count = 0 OrElse txtCerca.Text <> "" Then
            pPannelliSolariFotovoltaici = New TERMOLOG.Archivi.Elementi.clCollezione_PannelliFotovoltaici
            ' Clearing first means only an error raised by this read jumps to Errore.
            Err.Clear()
            pPannelliSolariFotovoltaici.readFromDBFastLite(Nothing, New Date(1970, 1, 1))
            ' The read logs its own failures; an archive that does not open leaves its error in Err.
            If Err.Number <> 0 Then GoTo Errore
        End If
        Dim imageFolder As Bitmap = My.Resources.Resources.generica_TV
        Dim hasImage As Boolean = imageFolder IsNot Nothing
        Dim servizi As String() = {"H", "W", " H W", "C", "H C", "H W C"}

        Dim nSt_Base As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        Dim nSt_BaseC As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        nSt_BaseC.Font = New Font("Segoe UI Symbol", 12)
        nSt_BaseC.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        Dim nSt_BaseR As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        nSt_BaseR.Font = New Font("Segoe UI Symbol", 12)
        nSt_BaseR.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        Dim nSt_BaseL As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        nSt_BaseL.Font = New Font("Segoe UI Symbol", 12)
        nSt_BaseL.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Dim k As DevComponents.AdvTree.Node

        Dim expandList As New List(Of Boolean)
        Dim nameList As New List(Of String)

        ' Records each brand node's open state by name before the nodes are disposed, so it can be
        ' restored after the rebuild.
        For i As Integer = 0 To Me.AdvTree1.Nodes.Count - 1
            expandList.Add(Me.AdvTree1.Nodes(i).Expanded)
            nameList.Add(Me.AdvTree1.Nodes(i).Name)
        Next
        Me.AdvTree1.BeginUpdate()
        ' Tells the error handler that BeginUpdate has run and EndUpdate is owed.
        inAggiornamento = True
        Me.AdvTree1.ClearAndDisposeAllNodes()
        Dim j As Integer

        For Each pannello In pPannelliSolariFotovoltaici
            ' Case-insensitive substring match on the panel name: searching "abc" keeps "Modulo
            ' ABC 300".
            If txtCerca.Text <> "" AndAlso pannello.Nome.IndexOf(txtCerca.Text, StringComparison.OrdinalIgnoreCase) < 0 Then Continue For

            k = New DevComponents.AdvTree.Node
            j += 1

            k.Text = pannello.Nome
            ' Tag carries the numeric id that ElementoSelezionato parses; the name gets a "C"
            ' prefix, while brand nodes are named by the brand text itself.
            k.Name = "C" & pannello.idDB.ToString
            k.Style = nSt_Base
            k.Tag = pannello.idDB
            k.Tooltip = "Doppio clic per selezionare"


            k.Image = imageFolder

            ' A brand node is created the first time its brand appears and reused afterwards, so
            ' panels of one brand share one parent whatever their order.
            Dim fatherNode As DevComponents.AdvTree.Node = Me.AdvTree1.FindNodeByName(pannello.Marca)
            If fatherNode Is Nothing Then
                Dim nodo1 As New DevComponents.AdvTree.Node
                nodo1.Text = pannello.Marca
                nodo1.Name = pannello.Marca
                nodo1.Image = My.Resources.Resources.Folder_16x16
                ' This tag is not numeric, so selecting a brand row makes ElementoSelezionato
                ' return 0.
                nodo1.Tag = pannello.Marca & " {0}"
                Me.AdvTree1.Nodes.Add(nodo1)
                fatherNode = nodo1
            End If
            fatherNode.Nodes.Add(k)
        Next

        ' With a filter, every brand is opened so all matches show; otherwise a brand reopens only
        ' if it was open before and still exists.
        If txtCerca.Text <> "" Then
            Me.AdvTree1.ExpandAll()
        Else
            For i As Integer = 0 To expandList.Count - 1
                If Me.AdvTree1.Nodes.Find(nameList(i), False).Length > 0 Then
                    If expandList(i) = True Then
                        Me.AdvTree1.Nodes.Find(nameList(i), False)(0).Expand()
                    End If
                End If
            Next
        End If
        Me.AdvTree1.Columns(0).Text = "marca e modello"
        Me.AdvTree1.Columns(1).Text = "volume"
        Me.AdvTree1.Columns(2).Text = "servizi"
        Me.AdvTree1.Columns(3).Text = "kboll"

        Me.AdvTree1.Columns(1).Width.Absolute = 100
        Me.AdvTree1.Columns(2).Width.Absolute = 80
        Me.AdvTree1.Columns(3).Width.Absolute = 80
        ' The designer's columns after these four hold nothing.
        For c = 4 To Me.AdvTree1.Columns.Count - 1
            Me.AdvTree1.Columns(c).Visible = False
        Next

        ' Column 0 gets what is left after the scroll bar, the 260 pixels of columns 1 to 3 and 3
        ' pixels per other column: 600-17-260-9 = 314 for a 600-pixel tree, a 17-pixel scroll bar
        ' and four columns.
        Me.AdvTree1.Columns(0).Width.Absolute = Me.AdvTree1.Width - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth - 260 - 3 * (Me.AdvTree1.Columns.Count - 1)

        inAggiornamento = False
        Me.AdvTree1.EndUpdate()
        Exit Sub
Errore:
        ' EndUpdate runs only if BeginUpdate did, so a failed read just shows the message.
        If inAggiornamento Then Me.AdvTree1.EndUpdate()
        MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
    End Sub


    Private Sub AdvTree1_DoubleClick(sender As System.Object, e As System.EventArgs) Handles AdvTree1.DoubleClick
        On Error Resume Next
        Dim idImpianto As Integer = ElementoSelezionato()
        ' 0 (brand row) and -1 (no selection) leave id unchanged and raise no event.
        If idImpianto <= 0 Then Exit Sub

        Me.id = idImpianto
        RaiseEvent Selezionato(Me, New EventArgs)

    End Sub
    ''' <summary>
    ''' Returns the selected node's numeric tag as a panel id, 0 when the tag is not numeric, and -1
    ''' after prompting the user when nothing is selected.
    ''' </summary>
    Public Function ElementoSelezionato() As Integer
        On Error Resume Next
        Dim q As Integer = -1
        If Me.AdvTree1.SelectedNode IsNot Nothing Then
            Dim key As String = Me.AdvTree1.SelectedNode.Tag.ToString
            If IsNumeric(key) Then
                Return CInt(key)
            Else
                Return 0
            End If
        End If
        If q > 0 Then
            Return q
        End If

        MsgBox(My.Resources.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        Return -1
    End Function
    Private Sub txtCerca_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCerca.KeyDown
        ' Enter in the search box reloads the tree with the typed filter.
        If e.KeyCode = Keys.Enter AndAlso Me.txtCerca.Focused Then
            new_load()
        End If
    End Sub

    Private Sub AdvTree1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles AdvTree1.KeyDown
        If e.KeyCode = Keys.Enter AndAlso Me.AdvTree1.SelectedNode IsNot Nothing AndAlso Me.AdvTree1.Focused Then
            ' Enter on the tree acts as a double-click; that handler ignores its arguments, so
            ' Nothing is passed.
            AdvTree1_DoubleClick(Me.AdvTree1, Nothing)
        End If
    End Sub

    Private Sub AdvTree1_NodeClick(sender As System.Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        On Error Resume Next
        Dim idImpianto As Integer = ElementoSelezionato()
        ' A single click only records the id; Selezionato comes from a double-click or Enter.
        If idImpianto <= 0 Then Exit Sub

        Me.id = idImpianto
    End Sub

    Private Sub PanelTop_MouseDown(sender As Object, e As MouseEventArgs) Handles PanelTop.MouseDown
        ' Forwards presses and moves on the top panel to the control's own MouseDown and MouseMove
        ' events, so a host subscribed to them receives these too.
        OnMouseDown(e)
    End Sub
    Private Sub PanelTop_MouseMove(sender As Object, e As MouseEventArgs) Handles PanelTop.MouseMove
        OnMouseMove(e)
    End Sub
End Class
