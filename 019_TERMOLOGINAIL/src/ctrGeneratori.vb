' A user control that lists generators from the database in a tree grouped by brand, with a search
' box, a favourites-only toggle and optional client-side filters on usage and generation system.
' Loading runs on BackgroundWorker1: DoWork reads the search text and favourites flag from the UI
' thread and fills pGeneratori when it is Nothing, then RunWorkerCompleted calls Mostra to rebuild
' the tree from it. Each reload path clears pGeneratori first so DoWork fetches again, and a
' request made while the worker is busy is queued in pRicaricaInAttesa. The host must call
' New_Load to set up the tree styles and start the first load.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class ctrGeneratori

    ''' <summary>
    ''' Written by DoWork on the worker thread and read by Mostra on the UI thread; it is kept
    ''' between runs, so it must be set to Nothing before RunWorkerAsync or DoWork will not query
    ''' the database again.
    ''' </summary>
    Private pGeneratori As Archivi.Elementi.clCollezioneGeneratori
    Private pStileNormale As New DevComponents.DotNetBar.ElementStyle
    Private pStilePreferito As New DevComponents.DotNetBar.ElementStyle
    ''' <summary>
    ''' Id of a generator to select on the next rebuild; Mostra reads it and RunWorkerCompleted
    ''' resets it to 0, so it applies to one rebuild only.
    ''' </summary>
    Private pIdDaSelezionare As Integer
    ' Set when a reload is requested while a load is running; the reload starts when it ends.
    Private pRicaricaInAttesa As Boolean

    ''' <summary>
    ''' Raised with the selected generator id (a non-negative Integer) as sender rather than the
    ''' control.
    ''' </summary>
    Public Event AddElement(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' These filters act only in Mostra, after the data is loaded, so a change shows only on the
    ''' next rebuild; with a flag set and its list empty, every generator is skipped.
    ''' </summary>
    Public Property FiltraPerSistemDiGenerazione As Boolean

    Public Property FiltroSistemDiGenerazione As New List(Of Archivi.Elementi.Generatore.E_SISTEMA_GENERAZIONE)

    Public Property FiltraPerServizio As Boolean

    Public Property FiltroServizio As New List(Of Archivi.Elementi.Generatore.E_UTILIZZO)

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pStilePreferito.Font = Programma.fontNuovoSimbolo
        pStileNormale.Font = Programma.fontNuovoSimbolo

    End Sub

    Private Sub btnPreferiti_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles btnPreferiti.CheckedChanged
        If btnPreferiti.Checked Then
            btnPreferiti.Text = "❤"
        Else
            btnPreferiti.Text = ChrW(&HE006)
        End If
        ' The busy worker cannot be restarted, so the request is flagged and RunWorkerCompleted
        ' starts it.
        If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True : Exit Sub
        pGeneratori = Nothing
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so Mostra can touch the controls; a reload queued during the run
    ''' starts only after this rebuild.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.ProgressBar1.Visible = False
        Call Mostra()
        pIdDaSelezionare = 0
        Me.PanelGen.Visible = True
        Me.AdvTree2.Visible = True
        Me.PanelCerca.Visible = True
        Me.PanelGen.BringToFront()
        If pRicaricaInAttesa Then
            pRicaricaInAttesa = False
            pGeneratori = Nothing
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    ''' <summary>
    ''' Called through Invoke so the controls are read on the thread that owns them.
    ''' </summary>
    Private Function LeggiFiltri() As Object()
        Return New Object() {txtCerca.Text, btnPreferiti.Checked}
    End Function

    Private Sub BackgroundWorker1_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Errors are skipped line by line, so the run still completes and RunWorkerCompleted
        ' rebuilds from whatever pGeneratori holds.
        On Error Resume Next
        Dim pValori As Object() = CType(Me.Invoke(New Func(Of Object())(AddressOf LeggiFiltri)), Object())
        Dim nomeDaCercare As String = CStr(pValori(0))
        Dim soloPreferiti As Boolean = CBool(pValori(1))
        ' The search text and favourites flag are passed to the database query, unlike the usage
        ' and system filters applied later in Mostra.
        If pGeneratori Is Nothing Then
            pGeneratori = New Archivi.Elementi.clCollezioneGeneratori
            pGeneratori.retrieveFromDBFast(Programma.Nome_db, nomeDaCercare, Archivi.Elementi.clCollezioneGeneratori.E_SORT.NessunOrdinamento, soloPreferiti, False)
        End If
    End Sub

    Private Sub txtCerca_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCerca.KeyDown
        ' Only Enter starts a search; typing alone does not reload.
        If e.KeyCode = Keys.Return Then
            If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True : Exit Sub
            pGeneratori = Nothing
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub

    Private Sub AdvTree2_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AdvTree2.MouseWheel
        ' The floating panel is placed from the selected node's bounds, so any scroll, resize,
        ' expand or collapse hides it rather than leaving it misplaced.
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree2.Resize
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_NodeClick(ByVal sender As Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree2.NodeClick
        FlottanteRelazione_Mostra()
    End Sub

    Private Sub AdvTree2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles AdvTree2.Scroll
        Me.PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_AfterCollapse(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree2.AfterCollapse
        PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree2_AfterExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree2.AfterExpand
        PanelFloat.Visible = False
    End Sub

    ''' <summary>
    ''' One handler serves four buttons; Select Case True picks the branch whose sender test is
    ''' True.
    ''' </summary>
    Private Sub btnComprimi_Click(sender As System.Object, e As System.EventArgs) Handles btnComprimi.Click, btnModifica.Click, btnPreferito.Click, btnImporta.Click
        On Error Resume Next
        Dim idGen As Integer

        If AdvTree2.SelectedNode IsNot Nothing Then
            With AdvTree2.SelectedNode
                ' Generator nodes store the negated id and brand nodes store 0, so a tag of -42
                ' gives 42 and a brand folder or no selection gives 0.
                idGen = Math.Abs(.Tag)
            End With
        End If

        Select Case True

            Case (sender Is btnModifica)
                If idGen = 0 Then Exit Sub
                Dim newGen As New ArchiviUI.frmSingoloGeneratore("", idGen)
                newGen.idGen = idGen
                newGen.ShowDialog()
                ' The dialog is modal, so the reload starts after editing ends; the id set next is
                ' read when the rebuild runs on completion.
                pGeneratori = Nothing
                If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True Else BackgroundWorker1.RunWorkerAsync()
                pIdDaSelezionare = idGen
            Case (sender Is btnPreferito)
                If idGen = 0 Then Exit Sub
                ' The database is toggled and only the node style is swapped here; the ❤ or ▪
                ' prefix in the text changes on the next rebuild.
                Archivi.Elementi.Generatore.TogglePreferito(idGen, Programma.Nome_db)
                If AdvTree2.SelectedNode.Style Is pStileNormale Then
                    AdvTree2.SelectedNode.Style = pStilePreferito
                Else
                    AdvTree2.SelectedNode.Style = pStileNormale
                End If
            Case (sender Is btnComprimi)
                AdvTree2.CollapseAll()
            Case (sender Is btnImporta)
                ' With no selection or a brand node selected, the event is raised with 0.
                If idGen < 0 Then idGen = Math.Abs(idGen)
                RaiseEvent AddElement(idGen, New EventArgs)
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' DoEvents lets the progress bar paint before the tree setup and the load begin.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        btnPreferiti.Text = ChrW(&HE006)
        btnComprimi.Text = ChrW(&HE2B2)
        PanelGen.Visible = False
        ProgressBar1.Visible = True
        Application.DoEvents()
        Call initAdvtree()
        If BackgroundWorker1.IsBusy Then pRicaricaInAttesa = True Else BackgroundWorker1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from pGeneratori, keeping the expansion of brand folders by name and
    ''' selecting pIdDaSelezionare if it is still listed.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        Dim imageGenerico As System.Drawing.Bitmap = Archivi.My.Resources.Resources.generica_TV

        Cursor = Cursors.WaitCursor

        Dim stato As New List(Of Boolean)
        Dim nomi As New List(Of String)

        ' Only top-level brand nodes are recorded; their Name is the brand, used to find them
        ' again after the rebuild.
        For i = 0 To AdvTree2.Nodes.Count - 1
            stato.Add(AdvTree2.Nodes(i).Expanded)
            nomi.Add(AdvTree2.Nodes(i).Name)
        Next

        AdvTree2.BeginUpdate()
        AdvTree2.ClearAndDisposeAllNodes()
        Application.DoEvents()

        ' The counter goes from 10 down to 0, so DoEvents runs on every eleventh generator to keep
        ' the UI responsive during long lists.
        Dim conta = 10
        For Each gen As Archivi.Elementi.Generatore In pGeneratori

            If Me.FiltraPerServizio Then
                If Not Me.FiltroServizio.Contains(gen.Utilizzo) Then
                    Continue For
                End If
            End If

            If Me.FiltraPerSistemDiGenerazione Then
                If Not Me.FiltroSistemDiGenerazione.Contains(gen.SistemaGenerazione) Then
                    Continue For
                End If
            End If

            Dim newNode As New DevComponents.AdvTree.Node
            newNode.Text = gen.Marca.Trim & " " & gen.Nome.Trim

            ' The name joins id, generation system number, short usage text and the system number
            ' again, separated by "|".
            newNode.Name = (gen.Id.ToString) & "|" & CInt(gen.SistemaGenerazione).ToString() & "|" & Archivi.Elementi.Generatore.Testo_UtilizzoShort(gen.Utilizzo) & "|" & CInt(gen.SistemaGenerazione).ToString

            newNode.Cells.Add(New DevComponents.AdvTree.Cell(gen.Testo_SistemaGenerazione(gen.SistemaGenerazione)))
            newNode.Cells.Add(New DevComponents.AdvTree.Cell(gen.Testo_TipoSistema(gen.SistemaGenerazione)))
            newNode.Cells.Add(New DevComponents.AdvTree.Cell(Archivi.Elementi.Generatore.Testo_Combustibile(gen.Combustibile)))
            newNode.Cells.Add(New DevComponents.AdvTree.Cell(Archivi.Elementi.Generatore.Testo_UtilizzoShort(gen.Utilizzo)))

            ' Zero power shows "-"; otherwise the cell is coloured by band: below 35 uses style 2,
            ' 35 up to below 100 style 3, and 100 or more style 4, so 50 gets style 3.
            If gen.Dati100.Potenza1 = 0 Then
                newNode.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            Else
                newNode.Cells.Add(New DevComponents.AdvTree.Cell(Format(gen.Dati100.Potenza1, "N2")))

                If gen.Dati100.Potenza1 < 35 Then
                    ' Index 5 is the power cell just added, after the node's own text cell and the
                    ' four text cells above.
                    newNode.Cells(5).StyleNormal = AdvTree2.Styles.Item(2)
                Else
                    If gen.Dati100.Potenza1 >= 35 And gen.Dati100.Potenza1 < 100 Then
                        newNode.Cells(5).StyleNormal = AdvTree2.Styles.Item(3)
                    Else
                        newNode.Cells(5).StyleNormal = AdvTree2.Styles.Item(4)
                    End If
                End If

            End If

            ' The negative id is what the button handler and the floating panel turn back into an
            ' id with Math.Abs.
            newNode.Tag = -gen.Id
            newNode.Tooltip = "Clicca e trascina il generatore nel tuo documento"


            If gen.Preferito Then
                newNode.Text = " ❤ " & newNode.Text
                newNode.Style = pStilePreferito
            Else
                newNode.Text = " ▪ " & newNode.Text
                newNode.Style = pStileNormale
            End If
            If gen.Id = pIdDaSelezionare Then
                AdvTree2.SelectedNode = newNode
            End If

            If imageGenerico IsNot Nothing Then
                newNode.Image = imageGenerico
            End If

            Dim nodoMarca As DevComponents.AdvTree.Node = Nothing
            ' Brand folders are matched on the untrimmed brand among top-level nodes only; a new
            ' folder gets Tag 0 and no dragging, so button actions and the floating panel ignore
            ' it.
            If AdvTree2.Nodes.Find(gen.Marca, False).Length > 0 Then
                nodoMarca = AdvTree2.Nodes.Find(gen.Marca, False)(0)
            End If

            If nodoMarca Is Nothing Then

                Dim newNodoMarca = New DevComponents.AdvTree.Node
                newNodoMarca.Text = gen.Marca.Trim
                newNodoMarca.ImageIndex = 1
                newNodoMarca.Name = gen.Marca
                newNodoMarca.Image = Archivi.My.Resources.Resources.Folder_16x16
                newNodoMarca.Tag = 0
                newNodoMarca.DragDropEnabled = False
                AdvTree2.Nodes.Add(newNodoMarca)

                nodoMarca = newNodoMarca

            End If

            nodoMarca.Nodes.Add(newNode)
            ' Rewritten on each add, so it ends with the folder's final count, with the singular
            ' word for exactly one.
            nodoMarca.Tooltip = nodoMarca.Nodes.Count & IIf(nodoMarca.Nodes.Count = 1, " elemento", " elementi") & " in archivio"

            If conta = 0 Then
                Application.DoEvents()
                conta = 10
            Else
                conta -= 1
            End If

        Next

        AdvTree2.Columns.Item(1).Width.Absolute = 100
        AdvTree2.Columns.Item(2).Width.Absolute = 140
        AdvTree2.Columns.Item(3).Width.Absolute = 100
        AdvTree2.Columns.Item(4).Width.Absolute = 80
        AdvTree2.Columns.Item(5).Width.Absolute = 60
        ' Column 0 takes what is left: for a tree 1000 wide, a 17-pixel scroll bar and 6 columns,
        ' 1000 - 17 - 480 - 30 gives 473.
        AdvTree2.Columns.Item(0).Width.Absolute = AdvTree2.Width - SystemInformation.VerticalScrollBarWidth - (80 * 6) - (6 * (AdvTree2.Columns.Count - 1))

        ' With a search or the favourites toggle active every folder is expanded so matches are
        ' visible; otherwise the saved expansion is restored by name.
        If Not txtCerca.Text = "" Or btnPreferiti.Checked Then
            AdvTree2.ExpandAll()
        Else
            Dim arrivo = stato.Count - 1
            For y = 0 To arrivo
                If AdvTree2.Nodes.Find(nomi(y), False).Length > 0 Then
                    If stato(y) Then
                        AdvTree2.Nodes.Find(nomi(y), False)(0).Expand()
                    End If
                End If
            Next
        End If

        AdvTree2.GridRowLines = False
        AdvTree2.GridColumnLines = False
        AdvTree2.EndUpdate()
        ' Scrolling to the selection waits until EndUpdate, once the tree has its final layout.
        If AdvTree2.SelectedNode IsNot Nothing Then
            AdvTree2.SelectedNode.EnsureVisible()
        End If
        AdvTree2.Focus()
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Adds the cell styles that Mostra picks by index; the "A" tag set at the end keeps them from
    ''' being added again on later New_Load calls.
    ''' </summary>
    Private Sub initAdvtree()

        On Error Resume Next

        If AdvTree2.Tag = "A" Then
            Exit Sub
        End If

        TERMOLOG.Archivi.helper.advTree_SistemaColori14(AdvTree2, False, False, 5)
        AdvTree2.AllowDrop = False

        Dim fontColored As DevComponents.DotNetBar.ElementStyle

        fontColored = New DevComponents.DotNetBar.ElementStyle
        fontColored.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        AdvTree2.Styles.Add(fontColored)

        fontColored = New DevComponents.DotNetBar.ElementStyle
        fontColored.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        fontColored.TextColor = Color.Blue
        AdvTree2.Styles.Add(fontColored)

        'rosso
        fontColored = New DevComponents.DotNetBar.ElementStyle
        fontColored.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        fontColored.TextColor = Color.Red
        AdvTree2.Styles.Add(fontColored)

        fontColored = New DevComponents.DotNetBar.ElementStyle
        fontColored.TextColor = Color.Red
        AdvTree2.Styles.Add(fontColored)


        Dim fontTitolo As New DevComponents.DotNetBar.ElementStyle
        fontTitolo.BackColor = Color.White
        fontTitolo.BackColor2 = Color.White
        fontTitolo.TextColor = Color.Gray

        fontTitolo.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        fontTitolo.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        fontTitolo.BorderBottomColor = Color.FromArgb(224, 224, 224)
        fontTitolo.BorderBottomWidth = 1

        fontTitolo.Font = New Font("Segoe UI", 8, FontStyle.Bold)
        fontTitolo.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        AdvTree2.Styles.Add(fontTitolo)

        AdvTree2.ColumnStyleNormal = fontTitolo
        AdvTree2.ColumnsBackgroundStyle = fontTitolo

        AdvTree2.Tag = "A"

    End Sub


    ''' <summary>
    ''' Shows the floating panel beside the selected generator and hides it for no selection, brand
    ''' folders or names starting with "--" or "&amp;&amp;".
    ''' </summary>
    Private Sub FlottanteRelazione_Mostra()
        On Error Resume Next
        Dim node As DevComponents.AdvTree.Node = AdvTree2.SelectedNode

        PanelFloat.BackColor = Color.White
        If node Is Nothing OrElse node.Name.StartsWith("--") OrElse node.Name.StartsWith("&&") Then
            PanelFloat.Visible = False
            Exit Sub
        End If

        If CInt(Math.Abs(node.Tag)) = 0 Then
            PanelFloat.Visible = False
            Exit Sub
        Else
            ' Right edge of the tree, centred on the node: with Left 0, Width 600, panel 100 by
            ' 30, node Y 40 and height 20, tree Top 10, the panel goes to 499, 45.
            PanelFloat.Location = New Point(AdvTree2.Left + AdvTree2.Width - PanelFloat.Width - 1, node.Bounds.Location.Y + node.Bounds.Height / 2 - PanelFloat.Height / 2 + AdvTree2.Top)
            If AdvTree2.VScrollBarVisible Then
                If AdvTree2.VScrollBar IsNot Nothing Then
                    ' Moved left by the scroll bar width so the panel does not cover the scroll
                    ' bar.
                    PanelFloat.Left -= AdvTree2.VScrollBar.Width
                End If
            End If
            ' A panel already shown stays shown; a hidden one appears only if the node itself is
            ' on screen.
            If Not PanelFloat.Visible Then
                PanelFloat.Visible = node.IsVisible
            End If
        End If

    End Sub


End Class
