' A user control that lists projects and their estimates, fetched through the token object t, and
' lets the user open one estimate and pick a figure from its sums. ApriCIC reads the base address
' from the stored user settings, logs in and passes the resulting token to New_Load. New_Load
' resets the per-project caches and calls mostra, which fills the project tree either from an XML
' cache file or by querying t. Double-clicking an estimate runs seleziona, which sets
' PreventivoSelezionato, fills the grouping combo through recuperaRaggruppatori and builds the
' sums tree with mostraSomme. The OK button writes the total of the checked rows into
' TotalePreventivo and raises CifraSelezionata, and t must be set through New_Load before any data
' member runs.
Imports System.IO
Imports System.Xml
Imports DevComponents.Editors
Imports LOGICAL_Strumenti
Imports LOGICAL_STR_TeamSystem
Imports TERMOLOG.Strumenti


Namespace TERMOLOG.Solare
Public Class ctrCIC
    ''' <summary>
    ''' Login token that every data call goes through. It is assigned only in New_Load and in
    ''' ApriCIC, which calls New_Load right after.
    ''' </summary>
    Private t As CPM.Token
    ''' <summary>
    ''' Raised by the OK button right after TotalePreventivo is set, so handlers can read the chosen
    ''' figure from that property.
    ''' </summary>
    Public Event CifraSelezionata(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised after the control has hidden itself. The control is not disposed, so it can be shown
    ''' again.
    ''' </summary>
    Public Event Chiuso(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Mouse position of the last press on the sums tree. It is the origin for the 5-pixel
    ''' threshold that starts a drag.
    ''' </summary>
    Dim pDragR As Point
    ''' <summary>
    ''' Estimate whose id matches the double-clicked node, set by seleziona. It stays Nothing when
    ''' no estimate matches, and mostraSomme and calcolaTotalePreventivo read it.
    ''' </summary>
    Public PreventivoSelezionato As CPM.JSON.Estimate
    ''' <summary>
    ''' When True, mostra asks for each estimate's total and fills the amount column. ApriCIC always
    ''' passes True.
    ''' </summary>
    Dim calcolaTotale As Boolean

#Region "Sub/Func"
    ''' <summary>
    ''' Sort comparer for the date column, which compares rows by converting the text of cell 1 to
    ''' Date. Under On Error Resume Next, a text that fails to convert leaves its variable at the
    ''' default date, so such a row sorts as the earliest.
    ''' </summary>
    Private Class comparaDate
        Implements IComparer

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            On Error Resume Next
            ' Late-bound conversion through the current culture. It reads back the
            ' ToShortDateString text that mostra writes into cell 1.
            Dim d1 As Date = x.cells(1).text
            Dim d2 As Date = y.cells(1).text

            If d1 = d2 Then Return 0
            If d1 < d2 Then Return -1
            Return 1

        End Function
    End Class

    ''' <summary>
    ''' Sort comparer for the amount column, working the same way on cell 2 converted to Single. A
    ''' text that fails to convert counts as 0.
    ''' </summary>
    Private Class comparaImporto
        Implements IComparer

        Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
            On Error Resume Next
            Dim d1 As Single = x.cells(2).text
            Dim d2 As Single = y.cells(2).text

            If d1 = d2 Then Return 0
            If d1 < d2 Then Return -1
            Return 1

        End Function
    End Class
#End Region

#Region "Boh"
    ''' <summary>
    ''' Last project list loaded. mostra(True) reuses it so that sorting and searching make no new
    ''' project request.
    ''' </summary>
    Dim p As CPM.JSON.ProjectsJSON
    ''' <summary>
    ''' Estimate lists keyed by ProjectId, filled lazily by mostra. They are emptied whenever the
    ''' project list is fetched again.
    ''' </summary>
    Dim dizPreventivi As Dictionary(Of String, CPM.JSON.EstimatesJSON)
    ''' <summary>
    ''' Estimate totals keyed by EstimateId. Only lookups that returned a value are stored, so a
    ''' missing total is asked for again on the next build.
    ''' </summary>
    Dim dizTotali As Dictionary(Of String, Double)
#End Region

#Region "Init"

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initControlli()

    End Sub
    ''' <summary>
    ''' Registers the named styles that mostra and mostraSomme look up by name, such as
    ''' Styles("nodo"). Each tree gets its own collection under the same names, with smaller fonts
    ''' in the sums tree, so a renamed style must change in both places.
    ''' </summary>
    Private Sub initControlli()
        ButtonItem1.Checked = True
        'CPM
        AdvTreeElementi.NodeSpacing = 1
        AdvTreeElementi.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None

        'CPM
        Dim s As New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "subitemstyle"

        s.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near

        AdvTreeElementi.Styles.Add(s)

        'CPM
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "subitemstyle2"
        s.Font = New Font("Wingdings", 16.0F, FontStyle.Regular)
        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodo"
        s.Font = New Font("Segoe UI", 12.0F, FontStyle.Regular)
        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "cella"
        s.Font = New Font("Segoe UI", 10.0F, FontStyle.Regular)

        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "cellaCosto"
        s.Font = New Font("Segoe UI", 10.0F, FontStyle.Regular)
        s.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        AdvTreeElementi.Styles.Add(s)

        'CPM
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodino"
        s.Font = New Font("Segoe UI", 10.0F, FontStyle.Regular)

        s.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        s.BorderBottomColor = Color.White
        s.BorderBottomWidth = 1
        AdvTreeElementi.Styles.Add(s)


        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodinoSelected"

        s.Font = New Font("Segoe UI", 10.0F, FontStyle.Regular)

        s.BackColor = Color.FromArgb(222, 242, 250)

        AdvTreeElementi.Styles.Add(s)


        ' Copy drag is disabled on the project list, and mostra also turns off drag on the tree
        ' and on every node it adds.
        AdvTreeElementi.DragDropNodeCopyEnabled = False
        AdvTreeElementi.HideSelection = False

        ' sommario
        AdvTreeSomme.MultiSelect = True
        ' MultiSelect, set just above, lets AdvTreeSomme_AfterCheck copy one check state to every
        ' selected row.
        AdvTreeSomme.NodeSpacing = 1
        AdvTreeSomme.DragDropNodeCopyEnabled = False
        AdvTreeSomme.AllowDrop = False


        'CPM
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "subitemstyle"
        s.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        AdvTreeSomme.Styles.Add(s)

        'CPM
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "subitemstyle2"
        s.Font = New Font("Wingdings", 16.0F, FontStyle.Regular)
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodo"
        s.Font = New Font("Segoe UI", 10.0F, FontStyle.Regular)
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "cella"
        s.Font = New Font("Segoe UI", 8.0F, FontStyle.Regular)
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "cellaCosto"

        s.Font = New Font("Segoe UI", 8.0F, FontStyle.Regular)

        s.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        AdvTreeSomme.Styles.Add(s)

        'CPM
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodino"
        s.Font = New Font("Segoe UI", 8.0F, FontStyle.Regular)
        s.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        s.BorderBottomColor = Color.White
        s.BorderBottomWidth = 1
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodinoSelected"
        s.Font = New Font("Segoe UI", 8.0F, FontStyle.Regular)

        s.BackColor = Color.FromArgb(222, 242, 250)
        AdvTreeSomme.Styles.Add(s)

        AdvTreeSomme.HideSelection = False

        lblCaricamento.BorderStyle = BorderStyle.FixedSingle


    End Sub

    ''' <summary>
    ''' Public entry point that stores the token and the total flag, then replaces both dictionaries
    ''' with empty ones. Totals from an earlier token are therefore never reused. The XML cache file
    ''' is left in place, so mostra still loads from it when the search box is empty.
    ''' </summary>
    Public Sub New_Load(ByVal t As CPM.Token, ByVal calcolaTotale As Boolean)
        Me.t = t
        Me.calcolaTotale = calcolaTotale
        Me.dizPreventivi = New Dictionary(Of String, CPM.JSON.EstimatesJSON)
        Me.dizTotali = New Dictionary(Of String, Double)
        mostra()

    End Sub
    ''' <summary>
    ''' Deletes the XML cache so that the next mostra rebuilds the tree by querying t. Any error
    ''' from the delete is ignored.
    ''' </summary>
    Private Function clearcache() As Boolean
        On Error Resume Next
        If File.Exists(nomeFilecache()) Then File.Delete(nomeFilecache())
    End Function
    Private Function nomeFilecache() As String
        On Error Resume Next
        ' Fixed path in the program's INI folder, so every instance of this control reads and
        ' writes the same cache file.
        Dim f As String = IO.Path.Combine(Programma.Folder_INI(), "cache_cic.xml")
        Return f
    End Function
    ''' <summary>
    ''' There are two paths. If the cache file exists and there is no search text, the tree is
    ''' loaded from it and only re-sorted. Otherwise the tree is built from the service and, when
    ''' unfiltered, saved to the file. With nonCaricare True, the project list already in p and both
    ''' caches are reused when present, so sorting and searching make no new project request.
    ''' </summary>
    Private Sub mostra(Optional ByVal nonCaricare As Boolean = False)
        On Error Resume Next
        ' The comparers are installed on the first call only and kept afterwards.
        If Me.colData.SortComparer Is Nothing Then Me.colData.SortComparer = New comparaDate
        If Me.colImporto.SortComparer Is Nothing Then Me.colImporto.SortComparer = New comparaImporto

        ' Centres the loading label. For example, a width of 400 and a label of 150 give 200 - 75
        ' = 125.
        Me.lblCaricamento.Left = Me.Width / 2 - Me.lblCaricamento.Width / 2
        Me.lblCaricamento.Top = Me.Height / 2 - Me.lblCaricamento.Height / 2
        Me.lblCaricamento.Visible = True
        Me.lblCaricamento.BringToFront()

        Me.AdvTreeElementi.Nodes.Clear()
        ' Redraw stays suspended until EndUpdate. The early exit for a missing project list also
        ' calls EndUpdate before leaving.
        Me.AdvTreeElementi.BeginUpdate()


        ' Lets the loading label paint before the long load starts.
        Application.DoEvents()


        Dim fileCache As String = nomeFilecache()


        ' The file holds only an unfiltered tree, so any search text forces a rebuild. Loading
        ' from the file skips t entirely, so the totals shown are those saved until the refresh
        ' button deletes the file.
        If File.Exists(fileCache) AndAlso Me.txtCerca.Text = "" Then
            Me.AdvTreeElementi.Load(fileCache)
            Me.ButtonItem1.Checked = False
            Me.ButtonItem2.Checked = False
            Me.ButtonItem3.Checked = False
            Me.ButtonItem4.Checked = False

            Me.colNome.SortingEnabled = True
            Me.colData.SortingEnabled = True

            ' The Tag holds the sort mode 0 to 3, copied from the clicked menu item by
            ' ButtonItem1_Click. A loaded tree is re-sorted through the columns, while a rebuilt
            ' tree is ordered by the LINQ queries below.
            Select Case Me.ButtonOrdinamento.Tag
                Case 0
                    Me.ButtonItem1.Checked = True
                    Me.colData.SortDirection = DevComponents.AdvTree.eSortDirection.Descending
                    Me.colData.Sort()


                Case 1
                    Me.ButtonItem2.Checked = True
                    Me.colData.SortDirection = DevComponents.AdvTree.eSortDirection.Ascending
                    Me.colData.Sort()

                Case 2
                    Me.ButtonItem3.Checked = True
                    Me.colNome.SortDirection = DevComponents.AdvTree.eSortDirection.Descending
                    Me.colNome.Sort()

                Case 3
                    Me.ButtonItem4.Checked = True
                    Me.colNome.SortDirection = DevComponents.AdvTree.eSortDirection.Ascending
                    Me.colNome.Sort()

            End Select
        Else

            ' Fetches the projects again unless the caller asked to reuse them and a list exists.
            ' Emptying both dictionaries makes the estimates and totals of the new list be fetched
            ' fresh.
            If Not nonCaricare OrElse IsNothing(Me.p) Then
                Me.p = Nothing
                Me.p = Me.t.GetProgetti
                Me.dizPreventivi.Clear()
                Me.dizTotali.Clear()
            End If


            Dim pro() As CPM.JSON.Project = Nothing
            ' If p is Nothing the query throws, On Error Resume Next skips it and pro stays
            ' Nothing. A Tag outside 0 to 3 also leaves pro Nothing, but with no message because p
            ' is set.
            Select Case Me.ButtonOrdinamento.Tag
                Case 0 ' datamod dec
                    pro = (From pp As CPM.JSON.Project In Me.p.Progetti Order By pp.Data Descending).ToArray
                Case 1 ' datamod asc
                    pro = (From pp As CPM.JSON.Project In Me.p.Progetti Order By pp.Data).ToArray

                Case 2 ' desc
                    pro = (From pp As CPM.JSON.Project In Me.p.Progetti Order By pp.Description Descending).ToArray
                Case 3 ' asc
                    pro = (From pp As CPM.JSON.Project In Me.p.Progetti Order By pp.Description).ToArray
            End Select

            If IsNothing(pro) Then
                If IsNothing(Me.p) Then MessageBox.Show("Errore nel caricamento dei progetti")
                Me.AdvTreeElementi.EndUpdate()
                Me.lblCaricamento.Visible = False
                Exit Sub
            End If
            ' The search is a case-insensitive substring test, with both sides lower-cased.
            Dim isCerca As Boolean = (Me.txtCerca.Text <> "")
            Dim cerca As String = ""
            If isCerca Then
                cerca = Me.txtCerca.Text.ToLower
            End If
            ' The label is refreshed on the first row, the last row and every sixth row in
            ' between. With 10 projects it updates at rows 0, 6 and 9 (zero-based).
            Dim tick As Integer = 5
            Me.AdvTreeElementi.DragDropEnabled = False

            For r As Integer = 0 To pro.Count - 1
                If ((tick = 0 OrElse r = 0) Or r = pro.Count - 1) Then
                    Me.lblCaricamento.Text = String.Format("caricamento... {0}/{1}", (r + 1).ToString, pro.Count.ToString)
                    tick = 5
                    Application.DoEvents()
                Else
                    tick -= 1
                End If
                ' A project hides when the search text is set and its description does not match.
                ' Its estimates are then filtered by their own description, and any match shows
                ' the project again. Example: search "tetto" on project "Villa" with estimates
                ' "Tetto nord" and "Muri" shows Villa with only "Tetto nord".
                Dim nasconderePad As Boolean = False
                Dim nonCercatoNel1Liv As Boolean = False
                If isCerca AndAlso Not pro(r).Description.ToLower.Contains(cerca) Then
                    nasconderePad = True
                Else
                    nonCercatoNel1Liv = True
                End If
                Console.WriteLine(pro(r).Description)
                ' The node text is MnemonicId and the Tag is ProjectId. seleziona reads the Tag
                ' back through Parent.Tag to fetch the estimates again.
                Dim n As New DevComponents.AdvTree.Node(pro(r).MnemonicId)
                n.Tag = pro(r).ProjectId
                n.Style = Me.AdvTreeElementi.Styles("nodo")
                ' Cell 0 is the node text, cell 1 the date and cell 2 the total. These are the
                ' indexes comparaDate and comparaImporto read.
                n.Cells.Add(New DevComponents.AdvTree.Cell(pro(r).Data.ToShortDateString()))
                n.Cells.Add(New DevComponents.AdvTree.Cell(""))

                n.Cells(1).EditorType = DevComponents.AdvTree.eCellEditorType.Date
                ' The project total cell is kept so it can be filled after its estimates are
                ' summed.
                Dim cella As DevComponents.AdvTree.Cell = n.Cells(2)
                n.Cells(2).StyleNormal = Me.AdvTreeElementi.Styles("cellaCosto")
                n.DragDropEnabled = False
                Dim ep As CPM.JSON.EstimatesJSON
                ' Estimates are fetched once per project for the lifetime of the dictionary.
                If Me.dizPreventivi.ContainsKey(pro(r).ProjectId) Then
                    ep = Me.dizPreventivi(pro(r).ProjectId)
                Else
                    ep = Me.t.GetPreventivi(pro(r).ProjectId)
                    Me.dizPreventivi.Add(pro(r).ProjectId, ep)
                End If


                ' Sums only the estimates actually added, so those skipped by the search are not
                ' counted. It stays 0 when calcolaTotale is False.
                Dim totn As Double = 0
                For pre As Integer = 0 To ep.Count - 1
                    If isCerca AndAlso Not nonCercatoNel1Liv Then
                        If ep.Preventivi(pre).Description.ToLower.Contains(cerca) Then
                            nasconderePad = False
                        Else
                            Continue For
                        End If
                    End If
                    Dim nn As New DevComponents.AdvTree.Node(ep.Preventivi(pre).Description)

                    ' The Tag is the estimate's id, not its EstimateId, and seleziona matches on
                    ' id.
                    nn.Tag = ep.Preventivi(pre).id
                    nn.Image = My.Resources.Resources.generica_TV
                    nn.Style = Me.AdvTreeElementi.Styles("nodino")
                    nn.StyleSelected = Me.AdvTreeElementi.Styles("nodinoSelected")
                    nn.Tooltip = "DOPPIO CLIC sul preventivo per selezionarlo"
                    nn.DragDropEnabled = False
                    If Me.calcolaTotale Then
                        Dim tot As Double
                        If Me.dizTotali.ContainsKey(ep.Preventivi(pre).EstimateId) Then
                            tot = Me.dizTotali(ep.Preventivi(pre).EstimateId)
                        Else
                            ' Inside this block t names the returned amount, which hides the
                            ' field, so the token is reached through Me.t.
                            Dim t As CPM.JSON.EstimateMeasurementAmount = Me.t.GetTotalePreventivo(ep.Preventivi(pre).EstimateId)
                            If Not IsNothing(t) Then

                                tot = t.EstimateMeasurement_BaseAmount
                                Me.dizTotali.Add(ep.Preventivi(pre).EstimateId, tot)
                            Else
                                ' A missing total shows and adds as 0 and is not stored, so it is
                                ' asked for again next time.
                                tot = 0

                            End If
                        End If
                        nn.Cells.Add(New DevComponents.AdvTree.Cell(""))
                        ' N0 rounds to whole units with the culture's group separator, so 12345.6
                        ' shows as 12,346 in English formatting.
                        nn.Cells.Add(New DevComponents.AdvTree.Cell(tot.ToString("N0")))

                        totn += tot

                    Else
                        nn.Cells.Add(New DevComponents.AdvTree.Cell(""))
                        nn.Cells.Add(New DevComponents.AdvTree.Cell(""))

                    End If

                    nn.Cells(2).StyleNormal = Me.AdvTreeElementi.Styles("cellaCosto")


                    n.Nodes.Add(nn)
                Next
                cella.Text = totn.ToString("N0")
                ' A hidden project's node is still built and its estimates still cached. The node
                ' is just not added to the tree.
                If Not nasconderePad Then
                    Me.AdvTreeElementi.Nodes.Add(n)

                End If
            Next
            ' Only an unfiltered tree is saved, so the cache never holds a search result.
            If Me.txtCerca.Text = "" Then Me.AdvTreeElementi.Save(fileCache)
        End If

        ' The name column takes the remaining width. Example: a tree 600 wide, scrollbar 17, date
        ' and total columns 100 each give 600 - 17 - 100 - 100 - 12 = 371.
        Me.colNome.Width.Absolute = Me.AdvTreeElementi.Width - SystemInformation.VerticalScrollBarWidth - Me.colData.Width.Absolute - Me.colTot.Width.Absolute - 12


        Me.AdvTreeElementi.EndUpdate()
        Me.lblCaricamento.Visible = False
    End Sub
    ''' <summary>
    ''' Grouping sets of the selected estimate's project, loaded by recuperaRaggruppatori.
    ''' mostraSomme compares only the first three of them.
    ''' </summary>
    Dim groups As CPM.JSON.ProjectGroups

    ''' <summary>
    ''' For each product, each of its measurements is priced by matching price ids. Quantity times
    ''' price is added under the MnemonicId of every grouping entry whose CustomPropertyId equals
    ''' one of the measurement's custom property values, in the dictionary of that entry's group.
    ''' The combo index then picks which dictionary to show.
    ''' </summary>
    Private Sub mostraSomme()
        Dim ditGruppo1 As New Dictionary(Of String, Double)
        Dim ditGruppo2 As New Dictionary(Of String, Double)
        Dim ditGruppo3 As New Dictionary(Of String, Double)
        Dim s As String = cmbRaggruppatori.Text

        If Not IsNothing(PreventivoSelezionato) Then

            ' Product data is fetched again on every call, including each combo change.
            Dim prod As CPM.JSON.EstimatesProductJSON = t.GetEstimateProduct(PreventivoSelezionato.ProjectId, PreventivoSelezionato.EstimateId)

            If Not prod.ProdottiPreventivo Is Nothing Then


                For rp As Integer = 0 To prod.ProdottiPreventivo.Count - 1


                    For rm As Integer = 0 To prod.MisurePreventivo.Count - 1

                        If prod.MisurePreventivo(rm).ProductId = prod.ProdottiPreventivo(rp).ProjectProductId Then
                            Dim mis As Double = 0
                            Dim prz As Double = 0
                            mis = prod.MisurePreventivo(rm).MeasuresQuantity

                            For rpz As Integer = 0 To prod.PrezziProdottiPreventivo.Count - 1

                                If prod.PrezziProdottiPreventivo(rpz).ProjectProductPriceId = prod.ProdottiPreventivo(rp).ProjectCatalogPriceId Then

                                    ' Str writes the price with a period, and the comma
                                    ' replacement matches a culture with a comma decimal separator
                                    ' when the text converts back to Double. For example, 12.5
                                    ' becomes " 12.5", then "12,5".
                                    prz = Str(prod.PrezziProdottiPreventivo(rpz).Price).Replace(".", ",").Trim

                                    Exit For
                                End If

                            Next
                            ' Without groups no dictionary is filled, and the rows come out empty.
                            If Not IsNothing(Me.groups) Then

                                For rcp As Integer = 0 To prod.MisurePreventivo(rm).CustomProperties.Values.Count - 1
                                    For rr As Integer = 0 To prod.Raggruppatori.Count - 1

                                        ' One measurement can count under several entries and
                                        ' groups when it carries several matching property values.
                                        If prod.Raggruppatori(rr).CustomPropertyId = prod.MisurePreventivo(rm).CustomProperties.Values(rcp) Then


                                            ' groups.Values(0), (1) and (2) map to combo indexes
                                            ' 1, 2 and 3. Example: a quantity of 4 at a price of
                                            ' 25 adds 100 under the entry's MnemonicId.
                                            If Me.groups.Values.Count > 0 AndAlso Me.groups.Values(0).GroupId = prod.Raggruppatori(rr).GroupId Then   ' opere - forniture - tot
                                                If Not ditGruppo1.ContainsKey(prod.Raggruppatori(rr).MnemonicId) Then
                                                    ditGruppo1.Add(prod.Raggruppatori(rr).MnemonicId, prz * mis)
                                                Else
                                                    ditGruppo1(prod.Raggruppatori(rr).MnemonicId) += prz * mis
                                                End If
                                            End If
                                            If Me.groups.Values.Count > 1 AndAlso Me.groups.Values(1).GroupId = prod.Raggruppatori(rr).GroupId Then   ' opere - forniture - tot
                                                If Not ditGruppo2.ContainsKey(prod.Raggruppatori(rr).MnemonicId) Then
                                                    ditGruppo2.Add(prod.Raggruppatori(rr).MnemonicId, prz * mis)
                                                Else
                                                    ditGruppo2(prod.Raggruppatori(rr).MnemonicId) += prz * mis
                                                End If
                                            End If
                                            If Me.groups.Values.Count > 2 AndAlso Me.groups.Values(2).GroupId = prod.Raggruppatori(rr).GroupId Then   ' opere - forniture - tot
                                                If Not ditGruppo3.ContainsKey(prod.Raggruppatori(rr).MnemonicId) Then
                                                    ditGruppo3.Add(prod.Raggruppatori(rr).MnemonicId, prz * mis)
                                                Else
                                                    ditGruppo3(prod.Raggruppatori(rr).MnemonicId) += prz * mis
                                                End If
                                            End If


                                        End If

                                    Next
                                Next
                            End If

                        End If

                    Next

                Next
            End If

        End If


        ' Index 0 ("---") or any index above 3 leaves dit Nothing, which shows the single Totale
        ' row instead.
        Dim dit As Dictionary(Of String, Double) = Nothing
        Select Case Me.cmbRaggruppatori.SelectedIndex
            Case 1
                dit = ditGruppo1
            Case 2
                dit = ditGruppo2
            Case 3
                dit = ditGruppo3

        End Select

        Me.AdvTreeSomme.Nodes.Clear()
        If Not IsNothing(dit) Then

            ' Rows start checked, so the OK button sums all of them until the user unchecks some.
            For Each e As KeyValuePair(Of String, Double) In dit
                Dim n1 As New DevComponents.AdvTree.Node(e.Key)
                n1.Tag = ""
                n1.Style = Me.AdvTreeSomme.Styles("nodo")
                n1.Cells.Add(New DevComponents.AdvTree.Cell(e.Value.ToString("N0")))
                n1.CheckBoxVisible = True
                n1.Checked = True

                n1.Cells(1).StyleNormal = Me.AdvTreeSomme.Styles("cellaCosto")
                Me.AdvTreeSomme.Nodes.Add(n1)

            Next

        Else
            Dim n1 As New DevComponents.AdvTree.Node("Totale")
            n1.Tag = ""
            n1.Style = Me.AdvTreeSomme.Styles("nodo")
            ' The Totale row asks t for the estimate total, or falls back to recomputing it from
            ' the products.
            n1.Cells.Add(New DevComponents.AdvTree.Cell(calcolaTotalePreventivo(Me.PreventivoSelezionato.ProjectId, Me.PreventivoSelezionato.EstimateId).ToString("N0")))
            n1.CheckBoxVisible = True
            n1.Cells(1).StyleNormal = Me.AdvTreeSomme.Styles("cellaCosto")
            Me.AdvTreeSomme.Nodes.Add(n1)
        End If

    End Sub
    ''' <summary>
    ''' Only estimate nodes, which have a parent, go on, while project nodes exit at once. The
    ''' estimate list is fetched again by the parent's ProjectId rather than read from
    ''' dizPreventivi.
    ''' </summary>
    Private Sub seleziona()

        On Error Resume Next
        If IsNothing(Me.AdvTreeElementi.SelectedNode.Parent) Then Exit Sub
        Dim id As Integer = CInt(Me.AdvTreeElementi.SelectedNode.Tag)
        Dim e As CPM.JSON.EstimatesJSON = Me.t.GetPreventivi(Me.AdvTreeElementi.SelectedNode.Parent.Tag)
        ' The selection is reset first so that a failed lookup exits below before the view
        ' switches.
        Me.PreventivoSelezionato = Nothing
        For pre As Integer = 0 To e.Preventivi.Length - 1
            If e.Preventivi(pre).id = id Then
                Me.PreventivoSelezionato = e.Preventivi(pre)
                Exit For
            End If
        Next

        ' carica raggruppatori
        If IsNothing(Me.PreventivoSelezionato) Then Exit Sub
        ' Groups load first and leave the combo on "---", so the sums tree opens on the Totale
        ' row.
        recuperaRaggruppatori()
        mostraSomme()

        ' panella

        Me.lblTitolo.Text = Me.AdvTreeElementi.SelectedNode.Parent.Text
        Me.PanelCercaRaggruppatori.Visible = True
        Me.PanelTitolo.Visible = True
        Me.lblHelp.Text = "Doppio clic per selezionare una cifra"
        Me.AdvTreeElementi.Visible = False
        Me.AdvTreeSomme.Visible = True
        Me.BtnIndietro.Visible = True
        Me.cmbRaggruppatori.Visible = True
        Me.btnRefresh.Visible = False
        Me.ButtonOrdinamento.Visible = False
        Me.txtCerca.Visible = False
        Me.lblRagg.Visible = True
        Me.btnOkSomma.Visible = True

    End Sub
    ''' <summary>
    ''' Reuses the loaded projects and both dictionaries, so only the filter and rebuild run.
    ''' </summary>
    Private Sub Cerca()
        mostra(True)
    End Sub
    ''' <summary>
    ''' Sums the checked rows as they stand now, without changing TotalePreventivo.
    ''' </summary>
    Public Function GetTotaleSelezione() As Double
        Return calcolaUnTotale()
    End Function
    ''' <summary>
    ''' Looks only at the root rows of the sums tree, returning True at the first checked one.
    ''' </summary>
    Private Function HoSelezione() As Boolean
        On Error Resume Next

        For r As Integer = 0 To Me.AdvTreeSomme.Nodes.Count - 1
            If Me.AdvTreeSomme.Nodes(r).Checked Then
                Return True
            End If
        Next
        Return False

    End Function
    ''' <summary>
    ''' Converts the displayed N0 text of each checked root row back to Double, so the total is in
    ''' whole units. Example: checked rows "1,200" and "300" give 1500. A row whose text fails to
    ''' convert is skipped by On Error Resume Next.
    ''' </summary>
    Private Function calcolaUnTotale() As Double
        On Error Resume Next

        For r As Integer = 0 To Me.AdvTreeSomme.Nodes.Count - 1
            If Me.AdvTreeSomme.Nodes(r).Checked Then
                calcolaUnTotale += CDbl(Me.AdvTreeSomme.Nodes(r).Cells(1).Text)
            End If
        Next

    End Function
    ''' <summary>
    ''' The total from t is preferred, and projectId is used only by the fallback. The fallback adds
    ''' price times summed quantity per product, so a price of 10 with quantities 2 and 3 gives 50.
    ''' </summary>
    Private Function calcolaTotalePreventivo(ByVal projectId As String, ByVal estimateId As String) As Double
        Dim preventivoTot As CPM.JSON.EstimateMeasurementAmount = Me.t.GetTotalePreventivo(estimateId)
        If Not IsNothing(preventivoTot) Then Return preventivoTot.EstimateMeasurement_BaseAmount

        Dim prod As CPM.JSON.EstimatesProductJSON = Me.t.GetEstimateProduct(projectId, estimateId)

        Dim totPreventivo As Double = 0
        If Not IsNothing(prod.ProdottiPreventivo) Then


            For rp As Integer = 0 To prod.ProdottiPreventivo.Count - 1
                Dim prz As Double = 0
                Dim mis As Double = 0

                For rppc = 0 To prod.PrezziProdottiPreventivo.Count - 1
                    ' A product with no matching price keeps a price of 0 and adds nothing.
                    If prod.PrezziProdottiPreventivo(rppc).ProjectProductPriceId = prod.ProdottiPreventivo(rp).ProjectCatalogPriceId Then  ' occhio qui
                        prz = prod.PrezziProdottiPreventivo(rppc).Price
                        Exit For
                    End If
                Next

                ' Unlike mostraSomme, all the quantities of a product are summed before being
                ' multiplied by its price.
                For rpp = 0 To prod.MisurePreventivo.Count - 1
                    If prod.MisurePreventivo(rpp).ProductId = prod.ProdottiPreventivo(rp).ProjectProductId Then
                        mis += prod.MisurePreventivo(rpp).MeasuresQuantity

                    End If
                Next
                totPreventivo += prz * mis

            Next

        End If

        Return totPreventivo
    End Function
    ''' <summary>
    ''' Index 0 is "---" and index r+1 is groups.Values(r), the layout mostraSomme relies on.
    ''' Setting SelectedIndex in code does not raise SelectionChangeCommitted, so seleziona rebuilds
    ''' the sums tree itself after calling this.
    ''' </summary>
    Private Sub recuperaRaggruppatori()
        On Error Resume Next
        If IsNothing(Me.PreventivoSelezionato) Then Exit Sub


        ' Groups are fetched again on every selection, from the selected estimate's project.
        Me.groups = Me.t.GetRaggruppatori(Me.PreventivoSelezionato.ProjectId)

        Me.cmbRaggruppatori.BeginUpdate()
        Me.cmbRaggruppatori.Items.Clear()
        Me.cmbRaggruppatori.Items.Add("---")
        For r As Integer = 0 To Me.groups.Values.Count - 1
            Me.cmbRaggruppatori.Items.Add(Me.groups.Values(r).Description)
        Next
        Me.cmbRaggruppatori.EndUpdate()
        Me.cmbRaggruppatori.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Written by the OK button and by the argument-less calcolaTotalePreventivo. It is read by
    ''' handlers of CifraSelezionata.
    ''' </summary>
    Public Property TotalePreventivo As Double
    ''' <summary>
    ''' Stores the two-argument result into TotalePreventivo, and does nothing when no estimate is
    ''' selected.
    ''' </summary>
    Private Sub calcolaTotalePreventivo()
        If IsNothing(Me.PreventivoSelezionato) Then Exit Sub
        Me.TotalePreventivo = calcolaTotalePreventivo(Me.PreventivoSelezionato.ProjectId, Me.PreventivoSelezionato.EstimateId)

    End Sub
#End Region

#Region "Controlli"
    ''' <summary>
    ''' Deletes the cache, then calls mostra with nonCaricare False, which also fetches the projects
    ''' again and empties both dictionaries.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        On Error Resume Next
        clearcache()
        mostra()
    End Sub

    Private Sub AdvTreeElementi_DoubleClick(sender As Object, e As EventArgs) Handles AdvTreeElementi.DoubleClick
        seleziona()
    End Sub
    ''' <summary>
    ''' Shared by all four sort items. The clicked item's Tag becomes ButtonOrdinamento.Tag, the
    ''' value mostra switches on, and mostra(True) re-sorts without fetching the projects again.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click, ButtonItem2.Click, ButtonItem3.Click, ButtonItem4.Click
        On Error Resume Next
        Dim b As DevComponents.DotNetBar.ButtonItem = sender
        For r As Integer = 0 To Me.ButtonOrdinamento.SubItems.Count - 1
            CType(Me.ButtonOrdinamento.SubItems(r), DevComponents.DotNetBar.ButtonItem).Checked = False
        Next
        b.Checked = True
        Me.ButtonOrdinamento.Tag = b.Tag
        mostra(True)
    End Sub

    ''' <summary>
    ''' The search runs only on Enter. An empty box plus Enter goes back to the cache file when it
    ''' exists.
    ''' </summary>
    Private Sub txtCerca_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCerca.KeyDown
        If e.KeyCode = Keys.Enter Then

            Cerca()
        End If
    End Sub

    ''' <summary>
    ''' Returns to the project list. PreventivoSelezionato and the sums tree are kept as they are.
    ''' </summary>
    Private Sub BtnIndietro_Click(sender As Object, e As EventArgs) Handles BtnIndietro.Click
        On Error Resume Next
        Me.PanelCercaRaggruppatori.Visible = False
        Me.lblHelp.Text = "Doppio clic su un computo"
        Me.PanelTitolo.Visible = False
        Me.AdvTreeSomme.Visible = False
        Me.AdvTreeElementi.Visible = True
        Me.BtnIndietro.Visible = False
        Me.cmbRaggruppatori.Visible = False
        Me.btnRefresh.Visible = True
        Me.ButtonOrdinamento.Visible = True
        Me.txtCerca.Visible = True
        Me.lblRagg.Visible = False
        Me.btnOkSomma.Visible = False

    End Sub

    ''' <summary>
    ''' This event is raised only by a user choice, which is why seleziona calls mostraSomme itself
    ''' after resetting the combo.
    ''' </summary>
    Private Sub cmbRaggruppatori_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbRaggruppatori.SelectionChangeCommitted
        mostraSomme()
    End Sub

    ''' <summary>
    ''' Totals the checked rows into TotalePreventivo before raising the event, so handlers see the
    ''' new value.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnOkSomma.Click
        On Error Resume Next
        Dim t As Double = calcolaUnTotale()
        Me.TotalePreventivo = t
        RaiseEvent CifraSelezionata(Me, New EventArgs)

    End Sub

    Private Sub AdvTreeSomme_NodeMouseDown(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeSomme.NodeMouseDown
        pDragR = New Point(e.X, e.Y)
    End Sub
    Private Sub AdvTreeSomme_NodeMouseMove(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeSomme.NodeMouseMove
        On Error Resume Next
        ' A drag starts only with the left button and after the mouse moves more than 5 pixels on
        ' either axis from the press point.
        If e.Button = Windows.Forms.MouseButtons.Left AndAlso (Math.Abs(pDragR.X - e.X) > 5 OrElse Math.Abs(pDragR.Y - e.Y) > 5) Then
            Dim node As DevComponents.AdvTree.Node

            ' Grab the selected node
            node = AdvTreeSomme.SelectedNode

            ' Make sure we have a node and that it is not the parent node.  The Parent property is always null for root tree nodes.
            If (node.Parent Is Nothing) Then
                Return
            End If

            ' Set us to move the node and start the operation
            AdvTreeSomme.DoDragDrop(node, DragDropEffects.Copy)
        End If

    End Sub

    Private Sub AdvTreeSomme_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTreeSomme.NodeDoubleClick
    End Sub
    ''' <summary>
    ''' Hides the control before raising Chiuso, and does not dispose it.
    ''' </summary>
    Private Sub pctUtente_Click(sender As Object, e As EventArgs) Handles pctUtente.Click
        Me.Visible = False
        RaiseEvent Chiuso(Me, e)
    End Sub

    ''' <summary>
    ''' Draws silver lines at the top and bottom edges. The bottom line uses Height - 1 so it stays
    ''' inside the panel.
    ''' </summary>
    Private Sub PanelTitolo_Paint(sender As Object, e As PaintEventArgs) Handles PanelTitolo.Paint
        On Error Resume Next
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelTitolo.Width, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTitolo.Height - 1, PanelTitolo.Width, PanelTitolo.Height - 1)


    End Sub

    Private Sub PanelHelp_Paint(sender As Object, e As PaintEventArgs) Handles PanelHelp.Paint
        On Error Resume Next
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelHelp.Width, 0)

    End Sub

    Private Sub PanelCercaRaggruppatori_Paint(sender As Object, e As PaintEventArgs) Handles PanelCercaRaggruppatori.Paint
        On Error Resume Next

        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelCercaRaggruppatori.Width, 0)

    End Sub

    ''' <summary>
    ''' Copies the new check state of the toggled cell to every selected row, so checking one row of
    ''' a multi-selection checks them all.
    ''' </summary>
    Private Sub AdvTreeSomme_AfterCheck(sender As Object, e As DevComponents.AdvTree.AdvTreeCellEventArgs) Handles AdvTreeSomme.AfterCheck
        On Error Resume Next
        For r As Integer = 0 To Me.AdvTreeSomme.SelectedNodes.Count - 1
            Me.AdvTreeSomme.SelectedNodes(r).Checked = e.Cell.Checked
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Returns the initial 0 on every path, and results reach the caller through TotalePreventivo
    ''' and the events. It sets the base address, logs in with a status form showing, and on success
    ''' loads the tree with totals on.
    ''' </summary>
    Public Function ApriCIC() As Double
        On Error Resume Next
        Dim ret As Double = 0

        ' parte di startup
        Dim USR_Licenza As String = String.Empty
        Dim USR_Nome As String = String.Empty
        Dim USR_Password As String = String.Empty
        Dim USR_Proxy As String = String.Empty
        ' Only the base address and the empty proxy value are passed on, and the other locals stay
        ' empty.
        Dim USR_BaseUrl As String = dammiBaseURL()
        Dim USR_Utente As String = String.Empty

        Me.Cursor = Cursors.WaitCursor
        LOGICAL_Strumenti.clGlobal.SetProgramma(LOGICAL_Strumenti.clGlobal.Programmi.CPM)

        ' A non-empty address is forced before settaBaseUrl runs.
        If USR_BaseUrl.Trim <> "" Then CPM.VisionCPM.forzaBaseUrl(USR_BaseUrl)
        CPM.VisionCPM.settaBaseUrl()
        CPM.VisionCPM.settaFolderTemp(USR_Proxy)

        Dim fr As RensaTra.frmStatusX = New RensaTra.frmStatusX(True, False)
        fr.Maximum = 100
        fr.Value = 0
        fr.Avanza(50)
        fr.RendiMarquee()
        fr.Refresh()
        fr.Show()
        Application.DoEvents()
        ' On success the token is taken from CPM.clCPM.Token. On failure the exit code is set to 2
        ' and the status form is closed.
        If Login(True, fr) Then
            Me.t = CPM.clCPM.Token
            Me.Cursor = Cursors.Arrow
            Me.New_Load(Me.t, True)
        Else

            Console.WriteLine("Errore di login")
            Environment.ExitCode = 2
            fr.Close()
        End If

        ' The status form is disposed on both paths.
        fr.Dispose()
        Me.Cursor = Cursors.Arrow
        Return ret
    End Function

    ''' <summary>
    ''' With tenta True it tries a silent login first and shows the dialog only if that fails. With
    ''' tenta False it goes straight to the dialog. progress is late-bound and closed before the
    ''' dialog opens so that it does not sit over it.
    ''' </summary>
    Public Function Login(ByVal tenta As Boolean, Optional ByRef progress As Object = Nothing) As Boolean
        On Error Resume Next
        Dim ret As Boolean = False
        LOGICAL_Strumenti.clGlobal.Logger.WriteMessageDirect("Login al cloud STR Team System")

        Using frm As LOGICAL_Controlli.STR.frmLogin = New LOGICAL_Controlli.STR.frmLogin
            If tenta Then
                LOGICAL_Strumenti.clGlobal.Logger.WriteMessageDirect("Tentativo di login automatico...")
                If frm.TentaLogin Then
                    ' è andata giù liscia, termino...
                    ret = True

                Else
                    LOGICAL_Strumenti.clGlobal.Logger.WriteMessageDirect("Login automatico fallito...")
                    If Not IsNothing(progress) Then
                        progress.Close()
                    End If
                    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        ret = True
                    End If
                End If
            Else
                If Not IsNothing(progress) Then
                    progress.Close()
                End If
                If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ret = True
                End If
            End If
        End Using

        If ret Then
            ' The user name logged here is read from the stored user data, not from the login
            ' form.
            LOGICAL_Strumenti.clGlobal.Logger.WriteMessageDirect("Login al cloud STR Team System effettuato con l'utente: " & LOGICAL_Strumenti.clGlobal.DatiUtente(False).STR_Username)

        Else
            LOGICAL_Strumenti.clGlobal.Logger.WriteMessageDirect("Login al cloud STR Team System fallito")
        End If
        Return ret
    End Function
    ''' <summary>
    ''' Of the stored values, only the usaCPM flag decides which of the two fixed addresses is
    ''' returned.
    ''' </summary>
    Public Function dammiBaseURL()

        Dim USR_Utente As String = ""
        Dim USR_Licenza As Integer
        Dim USR_Nome As String = ""
        Dim USR_Password As String = ""
        Dim USR_usaCPM As Boolean
        LoginGetCredenziali(USR_Licenza, USR_Nome, USR_Password, USR_usaCPM)
        If USR_usaCPM Then
            Return "https://cpm.teamsystemconstruction.com"
        Else

            Return ("https://cpm.computincloud.it/")
        End If
    End Function
    ''' <summary>
    ''' Reads the four values from the global user data, calling DatiUtente(False) once for each
    ''' value.
    ''' </summary>
    Private Sub LoginGetCredenziali(ByRef licenza As Integer, ByRef user As String, ByRef pwd As String, ByRef usaCPM As Boolean)
        licenza = LOGICAL_Strumenti.clGlobal.DatiUtente(False).STR_Licenza
        user = LOGICAL_Strumenti.clGlobal.DatiUtente(False).STR_Username
        pwd = LOGICAL_Strumenti.clGlobal.DatiUtente(False).STR_Password
        usaCPM = LOGICAL_Strumenti.clGlobal.DatiUtente(False).STR_usaCPM
    End Sub

End Class
End Namespace
