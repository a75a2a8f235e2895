' Lets the user pick an estimate (preventivo) from the projects that the Token t returns, shown as
' a two-level tree of projects and their estimates with sorting and text search. The choice is
' reported through okCliccato or annullaCliccato. The host constructs the control, then calls
' New_Load, which stores the token and fills the tree through mostra; later redraws reuse the
' cached project list and the estimates already fetched per project. Double click or btnSeleziona
' sets PreventivoSelezionato and, when calcolaTotale is set, TotalePreventivo, before raising
' okCliccato. When modalitàCompensi is set, the same selection instead switches to a second tree
' of amounts summed per grouping, from which the checked rows can be added up.
Imports LOGICAL_STR_TeamSystem.CPM.JSON
Imports LOGICAL_STR_TeamSystem.CPM

Namespace TERMOLOG.Computi
Public Class ctrSelezionaComputo

    Public Event okCliccato()
    Public Event annullaCliccato()
    ''' <summary>
    ''' Every server call here goes through this token: projects, estimates, totals, products and
    ''' groupings. Only New_Load sets it.
    ''' </summary>
    Private t As Token
    ''' <summary>
    ''' When set, estimate rows show a total, and a selection also fills TotalePreventivo.
    ''' </summary>
    Private calcolaTotale As Boolean
    ''' <summary>
    ''' Project list from the last full load; mostra(True) sorts and filters it again without
    ''' calling the server.
    ''' </summary>
    Private p As ProjectsJSON
    ''' <summary>
    ''' Estimates per ProjectId, filled lazily by mostra and cleared only on a full load, so sorting
    ''' or searching fetches only projects not yet seen.
    ''' </summary>
    Private dizPreventivi As Dictionary(Of String, EstimatesJSON)
    ''' <summary>
    ''' Totals per EstimateId. Only non-Nothing results are stored, so an estimate whose total could
    ''' not be read is asked for again on the next redraw.
    ''' </summary>
    Private dizTotali As Dictionary(Of String, Double)
    ''' <summary>
    ''' Estimate taken from the Tag of the selected child node; Nothing after cancel.
    ''' </summary>
    Public PreventivoSelezionato As Estimate
    ''' <summary>
    ''' Set from PreventivoSelezionato by the parameterless calcolaTotalePreventivo; keeps its
    ''' earlier value when no estimate is selected.
    ''' </summary>
    Property TotalePreventivo As Double
    ''' <summary>
    ''' Decides what a selection does: show the grouped sums instead of raising okCliccato. F6
    ''' toggles it at run time.
    ''' </summary>
    Private modalitàCompensi As Boolean = False
    ''' <summary>
    ''' Groupings of the selected estimate's project; its first three Values map to combo indexes 1
    ''' to 3 in mostraSomme.
    ''' </summary>
    Private groups As ProjectGroups

    ''' <summary>
    ''' Only builds and styles the controls; no data is loaded until New_Load supplies the token.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        initControlli()
        ButtonItem1.Checked = True
    End Sub
    ''' <summary>
    ''' Chains to the parameterless constructor so the controls are styled before the mode is
    ''' stored.
    ''' </summary>
    Public Sub New(modalitàCompensi As Boolean)
        Me.New()
        Me.modalitàCompensi = modalitàCompensi
    End Sub
    ''' <summary>
    ''' Both trees get the same set of named styles because nodes look their styles up by name in
    ''' their own tree's Styles collection. Any style name used in mostra or mostraSomme must
    ''' therefore be added here for that tree.
    ''' </summary>
    Private Sub initControlli()
        'Treeview elementi
        AdvTreeElementi.NodeSpacing = 1
        AdvTreeElementi.TileSize = New Size(245, 178)
        AdvTreeElementi.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        AdvTreeElementi.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None

        'Style Treeview (pregressi)
        Dim s As New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "subitemstyle"
        s.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "subitemstyle2"
        s.Font = New System.Drawing.Font("Wingdings", 16, FontStyle.Regular)
        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "nodo"
        s.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "cella"
        s.Font = New Font("Segoe UI", 8, FontStyle.Regular)
        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "cellaCosto"
        s.Font = New Font("Segoe UI", 8, FontStyle.Regular)
        s.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        AdvTreeElementi.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodino"
        s.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        s.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        s.BorderBottomColor = Color.White
        s.BorderBottomWidth = 1
        AdvTreeElementi.Styles.Add(s)


        'Fornisce un colore di sfondo quando l'elemento viene selezionato
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodinoSelected"
        s.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        s.BackColor = Color.FromArgb(222, 242, 250)
        AdvTreeElementi.Styles.Add(s)
        AdvTreeElementi.HideSelection = False

        '' Treeview somme
        AdvTreeSomme.NodeSpacing = 1
        AdvTreeSomme.TileSize = New Size(245, 178)
        AdvTreeSomme.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Triangle
        AdvTreeSomme.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None

        'Style Treeview (pregressi)
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "subitemstyle"
        s.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "subitemstyle2"
        s.Font = New System.Drawing.Font("Wingdings", 16, FontStyle.Regular)
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "nodo"
        s.Font = New Font("Segoe UI", 12, FontStyle.Regular)
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "cella"
        s.Font = New Font("Segoe UI", 8, FontStyle.Regular)
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Gray
        s.Name = "cellaCosto"
        s.Font = New Font("Segoe UI", 8, FontStyle.Regular)
        s.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        AdvTreeSomme.Styles.Add(s)

        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodino"
        s.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        s.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        s.BorderBottomColor = Color.White
        s.BorderBottomWidth = 1
        AdvTreeSomme.Styles.Add(s)

        'Fornisce un colore di sfondo quando l'elemento viene selezionato
        s = New DevComponents.DotNetBar.ElementStyle
        s.TextColor = Color.Black
        s.Name = "nodinoSelected"
        s.Font = New Font("Segoe UI", 10, FontStyle.Regular)
        s.BackColor = Color.FromArgb(222, 242, 250)
        AdvTreeSomme.Styles.Add(s)
        AdvTreeSomme.HideSelection = False

        lblCaricamento.BorderStyle = BorderStyle.FixedSingle

        PanelFooter.BackColor = Color.White

    End Sub
    ''' <summary>
    ''' Must be called after construction: it stores the token and option, creates the two caches
    ''' that mostra uses, and performs the first full load.
    ''' </summary>
    Public Sub New_Load(t As Token, calcolaTotale As Boolean)
        Me.t = t
        Me.calcolaTotale = calcolaTotale
        Me.dizPreventivi = New Dictionary(Of String, EstimatesJSON)
        Me.dizTotali = New Dictionary(Of String, Double)
        Me.mostra()
    End Sub

    ''' <summary>
    ''' Rebuilds the project tree. With nonCaricare False it first reloads projects from the server
    ''' and empties both caches; with True it only re-sorts and re-filters what is cached. On Error
    ''' Resume Next makes a failing statement be skipped rather than stop the redraw.
    ''' </summary>
    Private Sub mostra(Optional nonCaricare As Boolean = False)

        On Error Resume Next

        lblCaricamento.Visible = True
        lblCaricamento.BringToFront()
        Me.AdvTreeElementi.Nodes.Clear()
        ' Lets the loading label paint before the blocking server calls that follow.
        Application.DoEvents()

        If Not nonCaricare Then
            ' A failed call leaves p Nothing, not the list of the previous load.
            p = Nothing
            p = t.GetProgetti()
            Me.dizPreventivi.Clear()
            Me.dizTotali.Clear()
        End If

        Dim ProgettiOrdinati() As Project
        ' Tag is copied here by the sort menu items: 0 and 1 sort by date, newest or oldest first;
        ' 2 and 3 sort by description, Z to A or A to Z.
        Select Case ButtonOrdinamento.Tag
            Case 0
                ProgettiOrdinati = (From pp As Project In p.Progetti Order By pp.Data Descending).ToArray
            Case 1
                ProgettiOrdinati = (From pp As Project In p.Progetti Order By pp.Data Ascending).ToArray
            Case 2
                ProgettiOrdinati = (From pp As Project In p.Progetti Order By pp.Description Descending).ToArray
            Case 3
                ProgettiOrdinati = (From pp As Project In p.Progetti Order By pp.Description Ascending).ToArray
        End Select

        ' If p could not be loaded, or Tag holds another value, no case assigns the array and the
        ' list stays empty; a failed load is reported.
        If IsNothing(ProgettiOrdinati) Then
            If IsNothing(p) Then MessageBox.Show("Errore nel caricamento dei progetti")
            lblCaricamento.Visible = False
            Exit Sub
        End If

        ' An empty search box disables filtering; matching ignores case because both sides are
        ' lower-cased.
        Dim search As Boolean = Not txtCerca.Text = ""
        Dim cerca As String = Nothing
        If search Then cerca = txtCerca.Text.ToLower

        For i As Integer = 0 To ProgettiOrdinati.Count - 1
            Dim nonAggiungereProgetto = False
            Dim nonAggiungerePreventivo = False
            Dim nodoProgetto As DevComponents.AdvTree.Node
            Dim nodoPreventivo As DevComponents.AdvTree.Node

            ' If there is no search or the project description matches, every estimate is added.
            ' Otherwise the project starts hidden and only estimates whose description matches are
            ' added. For example, searching "ponte" shows project "Ponte nord" with all its
            ' estimates, but for project "Scuola" shows only an estimate named "Ponte pedonale",
            ' and hides that project if none match.
            If search AndAlso Not ProgettiOrdinati(i).Description.ToLower.Contains(cerca) Then
                nonAggiungereProgetto = True
            Else
                nonAggiungerePreventivo = True
            End If

            Console.WriteLine(ProgettiOrdinati(i).Description)

            ' The node's own text is its first cell, so the two cells added next are indexes 1 and
            ' 2. Project nodes carry the ProjectId as Tag and the date in the third column.
            nodoProgetto = New DevComponents.AdvTree.Node(ProgettiOrdinati(i).MnemonicId)
            nodoProgetto.Tag = ProgettiOrdinati(i).ProjectId
            nodoProgetto.Style = AdvTreeElementi.Styles("nodo")
            nodoProgetto.Cells.Add(New DevComponents.AdvTree.Cell(""))
            nodoProgetto.Cells.Add(New DevComponents.AdvTree.Cell(ProgettiOrdinati(i).Data.ToShortDateString))
            nodoProgetto.Cells(1).StyleNormal = AdvTreeElementi.Styles("cellaCosto")
            nodoProgetto.Cells(2).StyleNormal = AdvTreeElementi.Styles("cella")
            Dim preventivi As EstimatesJSON
            ' Estimates come from the cache when this project was already fetched since the last
            ' full load.
            If dizPreventivi.ContainsKey(ProgettiOrdinati(i).ProjectId) Then
                preventivi = dizPreventivi(ProgettiOrdinati(i).ProjectId)
            Else
                preventivi = t.GetPreventivi(ProgettiOrdinati(i).ProjectId)
                dizPreventivi.Add(ProgettiOrdinati(i).ProjectId, preventivi)
            End If
            For k As Integer = 0 To preventivi.Count - 1
                ' nonAggiungerePreventivo is True when all estimates of this project are kept.
                ' Only otherwise is each estimate filtered, and a single match makes the project
                ' visible.
                If search AndAlso Not nonAggiungerePreventivo Then
                    If preventivi.Preventivi(k).Description.ToLower.Contains(cerca) Then
                        nonAggiungereProgetto = False
                    Else
                        'Non aggiungere modifica
                        Continue For
                    End If
                End If
                nodoPreventivo = New DevComponents.AdvTree.Node(preventivi.Preventivi(k).Description)
                ' The Estimate object itself is the Tag; seleziona reads it back when a child node
                ' is chosen.
                nodoPreventivo.Tag = preventivi.Preventivi(k)
                nodoPreventivo.Image = My.Resources.Resources.generica_TV
                nodoPreventivo.Style = AdvTreeElementi.Styles("nodino")
                nodoPreventivo.StyleSelected = AdvTreeElementi.Styles("nodinoSelected")
                nodoPreventivo.Tooltip = "Fai doppio click sul preventivo per selezionarlo"

                If calcolaTotale Then
                    Dim totale As Double
                    ' A cached total is reused. A Nothing result is shown as 0.00 and is not
                    ' cached.
                    If dizTotali.ContainsKey(preventivi.Preventivi(k).EstimateId) Then
                        totale = dizTotali(preventivi.Preventivi(k).EstimateId)
                    Else
                        Dim totale2 As EstimateMeasurementAmount = t.GetTotalePreventivo(preventivi.Preventivi(k).EstimateId)
                        If Not IsNothing(totale2) Then
                            totale = totale2.EstimateMeasurement_BaseAmount
                            dizTotali.Add(preventivi.Preventivi(k).EstimateId, totale)
                        Else
                            totale = 0
                        End If
                    End If
                    ' N2 formats with two decimals and group separators in the current culture.
                    nodoPreventivo.Cells.Add(New DevComponents.AdvTree.Cell(totale.ToString("N2")))
                Else
                    nodoPreventivo.Cells.Add(New DevComponents.AdvTree.Cell(""))
                End If
                nodoPreventivo.Cells.Add(New DevComponents.AdvTree.Cell(""))
                nodoPreventivo.Cells(1).StyleNormal = AdvTreeElementi.Styles("cellaCosto")
                nodoPreventivo.Cells(2).StyleNormal = AdvTreeElementi.Styles("cella")

                nodoProgetto.Nodes.Add(nodoPreventivo)
            Next
            ' A project with no matching estimates is built but never added to the tree.
            If Not nonAggiungereProgetto Then AdvTreeElementi.Nodes.Add(nodoProgetto)
        Next

        ' Expands all projects so their estimates are visible without clicking.
        AdvTreeElementi.ExpandAll()
        lblCaricamento.Visible = False


    End Sub
    ''' <summary>
    ''' Builds the sums tree for PreventivoSelezionato. Each measure's quantity times its product's
    ''' price is added under the MnemonicId of every grouping item that its custom property values
    ''' point to, with one dictionary for each of the first three groups. The combo index then picks
    ''' which dictionary to show, or a single total row when none applies.
    ''' </summary>
    Private Sub mostraSomme()

        'Raggruppatore 1
        Dim dizRaggruppatore2 As New Dictionary(Of String, Double)
        'Raggruppatore 2
        Dim dizRaggruppatore3 As New Dictionary(Of String, Double)
        'Raggruppatore 3
        Dim dizRaggruppatore4 As New Dictionary(Of String, Double)

        Dim misura As Double
        Dim prezzo As Double

        Dim ultimoPreventivoSelezionatoLocale As String = cmbRaggruppatori.Text

        If Not IsNothing(PreventivoSelezionato) Then

            ' Products, measures, prices and grouping items of the selected estimate all arrive in
            ' this one call.
            Dim prodottiMisure As EstimatesProductJSON = t.GetEstimateProduct(PreventivoSelezionato.ProjectId, PreventivoSelezionato.EstimateId)
            For i As Integer = 0 To prodottiMisure.ProdottiPreventivo.Count - 1
                For j As Integer = 0 To prodottiMisure.MisurePreventivo.Count - 1
                    ' Each matching measure is handled on its own, unlike calcolaTotalePreventivo,
                    ' which sums quantities per product first.
                    If prodottiMisure.MisurePreventivo(j).ProductId = prodottiMisure.ProdottiPreventivo(i).ProjectProductId Then
                        misura = 0
                        prezzo = 0
                        'Scorro il prodotto
                        'Misura la la singola misura del prodotto
                        misura = prodottiMisure.MisurePreventivo(j).MeasuresQuantity
                        ' Takes the first price whose id equals the product's catalog price id.
                        ' With none, prezzo stays 0 and the measure adds nothing.
                        For h As Integer = 0 To prodottiMisure.PrezziProdottiPreventivo.Count - 1

                            If prodottiMisure.PrezziProdottiPreventivo(h).ProjectProductPriceId = prodottiMisure.ProdottiPreventivo(i).ProjectCatalogPriceId Then
                                ' The price is taken as a number, so the result does not depend
                                ' on the current culture.
                                prezzo = prodottiMisure.PrezziProdottiPreventivo(h).Price
                                Exit For
                            End If
                        Next
                        ' Without groupings, because none were loaded or the call failed, nothing
                        ' is accumulated and every dictionary stays empty.
                        If Not IsNothing(groups) Then
                            For h As Integer = 0 To prodottiMisure.MisurePreventivo(j).CustomProperties.Values.Count - 1
                                For k As Integer = 0 To prodottiMisure.Raggruppatori.Count - 1
                                    ' A measure is counted once for every grouping item its
                                    ' property values reference, so a measure tagged in two groups
                                    ' appears in both dictionaries.
                                    If prodottiMisure.Raggruppatori(k).CustomPropertyId = prodottiMisure.MisurePreventivo(j).CustomProperties.Values(h) Then
                                        If groups.Values.Count > 0 AndAlso groups.Values(0).GroupId = prodottiMisure.Raggruppatori(k).GroupId Then
                                            If Not dizRaggruppatore2.ContainsKey(prodottiMisure.Raggruppatori(k).MnemonicId) Then
                                                ' Example: quantity 4 at price 12.5 adds 50 to its
                                                ' key; a second measure of quantity 2 at the same
                                                ' price under the same key brings it to 75.
                                                dizRaggruppatore2.Add(prodottiMisure.Raggruppatori(k).MnemonicId, prezzo * misura)
                                            Else
                                                dizRaggruppatore2(prodottiMisure.Raggruppatori(k).MnemonicId) += prezzo * misura
                                            End If
                                        End If
                                        If groups.Values.Count > 1 AndAlso groups.Values(1).GroupId = prodottiMisure.Raggruppatori(k).GroupId Then
                                            If Not dizRaggruppatore3.ContainsKey(prodottiMisure.Raggruppatori(k).MnemonicId) Then
                                                dizRaggruppatore3.Add(prodottiMisure.Raggruppatori(k).MnemonicId, prezzo * misura)
                                            Else
                                                dizRaggruppatore3(prodottiMisure.Raggruppatori(k).MnemonicId) += prezzo * misura
                                            End If
                                        End If
                                        If groups.Values.Count > 2 AndAlso groups.Values(2).GroupId = prodottiMisure.Raggruppatori(k).GroupId Then
                                            If Not dizRaggruppatore4.ContainsKey(prodottiMisure.Raggruppatori(k).MnemonicId) Then
                                                dizRaggruppatore4.Add(prodottiMisure.Raggruppatori(k).MnemonicId, prezzo * misura)
                                            Else
                                                dizRaggruppatore4(prodottiMisure.Raggruppatori(k).MnemonicId) += prezzo * misura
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

        Dim dizCurrent As Dictionary(Of String, Double)
        ' Index 0 is the "---" entry added by recuperaRaggruppatori, and indexes 1 to 3 match
        ' groups.Values(0) to (2). Index 0, or any later group, leaves dizCurrent Nothing and
        ' leads to the total row.
        Select Case cmbRaggruppatori.SelectedIndex
            Case 1
                dizCurrent = dizRaggruppatore2
            Case 2
                dizCurrent = dizRaggruppatore3
            Case 3
                dizCurrent = dizRaggruppatore4
        End Select

        AdvTreeSomme.Nodes.Clear()

        If Not IsNothing(dizCurrent) Then
            For Each dd As KeyValuePair(Of String, Double) In dizCurrent
                Dim Node As New DevComponents.AdvTree.Node(dd.Key)
                Node.Tag = ""
                Node.Style = AdvTreeSomme.Styles("nodo")
                Node.Cells.Add(New DevComponents.AdvTree.Cell(dd.Value.ToString("N2")))
                Dim ck As New DevComponents.DotNetBar.CheckBoxItem
                ' Group rows start unchecked, so the user picks which ones btnOkSomma adds up.
                ck.Checked = False
                Dim cell As New DevComponents.AdvTree.Cell("")
                cell.HostedItem = ck
                Node.Cells.Add(cell)
                Node.Cells(1).StyleNormal = AdvTreeSomme.Styles("cellaCosto")
                Node.Cells(2).StyleNormal = AdvTreeSomme.Styles("cella")
                AdvTreeSomme.Nodes.Add(Node)
            Next
        Else

            ' The single total row comes from calcolaTotalePreventivo and is checked and disabled,
            ' so btnOkSomma always includes it.
            Dim Node As New DevComponents.AdvTree.Node("Totale")
            Node.Tag = ""
            Node.Style = AdvTreeSomme.Styles("nodo")
            Node.Cells.Add(New DevComponents.AdvTree.Cell(calcolaTotalePreventivo(PreventivoSelezionato.ProjectId, PreventivoSelezionato.EstimateId).ToString("N2")))
            Dim ck As New DevComponents.DotNetBar.CheckBoxItem
            ck.Checked = True
            ck.Enabled = False
            Dim cell As New DevComponents.AdvTree.Cell("")
            cell.HostedItem = ck
            Node.Cells.Add(cell)
            Node.Cells(1).StyleNormal = AdvTreeSomme.Styles("cellaCosto")
            Node.Cells(2).StyleNormal = AdvTreeSomme.Styles("cella")
            AdvTreeSomme.Nodes.Add(Node)

        End If
    End Sub
    Private Sub btnSeleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleziona.Click
        seleziona()
    End Sub
    Private Sub seleziona()
        ' Only child nodes have a parent, so choosing a project node, whose Tag is a ProjectId
        ' string, does nothing.
        If IsNothing(AdvTreeElementi.SelectedNode) OrElse IsNothing(AdvTreeElementi.SelectedNode.Parent) Then Return
        PreventivoSelezionato = AdvTreeElementi.SelectedNode.Tag
        If modalitàCompensi Then
            ' recuperaRaggruppatori must run first because it fills groups and the combo that
            ' mostraSomme reads. Setting SelectedIndex in code does not raise
            ' SelectionChangeCommitted, so mostraSomme is called explicitly.
            recuperaRaggruppatori()
            mostraSomme()
            ' BtnIndietro_Click undoes these visibility changes one for one; keep the two lists in
            ' step.
            AdvTreeElementi.Visible = False
            AdvTreeSomme.Visible = True
            BtnIndietro.Visible = True
            cmbRaggruppatori.Visible = True
            btnRefresh.Visible = False
            ButtonOrdinamento.Visible = False
            txtCerca.Visible = False
            lblRagg.Visible = True
            btnOkSomma.Visible = True
        Else
            ' The total is stored before the event so the handler can read it.
            If calcolaTotale Then Me.calcolaTotalePreventivo()
            RaiseEvent okCliccato()
        End If
    End Sub
    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        PreventivoSelezionato = Nothing
        RaiseEvent annullaCliccato()
    End Sub
    ''' <summary>
    ''' Writes the total of the selected estimate into TotalePreventivo, leaving it unchanged when
    ''' there is no selection.
    ''' </summary>
    Private Sub calcolaTotalePreventivo()
        If IsNothing(PreventivoSelezionato) Then Exit Sub
        Me.TotalePreventivo = Me.calcolaTotalePreventivo(PreventivoSelezionato.ProjectId, PreventivoSelezionato.EstimateId)
    End Sub
    ''' <summary>
    ''' Prefers the amount the server reports for the estimate; only when that is Nothing is the
    ''' total rebuilt from products, prices and measures. Example: a product priced 10 with measures
    ''' of 2 and 3 adds 10 × 5 = 50, and a product with no matching price adds 0.
    ''' </summary>
    Private Function calcolaTotalePreventivo(projectId As String, estimateId As String) As Double
        Dim total As EstimateMeasurementAmount = t.GetTotalePreventivo(estimateId)
        If Not IsNothing(total) Then
            Return total.EstimateMeasurement_BaseAmount
        Else
            Dim prodottiMisure As EstimatesProductJSON = t.GetEstimateProduct(projectId, estimateId)
            Dim totP As Double = 0
            ' An estimate without products gives 0.
            If Not IsNothing(prodottiMisure.ProdottiPreventivo) Then
                For i As Integer = 0 To prodottiMisure.ProdottiPreventivo.Count - 1
                    Dim costoI As Double = 0
                    Dim qtà As Double = 0
                    Dim h As Integer
                    For h = 0 To prodottiMisure.PrezziProdottiPreventivo.Count - 1
                        If prodottiMisure.PrezziProdottiPreventivo(h).ProjectProductPriceId = prodottiMisure.ProdottiPreventivo(i).ProjectCatalogPriceId Then
                            costoI = prodottiMisure.PrezziProdottiPreventivo(h).Price
                            Exit For
                        End If
                    Next
                    For j As Integer = 0 To prodottiMisure.MisurePreventivo.Count - 1
                        If prodottiMisure.MisurePreventivo(j).ProductId = prodottiMisure.ProdottiPreventivo(i).ProjectProductId Then
                            qtà += prodottiMisure.MisurePreventivo(j).MeasuresQuantity
                        End If

                    Next
                    totP += (costoI * qtà)
                Next
            End If
            Return totP
        End If
    End Function
    ''' <summary>
    ''' Reloads the groupings of the selected estimate's project and rebuilds the combo with "---"
    ''' first, so any index i above 0 stands for groups.Values(i - 1). On Error Resume Next means a
    ''' failed call still leaves the combo holding its first entry.
    ''' </summary>
    Private Sub recuperaRaggruppatori()

        On Error Resume Next

        If IsNothing(PreventivoSelezionato) Then Exit Sub

        ' A failed call leaves groups Nothing, not the groupings of the previous project.
        groups = Nothing
        groups = t.GetRaggruppatori(PreventivoSelezionato.ProjectId)
        cmbRaggruppatori.BeginUpdate()
        cmbRaggruppatori.Items.Clear()
        cmbRaggruppatori.Items.Add("---")
        If Not IsNothing(groups) Then
            For i As Integer = 0 To groups.Values.Count - 1
                cmbRaggruppatori.Items.Add(groups.Values(i).Description)
            Next
        End If
        cmbRaggruppatori.EndUpdate()
        ' Starting on "---" makes the first mostraSomme show the single total row.
        cmbRaggruppatori.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Full reload: fetches the projects again and drops both caches.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        mostra()
    End Sub
    Private Sub AdvTreeElementi_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTreeElementi.DoubleClick
        seleziona()
    End Sub
    ''' <summary>
    ''' Shared handler of the four sort items. All items are unchecked, the clicked one is checked,
    ''' and its Tag becomes the sort key read by mostra; the tree is then rebuilt from cached data.
    ''' </summary>
    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem4.Click, ButtonItem3.Click, ButtonItem2.Click, ButtonItem1.Click
        On Error Resume Next
        Dim b As DevComponents.DotNetBar.ButtonItem = CType(sender, DevComponents.DotNetBar.ButtonItem)

        For i As Integer = 0 To ButtonOrdinamento.SubItems.Count - 1
            CType(ButtonOrdinamento.SubItems(i), DevComponents.DotNetBar.ButtonItem).Checked = False
        Next
        b.Checked = True
        ButtonOrdinamento.Tag = b.Tag
        mostra(True)
    End Sub
    Private Sub txtCerca_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCerca.KeyDown
        ' The search runs only on Enter, not on each keystroke.
        If e.KeyCode = Keys.Enter Then Cerca()
    End Sub
    ''' <summary>
    ''' Filters cached data; the server is not asked again for projects.
    ''' </summary>
    Private Sub Cerca()
        mostra(True)
    End Sub

    ''' <summary>
    ''' Returns from the sums view to the project tree; the selection and groupings stay as they
    ''' were.
    ''' </summary>
    Private Sub BtnIndietro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnIndietro.Click
        AdvTreeSomme.Visible = False
        AdvTreeElementi.Visible = True
        BtnIndietro.Visible = False
        cmbRaggruppatori.Visible = False
        btnRefresh.Visible = True
        ButtonOrdinamento.Visible = True
        txtCerca.Visible = True
        lblRagg.Visible = False
        btnOkSomma.Visible = False
    End Sub

    ''' <summary>
    ''' F6 flips modalitàCompensi for later selections and shows the new state; the current view is
    ''' not changed.
    ''' </summary>
    Private Sub ctrSelezionaComputo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F6 Then
            modalitàCompensi = Not modalitàCompensi
            MsgBox("Compensi: " & modalitàCompensi.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Fires only when the user picks an entry in the combo, and redraws the sums for the chosen
    ''' group.
    ''' </summary>
    Private Sub cmbRaggruppatori_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbRaggruppatori.SelectionChangeCommitted
        mostraSomme()
    End Sub

    ''' <summary>
    ''' Adds up the rows whose checkbox in the third cell is ticked by parsing the text of their
    ''' second cell. That text was written with N2 and is read back with CDbl in the same culture,
    ''' so 1234.5 shown as 1,234.50 in an English culture parses back to 1234.5.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles btnOkSomma.Click
        Dim somma As Double = 0
        For i As Integer = 0 To AdvTreeSomme.Nodes.Count - 1
            If CType(AdvTreeSomme.Nodes(i).Cells(2).HostedItem, DevComponents.DotNetBar.CheckBoxItem).Checked Then
                somma += CDbl(AdvTreeSomme.Nodes(i).Cells(1).Text)
            End If
        Next
        MsgBox("Totale:" & somma.ToString("N2"))
    End Sub
End Class
End Namespace
