' Shows storage records loaded from the database in a tree grouped by brand, with volume, services
' and kboll columns, and reports which record the user picks. new_load must run to fill the tree;
' it reuses the cached collection pAccumuli unless a search filter is involved, and rebuilds every
' node while keeping each brand group's expanded state. A click stores the chosen record's
' database id in id; a double-click or Enter in the tree also raises Selezionato.
Imports TERMOLOG.Archivi.Elementi

Imports DevComponents.AdvTree

Public Class ctrArchivio_Bollitori_Seleziona


#Region "proprietà"
    ''' <summary>
    ''' Database id of the last record picked; changed only when ElementoSelezionato returns a
    ''' positive value, so clicking a brand folder leaves it as it was.
    ''' </summary>
    Public id As Integer
    Public serveH As Boolean
    Public serveC As Boolean
    Public serveW As Boolean


    Dim pAccumuli As TERMOLOG.Archivi.cl_CollezioneAccumulo
    ''' <summary>
    ''' Search text used for the last query, compared on the next load to decide whether the cache
    ''' is still valid.
    ''' </summary>
    Dim pFiltro As String = ""


#End Region

#Region "inizializza"


    Public Sub initForm()
        If Me.DesignMode Then Exit Sub

        TERMOLOG.Archivi.helper.advTree_SistemaColori(Me.AdvTree1, True, False, 3)

    End Sub
    ''' <summary>
    ''' Under On Error Resume Next a failing statement is skipped and the build goes on, so a bad
    ''' record can leave a row incomplete without stopping the load.
    ''' </summary>
    Public Sub new_load()
        On Error Resume Next
        initForm()


        ' The cached list is reused only when it is non-empty, unfiltered and the search box is empty; any
        ' search text triggers a fresh database query filtered by that text.
        If pAccumuli Is Nothing OrElse pAccumuli.Count = 0 OrElse Not Me.txtCerca.Text = "" OrElse Not pFiltro = "" Then
            pAccumuli = New TERMOLOG.Archivi.cl_CollezioneAccumulo
            pAccumuli.retrieveFromDBFast(TERMOLOG.Strumenti.Programma.Nome_db, Me.txtCerca.Text, False)
            ' Example: searching "abc" stores "abc"; clearing the box and loading again forces an
            ' unfiltered fetch that resets this to "", and later empty-box loads reuse the cache.
            pFiltro = Me.txtCerca.Text
        End If

        'gestisco le immagini solo quando carico e all'inizo
        Dim pImgGene As System.Drawing.Bitmap = My.Resources.Resources.generica_TV
        Dim io_img = (pImgGene IsNot Nothing)

        Dim io, ic As Node
        Dim iCount As Integer
        ' Indexed directly by each record's Servizio, so that value must be from 0 to 5.
        Dim testo_ser() = {"H", "W", " H W", "C", "H C", "H W C"}

        Dim myStyle_i As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        Dim myStyle_c As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        myStyle_c.Font = New Font("Segoe UI Symbol", 12)
        myStyle_c.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Dim myStyle_cc As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        myStyle_cc.Font = New Font("Segoe UI Symbol", 12)
        myStyle_cc.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Dim myStyle_es As New DevComponents.DotNetBar.ElementStyle(Color.Black)
        myStyle_es.Font = New Font("Segoe UI Symbol", 12)
        myStyle_es.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        'whille è migliore ma per semplicità rimane cosi
        Dim l_id As New List(Of Boolean)
        Dim l_es As New List(Of String)

        For j = 0 To AdvTree1.Nodes.Count - 1
            l_id.Add(AdvTree1.Nodes(j).Expanded)
            l_es.Add(AdvTree1.Nodes(j).Name)
        Next

        ' BeginUpdate holds off repainting until EndUpdate, and the old nodes are disposed rather
        ' than only removed.
        AdvTree1.BeginUpdate()
        AdvTree1.ClearAndDisposeAllNodes()

        For Each io_c As TERMOLOG.Archivi.cl_Accumulo In pAccumuli

            ic = New Node
            iCount = iCount + 1

            ic.Text = io_c.Nome
            ic.Name = "C" & io_c.IDdb.ToString

            ic.Style = myStyle_i

            ic.Cells.Add(New DevComponents.AdvTree.Cell(io_c.VolumeAccumulo.ToString))
            ic.Cells(ic.Cells.Count - 1).StyleNormal = myStyle_es

            ic.Cells.Add(New DevComponents.AdvTree.Cell(testo_ser(io_c.Servizio)))
            ic.Cells(ic.Cells.Count - 1).StyleNormal = myStyle_c
            ic.Cells.Add(New DevComponents.AdvTree.Cell(io_c.Kboll.ToString("N4") & " W/K"))
            ic.Cells(ic.Cells.Count - 1).StyleNormal = myStyle_cc

            ' A numeric tag lets ElementoSelezionato read the id back; brand folders get a tag
            ' like "X {0}", which is not numeric and so gives 0.
            ic.Tag = io_c.IDdb

            ic.Tooltip = "Doppio clic per selezionare"

            ic.Image = pImgGene

            ' The first record of a brand creates its folder and later records of that brand reuse
            ' it, so brands appear in the order they first occur in the collection.
            io = AdvTree1.FindNodeByName(io_c.Marca)

            If io Is Nothing Then
                Dim il As New Node
                il.Text = io_c.Marca
                il.Name = io_c.Marca
                il.Image = My.Resources.Resources.Folder_16x16
                il.Tag = io_c.Marca & " {0}"
                AdvTree1.Nodes.Add(il)
                io = il
            End If

            io.Nodes.Add(ic)

        Next


        ' With search text, everything is expanded to show the matches; otherwise only saved
        ' groups that still exist and were expanded are reopened.
        If Not Me.txtCerca.Text = "" Then
            AdvTree1.ExpandAll()
        Else
            For j = 0 To l_id.Count - 1
                If AdvTree1.Nodes.Find(l_es(j), False).Length > 0 Then
                    If l_id.Item(j) Then
                        AdvTree1.Nodes.Find(l_es(j), False)(0).Expand()
                    End If
                End If
            Next
        End If

        AdvTree1.Columns(0).Text = "marca e modello"
        AdvTree1.Columns(1).Text = "volume"
        AdvTree1.Columns(2).Text = "servizi"
        AdvTree1.Columns(3).Text = "kboll"


        AdvTree1.Columns(1).Width.Absolute = 100
        AdvTree1.Columns(2).Width.Absolute = 80
        AdvTree1.Columns(3).Width.Absolute = 80
        ' The designer's columns after these four hold nothing.
        For c = 4 To AdvTree1.Columns.Count - 1
            AdvTree1.Columns(c).Visible = False
        Next
        ' The other three widths add up to 260, and 3 pixels per other column is allowed. Example:
        ' width 600, scrollbar 17, six columns gives 600 - 17 - 260 - 15 = 308.
        AdvTree1.Columns(0).Width.Absolute = (AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - 260) - (3 * (AdvTree1.Columns.Count - 1))

        AdvTree1.EndUpdate()

    End Sub

