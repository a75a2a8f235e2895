' Lets the user pick a solar thermal panel from the archive. new_load reads the panel collection,
' filters it by the search box text and groups the panels under one folder node per brand in the
' tree. Clicking a panel node stores its database id in the public id field. Double-clicking it,
' or pressing Enter on it, also raises Selezionato so the host can read id.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Public Class ctrArchivio_SolariTermici_Seleziona


    Public Event Selezionato(sender As Object, e As EventArgs)


    ''' <summary>
    ''' Database id of the last panel node chosen; it keeps its previous value when a brand folder
    ''' or nothing is selected.
    ''' </summary>
    Public id As Integer
    Public serveH As Boolean
    Public serveC As Boolean
    Public serveW As Boolean


    ''' <summary>
    ''' Kept between calls of new_load; set to Nothing when reading fails, so the next load reads
    ''' again.
    ''' </summary>
    Dim pPannelliSolariTermici As clCollezione_PannelliSolari

    Public Sub initForm()
        If Not Me.DesignMode Then

            helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)

        End If
    End Sub

    Public Sub new_load()
        On Error Resume Next

        initForm()

        ' Reads from the database when nothing is cached, the cache is empty, or a search is
        ' active; with an empty search box a cached nonempty collection is reused.
        If Not (pPannelliSolariTermici IsNot Nothing AndAlso pPannelliSolariTermici.Count <> 0) OrElse Me.txtCerca.Text <> "" Then
            pPannelliSolariTermici = New clCollezione_PannelliSolari
            Err.Clear()
            pPannelliSolariTermici.readFromDBFastLite(Nothing, New Date(1970, 1, 1))
            ' On Error Resume Next lets a failed read continue, so the error is checked here;
            ' leaving before the tree is cleared keeps the old nodes on screen.
            If Err.Number <> 0 Then
                MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
                Err.Clear()
                pPannelliSolariTermici = Nothing
                Exit Sub
            End If
        End If

        Dim imgApparecchio As Bitmap = My.Resources.Resources.generica_TV
        Dim CONimage As Boolean = (imgApparecchio IsNot Nothing)

        Dim serviziTabella = {"H", "W", " H W", "C", "H C", "H W C"}


        Dim aa As Node


        Dim idConstrutor As Integer = 0
        Dim NodoApparecchio As Node
        Dim oPannello As clPannelloSolare
        Dim elemtentStyleApp As New ElementStyle(Color.Black)


        Dim elemtentStyleApp_sx As New ElementStyle(Color.Black)
        elemtentStyleApp_sx.Font = New Font("Segoe UI Symbol", 12)
        elemtentStyleApp_sx.TextAlignment = eStyleTextAlignment.Center


        Dim elemtentStyleApp_central As New ElementStyle(Color.Black)
        elemtentStyleApp_central.Font = New Font("Segoe UI Symbol", 12)


        elemtentStyleApp_central.TextAlignment = eStyleTextAlignment.Far

        Dim elemtentStyleApp_nocaption As New ElementStyle(Color.Black)
        elemtentStyleApp_nocaption.Font = New Font("Segoe UI Symbol", 12)

        elemtentStyleApp_nocaption.TextAlignment = eStyleTextAlignment.Center


        Dim isExpanded As New List(Of Boolean)
        Dim nameExpand As New List(Of String)

        ' Remembers by name which top-level brand nodes were open, because ClearAndDisposeAllNodes
        ' below discards them.
        For index As Integer = 0 To Me.AdvTree1.Nodes.Count - 1
            isExpanded.Add(Me.AdvTree1.Nodes.Item(index).Expanded)
            nameExpand.Add(Me.AdvTree1.Nodes.Item(index).Name)

        Next

        Me.AdvTree1.BeginUpdate()
        Me.AdvTree1.ClearAndDisposeAllNodes()

        For Each oPannello In pPannelliSolariTermici
            ' Case-insensitive substring filter: a panel stays only if the text appears in its
            ' name or brand, so searching abc keeps a panel whose brand contains ABC.
            If Me.txtCerca.Text <> "" AndAlso InStr(1, oPannello.Nome, Me.txtCerca.Text, CompareMethod.Text) = 0 AndAlso InStr(1, oPannello.Marca, Me.txtCerca.Text, CompareMethod.Text) = 0 Then Continue For
            NodoApparecchio = New Node
            idConstrutor = idConstrutor + 1


            NodoApparecchio.Text = oPannello.Nome
            NodoApparecchio.Name = "C" & oPannello.idDB.ToString
            NodoApparecchio.Style = elemtentStyleApp
            ' The numeric idDB here is what ElementoSelezionato reads back; brand folders get a
            ' non-numeric tag, so they are never taken as a panel.
            NodoApparecchio.Tag = oPannello.idDB
            NodoApparecchio.Tooltip = "Doppio clic per selezionare"

            NodoApparecchio.Image = imgApparecchio

            ' A brand node is looked up by name, so later panels of the same brand join the same
            ' folder.
            aa = Me.AdvTree1.FindNodeByName(oPannello.Marca)
            If aa Is Nothing Then

                aa = New Node

                aa.Text = oPannello.Marca
                aa.Name = oPannello.Marca
                aa.Image = My.Resources.Resources.Folder_16x16

                aa.Tag = oPannello.Marca & " {0}"

                Me.AdvTree1.Nodes.Add(aa)

            End If


            aa.Nodes.Add(NodoApparecchio)
        Next


        ' While searching, every group is opened so matches show; otherwise the saved open state
        ' is restored for brands still present.
        If Me.txtCerca.Text <> "" Then
            Me.AdvTree1.ExpandAll()
        Else
            For index As Integer = 0 To isExpanded.Count - 1
                If Me.AdvTree1.Nodes.Find(nameExpand(index), False).Length > 0 Then
                    If isExpanded(index) Then

                        Me.AdvTree1.Nodes.Find(nameExpand(index), False)(0).Expand()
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
        ' The first column gets what is left after the scrollbar, the 260 pixels of the other
        ' three columns and 3 pixels per further column, hidden ones included: width 800,
        ' scrollbar 17 and 4 columns give 800 - 17 - 260 - 9 = 514.
        Me.AdvTree1.Columns(0).Width.Absolute = Me.AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - 260 - 3 * (Me.AdvTree1.Columns.Count - 1)
        Me.AdvTree1.EndUpdate()

    End Sub
    Private Sub AdvTree1_DoubleClick(ByVal sender As Object,
     ByVal e As System.EventArgs) Handles AdvTree1.DoubleClick
        On Error Resume Next

        Dim id = ElementoSelezionato()
        If id <= 0 Then Exit Sub

        Me.id = id

        RaiseEvent Selezionato(Me, New EventArgs)

    End Sub
    ''' <summary>
    ''' Returns the selected node's tag as a number when it is numeric, 0 for a brand folder; with
    ''' no selection it shows a notice and returns -1.
    ''' </summary>
    Public Function ElementoSelezionato() As Integer
        On Error Resume Next
        Dim id As Integer = -1
        If Me.AdvTree1.SelectedNode IsNot Nothing Then

            Dim val = Me.AdvTree1.SelectedNode.Tag.ToString

            If IsNumeric(val) Then
                Return val
            Else
                Return 0
            End If

        End If
        If id > 0 Then
            Return id
        Else

            MsgBox(My.Resources.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

            Return -1
        End If

    End Function


    Private Sub txtCerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCerca.KeyDown
        If Me.txtCerca.Focused Then
            If e.KeyCode = Keys.Enter Then
                Me.new_load()
            End If

        End If

    End Sub

    Private Sub AdvTree1_KeyDown(sender As Object, e As KeyEventArgs) Handles AdvTree1.KeyDown
        If AdvTree1.Focused Then
            If e.KeyCode = Keys.Enter Then
                If Me.AdvTree1.SelectedNode IsNot Nothing Then
                    ' Enter on a selected node acts like a double-click.
                    AdvTree1_DoubleClick(AdvTree1, Nothing)
                End If
            End If
        End If

    End Sub

    Private Sub AdvTree1_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick

        On Error Resume Next

        Dim id = ElementoSelezionato()
        If id <= 0 Then Exit Sub

        Me.id = id
    End Sub


    ''' <summary>
    ''' Passes presses and moves on the top panel to the control's own mouse handling, with
    ''' coordinates still relative to the panel.
    ''' </summary>
    Private Sub PanelTop_MouseDown(sender As Object, e As MouseEventArgs) Handles PanelTop.MouseDown
        OnMouseDown(e)
    End Sub

    Private Sub PanelTop_MouseMove(sender As Object, e As MouseEventArgs) Handles PanelTop.MouseMove
        Me.OnMouseMove(e)
    End Sub
End Class
