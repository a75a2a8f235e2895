' A user control that shows the thermal bridges of a database as a tree, grouped into folders, and
' reports the one the user picks. Aggiorna shows a progress indicator and calls MostraStrutture.
' MostraStrutture loads the records, filtered by the search box and the favourites checkbox, and
' hangs each record under folder nodes built by Percorso. It then sizes the columns with
' SistemaColonne. Node names are the prefix cTbPONTE plus an id, which is what FindByID looks up.
' Selezionato carries a double-clicked node's Tag, and Completo fires when a rebuild ends.
Option Explicit On

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Public Class ctrPontiTermici

    ''' <summary>
    ''' Name of the single root node; MostraStrutture and Percorso use it as the first segment of
    ''' every folder node's Name.
    ''' </summary>
    Const cChiavePONTE = "&&&P"
    ''' <summary>
    ''' Prefix of record node names, so record nodes can be found by id without clashing with the
    ''' path-style folder names.
    ''' </summary>
    Const cTbPONTE = "KT"

    Private pNomeDB As String
    ''' <summary>
    ''' The node that was selected before the latest selection change, kept so restoreOldNode can go
    ''' back to it.
    ''' </summary>
    Private pLastNode As DevComponents.AdvTree.Node

    Public Property NomeDB() As String
        Get
            Return pNomeDB
        End Get
        Set(ByVal value As String)
            pNomeDB = value
        End Set
    End Property


    Public Sub Aggiorna()
        ' Errors are skipped, so a failing step still lets the progress indicator be hidden at the
        ' end.
        On Error Resume Next

        CircularProgress1.Left = (Me.Width / 2) - (CircularProgress1.Width / 2)
        CircularProgress1.Top = (Me.Height / 2) - (CircularProgress1.Height / 2)

        CircularProgress1.Value = 0
        CircularProgress1.Visible = True
        ' DoEvents lets the progress indicator paint before the long tree rebuild blocks the UI
        ' thread.
        System.Windows.Forms.Application.DoEvents()

        MostraStrutture(AdvTree1)
        System.Windows.Forms.Application.DoEvents()

        CircularProgress1.Visible = False

    End Sub

    Private Sub MostraStrutture(ByRef Albero As DevComponents.AdvTree.AdvTree)

        On Error Resume Next
        Dim newNode As DevComponents.AdvTree.Node
        Dim i As Integer
        Dim j, sss, progress As Integer

        Albero.BeginUpdate()
        Albero.Nodes.Clear()

        Dim formatU As String
        formatU = Formattazione.FormatU
        ' Maps a root node's Name to its index in Albero.Nodes; with the one root added below,
        ' "&&&P" maps to 0.
        Dim CheckOrder As New Dictionary(Of String, Integer)

        Dim isSameDB As Boolean
        ' The comparison ignores case. It decides whether nodes carry IdPonte (same database as
        ' the program) or Id (any other database).
        isSameDB = (NomeDB.ToLower = Programma.Nome_db.ToLower)


        Dim nodoPonte As New DevComponents.AdvTree.Node
        nodoPonte.Style = New DevComponents.DotNetBar.ElementStyle(System.Drawing.Color.Black)
        nodoPonte.Style.Font = New Drawing.Font("Tahoma", 8, FontStyle.Bold)
        nodoPonte.Text = My.Resources.Ponti_termici0
        nodoPonte.Name = cChiavePONTE
        Albero.Nodes.Add(nodoPonte)
        CheckOrder.Add(nodoPonte.Name, CheckOrder.Count)

        For sss = 0 To Albero.Nodes.Count - 1
            Albero.Nodes(sss).Style.BorderTop = eStyleBorderType.Solid
            Albero.Nodes(sss).Style.BorderTopColor = Drawing.Color.FromArgb(240, 240, 240)
            Albero.Nodes(sss).Style.BorderTopWidth = 1
            Albero.Nodes(sss).FullRowBackground = True
        Next

        Dim Arc As New clCollezionePontiTermici

        ' The search box text is passed as the filter, so an empty box loads every record.
        Arc.RetrieveFromDB(NomeDB, 0, txtCercaRel.Text, False, False, False)

        ' Maximum counts every loaded record, including favourites-filtered ones that are skipped
        ' and never advance the indicator.
        CircularProgress1.Maximum = Arc.Count
        For cnt = 0 To Arc.Count - 1
            If ChkPreferito.Checked Then
                If Not Arc(cnt).Preferito Then
                    Continue For
                End If
            End If
            newNode = New DevComponents.AdvTree.Node
            newNode.Text = Arc(cnt).Nome
            If isSameDB Then
                newNode.Name = cTbPONTE & Arc(cnt).IdPonte
                ' Tag holds the same id as the Name suffix, so a double-click reports the id that
                ' FindByID would also accept.
                newNode.Tag = Arc(cnt).IdPonte
            Else
                newNode.Name = cTbPONTE & Arc(cnt).Id
                newNode.Tag = Arc(cnt).Id
            End If

            newNode.Image = My.Resources.generica_TV

            newNode.Cells.Add(New Cell(Arc(cnt).PsiE.ToString(formatU)))
            ' Refers to the style by index, so it depends on the order in which initForm adds
            ' styles.
            newNode.Cells(1).StyleNormal = AdvTree1.Styles(1)

            ' Percorso returns the deepest folder for the record's path, creating missing folders;
            ' an empty path puts the record directly under the root.
            Percorso(Albero.Nodes(CheckOrder.Item(cChiavePONTE)), Arc(cnt).Percorso).Nodes.Add(newNode)
            newNode = Nothing

            progress += 1
            ' The indicator moves in steps of 20. With 45 shown records it reaches 40, and the
            ' line after the loop jumps it to Maximum.
            If progress = 20 Then
                progress = 0
                CircularProgress1.Value += 20
                CircularProgress1.Refresh()
            End If
        Next

        CircularProgress1.Value = CircularProgress1.Maximum
        CircularProgress1.Refresh()

        SistemaColonne(Albero)

        nodoPonte.Expand()

        Albero.BackColor = Color.White
        Albero.BackgroundStyle.BackColor = Color.White
        Albero.BackgroundStyle.BackColor2 = Color.White

        Albero.Columns(0).CellsBackColor = Color.White
        Albero.Columns(1).CellsBackColor = Color.WhiteSmoke

        Albero.EndUpdate()

        RaiseEvent Completo()

    End Sub

    ''' <summary>
    ''' Walks or builds one folder level per backslash-separated segment and returns the last one.
    ''' Folder Names are the cumulative path prefixed by the start node's name. For "Muri\Angoli"
    ''' under the root, the names are "&amp;&amp;&amp;P\Muri" and "&amp;&amp;&amp;P\Muri\Angoli",
    ''' and the Tags are "Muri" and "Muri\Angoli".
    ''' </summary>
    Private Function Percorso(ByVal nodoStart As DevComponents.AdvTree.Node, ByVal _path As String) As DevComponents.AdvTree.Node

        On Error Resume Next

        If _path = "" Then
            Return nodoStart
        End If

        Dim k As Integer
        Dim presente As Boolean

        Dim nuovoNome As String
        Dim nuovoTag As String
        Dim newNode As DevComponents.AdvTree.Node
        Dim path As String = nodoStart.Name
        Dim nTag As String = nodoStart.Name
        Dim listaNodi As New List(Of DevComponents.AdvTree.Node)

        Dim pathStrutture() As String = _path.Split(New Char() {"\"c})


        nTag = pathStrutture(0)
        For k = 0 To pathStrutture.Length - 1
            path &= "\" & pathStrutture(k)
            Dim tmp() As DevComponents.AdvTree.Node
            ' The search does not descend into children. It only looks among the children of the
            ' current level, because nodoStart moves one level down each pass.
            tmp = nodoStart.Nodes.Find(path, False)
            If tmp.Length = 0 Then
                newNode = New DevComponents.AdvTree.Node
                newNode.Text = pathStrutture(k)
                newNode.Image = My.Resources.Folder_16x16
                newNode.ImageExpanded = My.Resources.FolderOpen_16x16_72
                ' Folder nodes carry their path text as Tag rather than a numeric id.
                newNode.Tag = nTag
                newNode.Name = path
                newNode.DragDropEnabled = False
                nodoStart.Nodes.Add(newNode)
            Else
                newNode = tmp(0)
            End If
            listaNodi.Add(newNode)

            ' Descend into the folder just found or created, so the next segment is looked up
            ' beneath it.
            nodoStart = listaNodi.Item(listaNodi.Count - 1)
            If k < pathStrutture.Length - 1 Then
                nTag &= "\" & pathStrutture(k + 1)
            End If
        Next
        nodoStart.DragDropEnabled = False
        Return nodoStart

    End Function

    Private Sub SistemaColonne(ByVal albero As AdvTree)

        On Error Resume Next

        If albero.Columns.Count = 0 Then
            Exit Sub
        End If

        ' Column 1 is fixed at 50 pixels, and column 0 gets the remaining width.
        albero.Columns(1).Width.Absolute = 50

        Dim i As Integer
        Dim w As Single = 0
        For i = 1 To albero.Columns.Count - 1
            w += albero.Columns(i).Width.Absolute
        Next

        ' Example: a 400-pixel tree with a 17-pixel scroll bar leaves 400-50-17-10 = 323 for
        ' column 0. Results of 100 or less leave column 0 unchanged.
        w = albero.Width - w - SystemInformation.VerticalScrollBarWidth - 10

        If w > 100 Then
            albero.Columns(0).Width.Absolute = CInt(w)
        End If

    End Sub

    Private Sub initForm()
        On Error Resume Next

        AdvTree1.DragDropNodeCopyEnabled = False
        AdvTree1.MultiNodeDragDropAllowed = False
        AdvTree1.PaintDragDropInsertMarker = False

        Dim ElemStyle_Al_AlignColumn As New DevComponents.DotNetBar.ElementStyle
        ElemStyle_Al_AlignColumn.TextAlignment = eStyleTextAlignment.Far
        ' The order of Add sets the indexes that MostraStrutture uses through Styles(n).
        AdvTree1.Styles.Add(ElemStyle_Al_AlignColumn)

        Dim ElemStyle_Al_perdita As New DevComponents.DotNetBar.ElementStyle
        ElemStyle_Al_perdita.TextAlignment = eStyleTextAlignment.Far
        ElemStyle_Al_perdita.BackColor = Color.Red
        AdvTree1.Styles.Add(ElemStyle_Al_perdita)

        TERMOLOG.Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)

        txtCercaRel.BackColor = Color.White
        txtCercaRel.ButtonCustom.Image = My.Resources.chiudi_ricerca

        Dim tt As New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        tt.BackColor = Color.WhiteSmoke
        tt.Header.Font = New Drawing.Font("Tahoma", 8, FontStyle.Bold)
        tt.Header.Text = My.Resources.I_ponti_termici_d_archivio

        tt.Body.Font = New Drawing.Font("Tahoma", 8)
        tt.Body.Text = My.Resources.DOPPIO_CLIC_per_modificare_un_

        tt.Footer.Font = New Drawing.Font("Tahoma", 8)

        SuperToolTip1.InitialDelay = 0
        SuperToolTip1.UseFading = Syncfusion.Windows.Forms.Tools.SuperToolTip.FadingType.None
        SuperToolTip1.SetToolTip(AdvTree1, tt)

    End Sub

    Public Sub FindByID(ByVal id As Integer)
        On Error Resume Next

        ' An id of -1 clears the selection and scrolls to the top. The name lookup below still
        ' runs afterwards.
        If id = -1 Then
            AdvTree1.SelectedNode = Nothing
            AdvTree1.Nodes(0).EnsureVisible()
        End If

        ' Matches names built in MostraStrutture, so id must be the same kind of key (IdPonte or
        ' Id) chosen there for the current database.
        Dim nd As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName(cTbPONTE + id.ToString)
        If nd Is Nothing Then
            Return
        End If
        AdvTree1.SelectedNode = nd
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    Public Sub restoreOldNode()
        On Error Resume Next

        If pLastNode Is Nothing Then
            Return
        End If
        ' This may reselect a node from a tree that has since been rebuilt; with errors skipped, a
        ' stale node simply has no effect.
        AdvTree1.SelectedNode = pLastNode
        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub

    Private Sub txtCercaRel_ButtonCustomClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCercaRel.ButtonCustomClick
        ' Clearing the filter text before Aggiorna reloads the full list.
        txtCercaRel.Text = ""
        Aggiorna()
    End Sub

    Private Sub txtCercaRel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCercaRel.KeyDown
        If e.KeyCode = Keys.Enter Then
            Aggiorna()
        End If
    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next
        ' Runs before the selection changes, so it captures the node being left, not the new one.
        pLastNode = AdvTree1.SelectedNode
    End Sub

    Private Sub AdvTree1_NodeDoubleClick(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick
        On Error Resume Next
        ' The node's Tag is converted to an integer and passed on to listeners.
        Dim id As Integer = CInt(e.Node.Tag)
        RaiseEvent Selezionato(id)
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
        ' The rectangle is reduced by one pixel so its right and bottom edges stay inside the
        ' panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel1.Width - 1, Panel1.Height - 1)
    End Sub

    Public Event Selezionato(ByVal id As Integer)
    Public Event Completo()

    Private Sub ChkPreferito_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkPreferito.CheckedChanged
        ' Each toggle rebuilds the whole tree, since the favourites filter is applied only while
        ' nodes are created.
        Aggiorna()
    End Sub

End Class