#End Region

#Region "proprietà pubbliche"
    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        On Error Resume Next

        Dim n_id As Integer
        n_id = ElementoSelezionato()
        If n_id <= 0 Then Exit Sub

        id = n_id

        RaiseEvent Selezionato(Me, New System.EventArgs)

    End Sub
    ''' <summary>
    ''' Returns the selected node's numeric tag, 0 for a node with a non-numeric tag such as a brand
    ''' folder, or -1 after a message box when nothing is selected.
    ''' </summary>
    Public Function ElementoSelezionato() As Integer
        On Error Resume Next
        Dim out As Integer = -1
        Dim appS As String
        If AdvTree1.SelectedNode Is Nothing = False Then
            appS = AdvTree1.SelectedNode.Tag.ToString

            If IsNumeric(appS) Then
                Return CInt(appS)
            Else
                Return 0
            End If

        End If
        If out > 0 Then Return out


        MsgBox(My.Resources.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        Return -1

    End Function
    ''' <summary>
    ''' Listeners read id when this fires.
    ''' </summary>
    Public Event Selezionato(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

    Private Sub txtCerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCerca.KeyDown
        If (e.KeyCode = Keys.Enter) AndAlso (txtCerca.Focused) Then
            ' Non-empty search text always forces a new filtered query in new_load.
            new_load()
        End If
    End Sub

    Private Sub AdvTree1_KeyDown(sender As Object, e As KeyEventArgs) Handles AdvTree1.KeyDown

        If (e.KeyCode = Keys.Enter) AndAlso (AdvTree1.SelectedNode IsNot Nothing) AndAlso (AdvTree1.Focused) Then
            ' Enter in the tree does the same as a double-click; the handler ignores its
            ' arguments.
            AdvTree1_DoubleClick(AdvTree1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Updates id without raising Selezionato.
    ''' </summary>
    Private Sub AdvTree1_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        On Error Resume Next
        Dim n_id As Integer
        n_id = ElementoSelezionato()
        If n_id <= 0 Then Exit Sub

        id = n_id
    End Sub

    Private Sub PanelTop_MouseDown(sender As Object, e As MouseEventArgs) Handles PanelTop.MouseDown
        ' Passes presses and moves on the top panel to the control's own mouse events, keeping the
        ' panel's coordinates.
        OnMouseDown(e)
    End Sub

    Private Sub PanelTop_MouseMove(sender As Object, e As MouseEventArgs) Handles PanelTop.MouseMove
        Me.OnMouseMove(e)
    End Sub

End Class
