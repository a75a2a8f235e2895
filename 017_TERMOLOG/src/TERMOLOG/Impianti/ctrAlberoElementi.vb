' Shows one catalogue of plant components (pipes, manifolds, radiators, valves and so on) as a
' two-level tree, with one folder per Marca and one row per Modello, and runs new, edit,
' duplicate, delete, print and favourite actions on the selected row. Tabella must be set first,
' because the loader, the column layout, the edit forms, the database table name and the object
' class are all chosen from it. New_Load fills elementiDB on a background worker, and when it
' finishes Mostra rebuilds the tree from that list. Selecting a row stores its database id in Id,
' which every action then reads. After each action the list is reloaded or the tree redrawn, and
' the context-menu handlers raise the matching public event. A floating panel and a line are
' placed beside the selected row, and they are hidden whenever scrolling, resizing or expanding
' would leave them in the wrong place.
Imports System.Data.SqlServerCe
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Impianti
Public Class ctrAlberoElementi

    ''' <summary>
    ''' The context-menu handlers below raise these events after calling the matching action,
    ''' whether or not the action went ahead. Selected is raised with a "Marca|Modello" string as
    ''' its sender instead of the control.
    ''' </summary>
    Public Event Selected(sender As Object, e As EventArgs)
    Public Event NewElement(sender As Object, e As EventArgs)
    Public Event EditElement(sender As Object, e As EventArgs)
    Public Event DeleteElement(sender As Object, e As EventArgs)
    Public Event DuplicateElement(sender As Object, e As EventArgs)
    Public Event PrintElement(sender As Object, e As EventArgs)
    Public Event FavoriteElement(sender As Object, e As EventArgs)

    ''' <summary>
    ''' Holds the loaded elements, which Mostra reads on every redraw. The background worker
    ''' replaces the whole list, and New_Load only reloads when it is Nothing or empty, so callers
    ''' Clear it to force a fresh load.
    ''' </summary>
    Private elementiDB As clListaOggettiDisponibili
    Private _pTabella As String
    Private Property pTabella As String
        Get
            Return _pTabella
        End Get
        Set(ByVal value As String)
            _pTabella = value
        End Set
    End Property
    ''' <summary>
    ''' Chooses which archive is shown, and every Select Case in the class branches on it. Set it
    ''' before New_Load, or the wrong objects will be loaded and shown.
    ''' </summary>
    Public Property Tabella As e_TABELLA
    ''' <summary>
    ''' Database id of the selected element row. It is 0 when a folder or nothing is selected, and
    ''' actions that need an element stop on 0. Modifica and istanzaOggetto apply Math.Abs to it for
    ''' the termostatiche and detentori archives.
    ''' </summary>
    Public Property Id As Integer

    ''' <summary>
    ''' Remembers, by folder text, whether each brand folder was last expanded or collapsed, so that
    ''' a rebuild in Mostra can reopen the same folders. Only AfterExpand and AfterCollapse write to
    ''' it.
    ''' </summary>
    Private pDizioAperte As Dictionary(Of String, Boolean) = New Dictionary(Of String, Boolean)
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initForm()
    End Sub

    ''' <summary>
    ''' Applies the tree's look and hooks up the context menu. Because of On Error Resume Next, a
    ''' step that fails is skipped and the remaining styling still runs.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        TERMOLOG.Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 6)
        AdvTree1.ColumnsBackgroundStyle.MarginTop = 0
        AdvTree1.ColumnsBackgroundStyle.MarginBottom = 0
        AdvTree1.GridRowLines = False
        AdvTree1.GridColumnLines = False
        AdvTree1.ColumnsBackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        AdvTree1.ColumnsBackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        AdvTree1.NodeSpacing = 4
        AdvTree1.ContextMenuStrip = ContextMenuStrip1
        Line1.ForeColor = Color.Gray
        Line1.Height = 1
    End Sub

    ''' <summary>
    ''' Starts a load only when there is nothing loaded yet, and silently drops the request if the
    ''' worker is already busy. The flag goes to the worker and comes back as its Result, so
    ''' RunWorkerCompleted knows whether to select lastCreatedID after drawing.
    ''' </summary>
    Public Sub New_Load(Optional _selezionaUltimo As Boolean = False)
        On Error Resume Next

        If elementiDB Is Nothing OrElse elementiDB.Count = 0 Then
            If Not BackgroundWorker1.IsBusy Then
                BackgroundWorker1.RunWorkerAsync(_selezionaUltimo)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from the in-memory elementiDB without reading the database. It
    ''' filters by the search box, groups rows under brand folders, fills the columns for the
    ''' current Tabella and reopens folders saved in pDizioAperte.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        Dim ls As New List(Of Node)
        ' A sentinel that no real brand is expected to equal, so the first element that passes the
        ' filter always opens a new folder.
        Dim stringaMarcaCorrente As String = "------"
        Dim nodePadre, nodeFiglio As Node
        Dim Cel As Cell

        ' String.Contains is case-sensitive, so once the search text is lowered only lowercase
        ' text in TestoRicerca can match it. An empty box turns filtering off.
        Dim testoRicerca As String = txtCercaGenerale.Text.ToLower
        Dim bRicerca As Boolean = Not String.IsNullOrEmpty(testoRicerca)
        AdvTree1.BeginUpdate()
        ' Clearing the nodes and then calling setTabella keeps the headers in line with the cells
        ' built below.
        AdvTree1.ClearAndDisposeAllNodes()

        Call setTabella()

        For Each elementoCorrente As clInfoBaseOggetto In elementiDB
            ' These assignments change the list items themselves, so the "Esempio" placeholders
            ' stay in elementiDB for later redraws and for the search.
            If elementoCorrente.Marca = "" Then elementoCorrente.Marca = "Esempio"
            If elementoCorrente.Modello = "" Then elementoCorrente.Modello = "Esempio"

            ' Filtering happens before grouping, so a brand whose models all fail the search gets
            ' no folder.
            If bRicerca AndAlso Not elementoCorrente.TestoRicerca.Contains(testoRicerca) Then Continue For

            ' A new folder starts whenever the brand differs from the last element kept, so
            ' same-brand elements must be next to each other in elementiDB. For example, brands A,
            ' A, B give two folders, while A, B, A give three, with A appearing twice.
            If elementoCorrente.Marca <> stringaMarcaCorrente Then
                nodePadre = New Node(elementoCorrente.Marca)
                ' Tag 1 marks a folder and Tag 2 an element. AfterNodeSelect, the expand and
                ' collapse handlers and FlottanteRelazione_Mostra tell the two apart with this
                ' value.
                nodePadre.Tag = 1
                nodePadre.Image = My.Resources.Folder_16x16
                ls.Add(nodePadre)
                ' Saved folder state is applied only without a search, because a search expands
                ' every folder at the end anyway.
                If Not bRicerca Then
                    If pDizioAperte.ContainsKey(elementoCorrente.Marca) Then
                        If pDizioAperte(elementoCorrente.Marca) Then
                            nodePadre.Expand()
                        End If
                    End If
                End If
            End If

            nodeFiglio = New Node(elementoCorrente.Modello)
            nodeFiglio.Tag = 2
            ' The "E" + idDB name is the only link from a row back to its record. Seleziona finds
            ' the row by it, and AfterNodeSelect strips the "E" to recover Id.
            nodeFiglio.Name = "E" & elementoCorrente.idDB.ToString
            nodeFiglio.Image = My.Resources.generica_TV_arancio
            ' The cells added in each branch fill ColumnHeader2 onward, in the order setTabella
            ' labels them. Adding, removing or reordering a cell here needs the same change to the
            ' headers.
            Select Case Tabella
                Case e_TABELLA.generatore
                    ' Codes 0 to 4 each pick an icon for the type column, and any other value
                    ' shows "?".
                    Select Case elementoCorrente.sistemagenerazione
                        Case 0
                            Cel = New Cell(My.Resources.combustione)
                        Case 1
                            Cel = New Cell(My.Resources.pompadicalore)
                        Case 2
                            Cel = New Cell(My.Resources.teleriscaldamento)
                        Case 3
                            Cel = New Cell(My.Resources.biomassa)
                        Case 4
                            Cel = New Cell(My.Resources.cogeneratore)
                        Case Else
                            Cel = New Cell("?")
                    End Select
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Testo1)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Potenza)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.tubi
                    Cel = New Cell(elementoCorrente.Testo2)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Diametro)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Fi_Est.ToString("N1"))
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.FiInt.ToString("N1"))
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Materiale)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Testo1)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.collettori
                    Cel = New Cell(elementoCorrente.Descrizione)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Codice)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Materiale)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Diametro)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.NumPorte)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.rubinetti, e_TABELLA.curve, e_TABELLA.tee, e_TABELLA.valvole
                    Cel = New Cell(elementoCorrente.Descrizione)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Diametro)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Perdita.ToString("N3"))
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Materiale)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.radiatori
                    Cel = New Cell(elementoCorrente.Nome)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Potenza)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Esponente.ToString("N3"))
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.QAcqua)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Dimensioni)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Materiale)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.pannelli
                    Cel = New Cell(elementoCorrente.Diametro)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Materiale)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Lambda)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.LRotolo)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Passi)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.ventilconvettori
                    Cel = New Cell(elementoCorrente.Nome)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Potenza)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Esponente.ToString("N3"))
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.QAcqua)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Dimensioni)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.ripartitori
                    Cel = New Cell(elementoCorrente.Nome)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Dimensioni)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Potenza)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.termostatiche
                    Cel = New Cell(elementoCorrente.Descrizione)
                    nodeFiglio.Cells.Add(Cel)
                    Cel = New Cell(elementoCorrente.Testo1)
                    nodeFiglio.Cells.Add(Cel)

                Case e_TABELLA.detentori
                    Cel = New Cell(elementoCorrente.Descrizione)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Diametro)
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Perdita.ToString("N3"))
                    nodeFiglio.Cells.Add(Cel)

                    Cel = New Cell(elementoCorrente.Materiale)
                    nodeFiglio.Cells.Add(Cel)
                Case Else
                    Cel = New Cell(elementoCorrente.Descrizione)
                    nodeFiglio.Cells.Add(Cel)
                    Cel = New Cell(elementoCorrente.Testo1)
                    nodeFiglio.Cells.Add(Cel)
                    Cel = New Cell(elementoCorrente.Testo2)
                    nodeFiglio.Cells.Add(Cel)

            End Select
            ' Cells(0) is the node's own text, so styling starts at the third column and the first
            ' data column keeps the default style. Every branch adds at least two cells, so
            ' Cells(2) always exists, and the checks cover up to the six data cells added for tubi
            ' and radiatori.
            nodeFiglio.Cells(2).StyleNormal = ElementStyle2
            If nodeFiglio.Cells.Count > 3 Then nodeFiglio.Cells(3).StyleNormal = ElementStyle2
            If nodeFiglio.Cells.Count > 4 Then nodeFiglio.Cells(4).StyleNormal = ElementStyle2
            If nodeFiglio.Cells.Count > 5 Then nodeFiglio.Cells(5).StyleNormal = ElementStyle2
            If nodeFiglio.Cells.Count > 6 Then nodeFiglio.Cells(6).StyleNormal = ElementStyle2
            ' The element goes under the most recently created folder, which is why grouping
            ' depends on brand order.
            nodePadre.Nodes.Add(nodeFiglio)
            stringaMarcaCorrente = elementoCorrente.Marca
        Next
        ' Adding every folder at once between BeginUpdate and EndUpdate means the tree is laid out
        ' once per rebuild rather than once per node.
        AdvTree1.Nodes.AddRange(ls.ToArray)
        If bRicerca Then AdvTree1.ExpandAll()
        AdvTree1.EndUpdate()

    End Sub

    ''' <summary>
    ''' Sets the column titles and visibility for the current Tabella, then sizes the first column
    ''' to fill the space the fixed-width columns leave free, and records which column is rightmost.
    ''' </summary>
    Public Sub setTabella()
        On Error Resume Next
        ColumnHeader1.Text = "Marca e modello".ToUpper
        ' Column 7 starts hidden on each call, and only the tubi and radiatori branches show it
        ' again.
        ColumnHeader7.Visible = False

        Select Case Me.Tabella
            Case e_TABELLA.generatore
                ColumnHeader2.Text = My.Resources.Tipo.ToUpper
                ColumnHeader3.Text = My.Resources.Combustibile.ToUpper
                ColumnHeader4.Text = My.Resources.Potenza.ToUpper
                ColumnHeader5.Visible = False
                ColumnHeader6.Visible = False
            Case e_TABELLA.tubi
                ColumnHeader2.Text = My.Resources.Tipo.ToUpper
                ColumnHeader3.Text = My.Resources.Diametro.ToUpper
                ColumnHeader4.Text = My.Resources.Ø_est.ToUpper & " [mm]"
                ColumnHeader5.Text = My.Resources.Ø_int.ToUpper & " [mm]"
                ColumnHeader6.Text = My.Resources.Materiale.ToUpper
                ColumnHeader7.Text = My.Resources.Peso_kg_m.ToUpper
                ColumnHeader7.Visible = True
            Case e_TABELLA.collettori
                ColumnHeader2.Text = My.Resources.Descrizione.ToUpper
                ColumnHeader3.Text = My.Resources.Codice.ToUpper
                ColumnHeader4.Text = My.Resources.Materiale.ToUpper
                ColumnHeader5.Text = "Ø [mm]"
                ColumnHeader6.Text = My.Resources.n_vie
            Case e_TABELLA.rubinetti, e_TABELLA.curve, e_TABELLA.tee, e_TABELLA.valvole
                ColumnHeader2.Text = My.Resources.Descrizione.ToUpper
                ColumnHeader3.Text = "Ø [mm]"
                ColumnHeader4.Text = My.Resources.Perdita_mm_c_a.ToUpper
                ColumnHeader5.Text = My.Resources.Materiale.ToUpper
                ColumnHeader6.Visible = False
            Case e_TABELLA.radiatori
                ColumnHeader2.Text = My.Resources.Nome.ToUpper
                ColumnHeader3.Text = "Qn [W]"
                ColumnHeader4.Text = "n"
                ColumnHeader5.Text = "H₂O [l]"
                ColumnHeader6.Text = "HˣLˣP"
                ColumnHeader7.Text = My.Resources.Materiale.ToUpper
                ColumnHeader7.Visible = True
            Case e_TABELLA.pannelli
                ColumnHeader2.Text = "Ø [mm]"
                ColumnHeader3.Text = My.Resources.Materiale.ToUpper
                ColumnHeader4.Text = "λ [W/mK]"
                ColumnHeader5.Text = "L [m]"
                ColumnHeader6.Text = "Passi [cm]"
            Case e_TABELLA.ventilconvettori
                ColumnHeader2.Text = My.Resources.Nome.ToUpper
                ColumnHeader3.Text = "Qn [W]"
                ColumnHeader4.Text = "n"
                ColumnHeader5.Text = "H₂O [l]"
                ColumnHeader6.Text = "HˣLˣP"
                ColumnHeader7.Visible = False
            Case e_TABELLA.ripartitori
                ColumnHeader2.Text = My.Resources.Nome.ToUpper
                ColumnHeader3.Text = "HˣLˣP"
                ColumnHeader4.Text = "Pmax.rad [W]"
                ColumnHeader5.Visible = False
                ColumnHeader6.Visible = False
                ColumnHeader7.Visible = False
            Case e_TABELLA.termostatiche
                ColumnHeader2.Text = My.Resources.Nome.ToUpper
                ColumnHeader3.Text = "∆p [bar]"
                ColumnHeader4.Visible = False
                ColumnHeader5.Visible = False
                ColumnHeader6.Visible = False
                ColumnHeader7.Visible = False
            Case e_TABELLA.detentori
                ColumnHeader2.Text = My.Resources.Descrizione.ToUpper
                ColumnHeader3.Text = "Ø [mm]"
                ColumnHeader4.Text = My.Resources.Perdita_mm_c_a.ToUpper
                ColumnHeader5.Text = My.Resources.Materiale.ToUpper
                ColumnHeader6.Visible = False
        End Select
        ColumnHeader1.StyleNormal = "ElementStyle1"
        ColumnHeader2.StyleNormal = "ElementStyle3"
        ColumnHeader3.StyleNormal = "ElementStyle3"
        ColumnHeader4.StyleNormal = "ElementStyle3"
        ColumnHeader5.StyleNormal = "ElementStyle3"
        ColumnHeader6.StyleNormal = "ElementStyle3"
        ColumnHeader7.StyleNormal = "ElementStyle3"
        ' Every data column is 100 wide, and the first column takes the rest. For example, with a
        ' tree 800 wide and a 17 pixel scrollbar, 783 minus columns 2 and 3 and 5 of padding gives
        ' 578. For tubi, with columns 4 to 7 also visible, that leaves 178, while for
        ' termostatiche it stays 578.
        ColumnHeader2.Width.Absolute = 100
        ColumnHeader3.Width.Absolute = 100
        ColumnHeader4.Width.Absolute = 100
        ColumnHeader5.Width.Absolute = 100
        ColumnHeader6.Width.Absolute = 100
        ColumnHeader7.Width.Absolute = 100
        ColumnHeader1.Width.Absolute = Me.AdvTree1.Width - SystemInformation.VerticalScrollBarWidth
        ColumnHeader1.Width.Absolute = ColumnHeader1.Width.Absolute - (ColumnHeader2.Width.Absolute + ColumnHeader3.Width.Absolute + 5)
        ' Ends as the index of the rightmost visible column among 3 to 7.
        ' FlottanteRelazione_Mostra uses its left edge to place the floating panel.
        idLastCol = AdvTree1.Columns.IndexOf(ColumnHeader3)
        If ColumnHeader4.Visible = True Then
            ColumnHeader1.Width.Absolute = ColumnHeader1.Width.Absolute - ColumnHeader4.Width.Absolute
            idLastCol = AdvTree1.Columns.IndexOf(ColumnHeader4)
        End If
        If ColumnHeader5.Visible = True Then
            ColumnHeader1.Width.Absolute = ColumnHeader1.Width.Absolute - ColumnHeader5.Width.Absolute
            idLastCol = AdvTree1.Columns.IndexOf(ColumnHeader5)
        End If
        If ColumnHeader6.Visible = True Then
            ColumnHeader1.Width.Absolute = ColumnHeader1.Width.Absolute - ColumnHeader6.Width.Absolute
            idLastCol = AdvTree1.Columns.IndexOf(ColumnHeader6)
        End If
        If ColumnHeader7.Visible = True Then
            ColumnHeader1.Width.Absolute = ColumnHeader1.Width.Absolute - ColumnHeader7.Width.Absolute
            idLastCol = AdvTree1.Columns.IndexOf(ColumnHeader7)
        End If
    End Sub

    Dim idLastCol As Integer


    ''' <summary>
    ''' Places PanelFloat over the rightmost visible column, centred on the selected row, with Line1
    ''' just under the panel. For example, with the tree top at 25, the row at Y 40, a row height of
    ''' 20 and a panel height of 30, the panel top is 25 + 40 + 10 - 15 = 60.
    ''' </summary>
    Private Sub FlottanteRelazione_Mostra()
        On Error Resume Next
        Dim NodeCorrente As Node = AdvTree1.SelectedNode
        PanelFloat.BackColor = CostantiColori.VERDE_CHIARO
        ' Folders, no selection and the generatore archive get no panel.
        If NodeCorrente Is Nothing OrElse NodeCorrente.Tag = 1 OrElse Me.Tabella = e_TABELLA.generatore Then
            PanelFloat.Visible = False
            Exit Sub
        End If
        PanelFloat.Location = New Point(AdvTree1.Columns(idLastCol).Bounds.Left, Me.AdvTree1.Top + NodeCorrente.Bounds.Location.Y + NodeCorrente.Bounds.Height / 2 - PanelFloat.Height / 2)
        Line1.Location = New Point(NodeCorrente.Bounds.Left + 5, Me.PanelFloat.Top + Me.PanelFloat.Height + 1)
        Line1.Width = NodeCorrente.Bounds.Width
        ' An already visible panel is only moved. A hidden one is shown only if the selected row
        ' is on screen.
        If Not PanelFloat.Visible Then PanelFloat.Visible = NodeCorrente.IsVisible
    End Sub

    ''' <summary>
    ''' Opens the Tabella's edit form with id 0 for a new record. In an expired trial the demo
    ''' message is shown and nothing opens, and the generatore archive has no form. If the dialog is
    ''' not cancelled, the list is cleared and reloaded in the background, and the last created
    ''' element is selected afterwards.
    ''' </summary>
    Public Sub Nuovo()
        On Error Resume Next
        Dim frm As Form
        If Programma.IsProva AndAlso Programma.ProvaScaduta() Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Select Case Tabella
            Case e_TABELLA.generatore
                Exit Sub
            Case e_TABELLA.tubi
                frm = New frmArchivioTubi(0)
            Case e_TABELLA.collettori
                frm = New frmArchivioCollettori(0)
            Case e_TABELLA.curve
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(0, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.Curve)
            Case e_TABELLA.tee
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(0, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.T)
            Case e_TABELLA.rubinetti
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(0, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.Rubinetti)
            Case e_TABELLA.valvole
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(0, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.Valvole)
            Case e_TABELLA.radiatori
                frm = New frmArchivioRadiatori(0)
            Case e_TABELLA.pannelli
                frm = New frmArchivioPannelli(0)
            Case e_TABELLA.ventilconvettori
                frm = New frmArchivioVentilconvettore(0)
            Case e_TABELLA.ripartitori
                frm = New frmRipartitore(0)
            Case e_TABELLA.termostatiche
                frm = New frmValvolaTermostatica(0)
            Case e_TABELLA.detentori
                ' Detentori reuse the thermostatic-valve form, and the Detentore flag switches it
                ' to that variant.
                frm = New frmValvolaTermostatica(0)
                DirectCast(frm, frmValvolaTermostatica).Detentore = True
        End Select

        Dim ret As DialogResult = frm.ShowDialog()
        frm.Dispose()
        If ret = DialogResult.Cancel Then Exit Sub

        elementiDB.Clear() 'Così ricarica l'elenco
        Call New_Load(True)
    End Sub

    ''' <summary>
    ''' Opens the selected element's form for editing. If the dialog is not cancelled, the list is
    ''' reloaded at once on the calling thread, unlike New_Load, and then redrawn and selected. Id 0
    ''' (a folder or nothing) and the generatore archive do nothing.
    ''' </summary>
    Public Sub Modifica()
        On Error Resume Next
        Dim frm As Form
        Dim ret As DialogResult
        If Programma.IsProva AndAlso Programma.ProvaScaduta() Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If Id = 0 Then Exit Sub

        Select Case Tabella
            Case e_TABELLA.generatore
                Exit Sub
            Case e_TABELLA.tubi
                frm = New frmArchivioTubi(Id)
            Case e_TABELLA.collettori
                frm = New frmArchivioCollettori(Id)
            Case e_TABELLA.curve
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(Id, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.Curve)
            Case e_TABELLA.tee
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(Id, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.T)
            Case e_TABELLA.rubinetti
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(Id, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.Rubinetti)
            Case e_TABELLA.valvole
                frm = New frmArchivioCurve_T_Rubinetti_Valvole(Id, frmArchivioCurve_T_Rubinetti_Valvole.E_TIPO.Valvole)
            Case e_TABELLA.radiatori
                frm = New frmArchivioRadiatori(Id)
            Case e_TABELLA.pannelli
                frm = New frmArchivioPannelli(Id)
            Case e_TABELLA.ventilconvettori
                frm = New frmArchivioVentilconvettore(Id)
            Case e_TABELLA.ripartitori
                frm = New frmRipartitore(Id)
            Case e_TABELLA.termostatiche
                frm = New frmValvolaTermostatica(Math.Abs(Id))
            Case e_TABELLA.detentori
                frm = New frmValvolaTermostatica(Math.Abs(Id))
                DirectCast(frm, frmValvolaTermostatica).Detentore = True
        End Select


        ret = frm.ShowDialog()
        frm.Dispose()
        If ret = DialogResult.Cancel Then Exit Sub

        ' elementiDB.Id is set to 0 again right after loading, so later loads are not affected.
        elementiDB.Id = Id 'Lo imposto così lo carica se eliminato o modificato
        elementiDB.CaricaOggettiDisponibili(oggettoDaCaricare)
        elementiDB.Id = 0
        Mostra()
        Seleziona(elementiDB.lastCreatedID)
    End Sub

    ''' <summary>
    ''' Asks for confirmation using the selected row's text and first data cell, deletes the record
    ''' from nomeTabella, removes it from the in-memory list and redraws without a database reload.
    ''' </summary>
    Public Sub Elimina()
        On Error Resume Next
        Dim i As Integer

        If Programma.IsProva AndAlso Programma.ProvaScaduta() Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If AdvTree1.SelectedNodes.Count = 0 Then
            MsgBox(My.Resources.Seleziona_un_elemento_da_elimi, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        If MsgBox(My.Resources.Elimino & AdvTree1.SelectedNodes(0).Text & " " & AdvTree1.SelectedNodes(0).Cells(1).Text & " ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione0) = MsgBoxResult.No Then Exit Sub

        Dim idElemento As Integer = Me.Id

        Call clHelperDBSqlCE.Elimina(Nothing, nomeTabella, idElemento)
        ' Only the first item with a matching id is removed, and Exit For stops the loop before
        ' RemoveAt shifts the later indices.
        For i = 0 To elementiDB.Count - 1
            If elementiDB(i).idDB = idElemento Then
                elementiDB.RemoveAt(i)
                Exit For
            End If
        Next
        Call Mostra()
    End Sub
    ''' <summary>
    ''' Selecting the whole search text before focusing means the next keystroke replaces it.
    ''' </summary>
    Public Sub startSearch()
        txtCercaGenerale.SelectionStart = 0
        txtCercaGenerale.SelectionLength = txtCercaGenerale.Text.Length
        Call txtCercaGenerale.Focus()
    End Sub
    ''' <summary>
    ''' Copies a record by reading it into a new object, setting idDB to 0 and giving it a new GUID,
    ''' so writeOnDB stores it as a new row named "Copia di " plus the model. A positive idDaCopiare
    ''' overrides the selected row, but a selection is still required. The list is then cleared and
    ''' reloaded so the copy is selected.
    ''' </summary>
    Public Sub Duplica(Optional ByVal idDaCopiare As Integer = 0)
        On Error Resume Next
        If Programma.IsProva AndAlso Programma.ProvaScaduta() Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If AdvTree1.SelectedNodes.Count = 0 Then
            MsgBox(My.Resources.Seleziona_un_elemento_da_dupli, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If
        Dim idElemento As Integer = Me.Id
        If idDaCopiare > 0 Then idElemento = idDaCopiare


        ' ogg is late-bound, so readFromDB, writeOnDB and the properties below are resolved at run
        ' time on whichever class istanzaOggetto returned.
        Dim ogg As Object = istanzaOggetto()
        If ogg Is Nothing Then Exit Sub
        With ogg
            Call .readFromDB(idElemento)
            .idDB = 0
            .GUID = Guid.NewGuid.ToString()
            .Modello = "Copia di " & .Modello
            Call .writeOnDB(Nothing)
        End With
        elementiDB.Clear() 'Così ricarica l'elenco
        Call New_Load(True)
    End Sub

    ''' <summary>
    ''' Finds the row by its "E" + id name and scrolls it into view. If no row matches, the
    ''' selection becomes Nothing and FlottanteRelazione_Mostra hides the panel.
    ''' </summary>
    Public Sub Seleziona(_id As Integer)
        On Error Resume Next
        Me.AdvTree1.SelectedNode = AdvTree1.FindNodeByName("E" & _id.ToString)
        If AdvTree1.SelectedNode IsNot Nothing Then AdvTree1.SelectedNode.EnsureVisible()
        FlottanteRelazione_Mostra()
    End Sub

    ''' <summary>
    ''' Passes the selected Id and table to clHelperDBSqlCE.Preferito, then redraws from the list
    ''' already in memory without reloading it.
    ''' </summary>
    Public Sub Preferito()
        On Error Resume Next
        If AdvTree1.SelectedNodes.Count = 0 Then Exit Sub
        Dim idElemento As Integer = Me.Id
        Call clHelperDBSqlCE.Preferito(Nothing, nomeTabella, idElemento, Nothing)
        Call Mostra()
    End Sub

    ''' <summary>
    ''' Maps Tabella to the database table name that Elimina and Preferito use. generatore and any
    ''' unlisted value give an empty string.
    ''' </summary>
    Private Function nomeTabella() As String
        Select Case Me.Tabella
            Case e_TABELLA.tubi
                Return "TubiIdro"
            Case e_TABELLA.collettori
                Return "Collettori"
            Case e_TABELLA.curve
                Return "Curve"
            Case e_TABELLA.tee
                Return "T"
            Case e_TABELLA.rubinetti
                Return "Rubinetti"
            Case e_TABELLA.valvole
                Return "Valvole"
            Case e_TABELLA.radiatori
                Return "Caloriferi"
            Case e_TABELLA.pannelli
                Return "Pannelli"
            Case e_TABELLA.ventilconvettori
                Return "Ventilconvettori"
            Case e_TABELLA.ripartitori
                Return "Ripartitori"
            Case e_TABELLA.detentori
                Return "ValvoleDetentori"
            Case e_TABELLA.termostatiche
                Return "ValvoleTermostatiche"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Loads the selected record and calls its Stampa method, which returns a file path. If that
    ''' file exists, it opens either with the system's associated program or in the built-in word
    ''' processor, which blocks printing in trial mode. Otherwise an error message is shown.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next
        Dim idElemento As Integer
        Dim ogg As Object
        Dim nomeFile As String
        If Programma.IsProva AndAlso Programma.ProvaScaduta() Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        If AdvTree1.SelectedNodes.Count = 0 Then
            MsgBox(My.Resources.Seleziona_un_elemento_da_stamp, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If
        idElemento = Me.Id

        ogg = istanzaOggetto()
        If ogg Is Nothing Then Exit Sub

        nomeFile = ""
        With ogg
            Call .readFromDB(idElemento)
            nomeFile = .Stampa()
        End With


        If IO.File.Exists(nomeFile) Then
            If Programma.UsaWpSistema_WORD Then
                System.Diagnostics.Process.Start(nomeFile)
            Else
                Dim frm As New Bralerex.WordProcessor.frmMain
                frm.NonStampare = Programma.IsProva
                frm.Nome = nomeFile
                frm.ShowDialog()
            End If
        Else
            MsgBox(My.Resources.Non_sono_riuscito_a_stampare_l, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty object of the class for the current Tabella. For generatore, ogg is never
    ''' assigned and Nothing comes back, which makes Duplica and Stampa stop. For detentori and
    ''' termostatiche it also makes Id positive.
    ''' </summary>
    Private Function istanzaOggetto() As Object
        Dim ogg As Object
        Select Case Tabella
            Case e_TABELLA.tubi
                ogg = New clTubo
            Case e_TABELLA.collettori
                ogg = New clCollettore
            Case e_TABELLA.curve
                ogg = New clCurva
            Case e_TABELLA.tee
                ogg = New clT
            Case e_TABELLA.rubinetti
                ogg = New clRubinetto
            Case e_TABELLA.valvole
                ogg = New clValvola
            Case e_TABELLA.radiatori
                ogg = New clRadiatore
            Case e_TABELLA.pannelli
                ogg = New clPannello
            Case e_TABELLA.ventilconvettori
                ogg = New clVentilconvettore
            Case e_TABELLA.ripartitori
                ogg = New Archivi.Elementi.clRipartitore
            Case e_TABELLA.detentori
                Id = Math.Abs(Id)
                ogg = New clValvoleDetentori
            Case e_TABELLA.termostatiche
                Id = Math.Abs(Id)
                ogg = New Archivi.Elementi.clValvolaTermostatica
        End Select
        Return ogg
    End Function
    ''' <summary>
    ''' Maps Tabella to the object kind the list loader expects. Any unlisted value falls back to
    ''' tubi.
    ''' </summary>
    Private Function oggettoDaCaricare() As clClasseBase.E_TIPO_OGGETTO
        Select Case Tabella
            Case e_TABELLA.generatore
                Return clClasseBase.E_TIPO_OGGETTO.generatore
            Case e_TABELLA.tubi
                Return clClasseBase.E_TIPO_OGGETTO.tubi
            Case e_TABELLA.collettori
                Return clClasseBase.E_TIPO_OGGETTO.collettori
            Case e_TABELLA.curve
                Return clClasseBase.E_TIPO_OGGETTO.curve
            Case e_TABELLA.tee
                Return clClasseBase.E_TIPO_OGGETTO.tee
            Case e_TABELLA.rubinetti
                Return clClasseBase.E_TIPO_OGGETTO.rubinetti
            Case e_TABELLA.valvole
                Return clClasseBase.E_TIPO_OGGETTO.valvole
            Case e_TABELLA.radiatori
                Return clClasseBase.E_TIPO_OGGETTO.radiatori
            Case e_TABELLA.pannelli
                Return clClasseBase.E_TIPO_OGGETTO.pannelli
            Case e_TABELLA.ventilconvettori
                Return clClasseBase.E_TIPO_OGGETTO.ventilconvettori
            Case e_TABELLA.ripartitori
                Return clClasseBase.E_TIPO_OGGETTO.ripartitoreCalore
            Case e_TABELLA.termostatiche
                Return clClasseBase.E_TIPO_OGGETTO.termostatica
            Case e_TABELLA.detentori
                Return clClasseBase.E_TIPO_OGGETTO.detentore
            Case Else
                Return clClasseBase.E_TIPO_OGGETTO.tubi
        End Select
    End Function

    Public Sub settaRicerca(testo As String)
        txtCercaGenerale.Text = testo
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. The list is built in a local and assigned to elementiDB only once
    ''' fully loaded, so Mostra never walks a half-filled list.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next

        ' The selection flag is passed straight through as Result, so the completion handler on
        ' the UI thread can read it.
        Dim selezionaUltimo As Boolean = e.Argument
        Dim listaNuova As New clListaOggettiDisponibili
        listaNuova.CaricaOggettiDisponibili(oggettoDaCaricare)
        elementiDB = listaNuova
        e.Result = selezionaUltimo
    End Sub

    ''' <summary>
    ''' BackgroundWorker raises this on the thread that started it, here the UI thread, so it is
    ''' safe to rebuild the tree. Seleziona runs only when New_Load asked for it.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Call Mostra()
        If e.Result Then Seleziona(elementiDB.lastCreatedID)
    End Sub

    ''' <summary>
    ''' Each keystroke rebuilds the tree from memory, with no database access.
    ''' </summary>
    Private Sub txtCercaGenerale_TextChanged(sender As Object, e As EventArgs) Handles txtCercaGenerale.TextChanged
        Call Mostra()
    End Sub


#Region "Menu contestuale"
    ''' <summary>
    ''' Clicks on the menu item and on the panel button share this handler, and the same pattern is
    ''' used for Modifica, Duplica and Elimina below.
    ''' </summary>
    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaToolStripMenuItem.Click, btnRel_Nuovo.Click
        Call Nuovo()
        RaiseEvent NewElement(Me, New EventArgs)
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click, btnRel_Modifica.Click
        Call Modifica()
        RaiseEvent EditElement(Me, New EventArgs)
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click, btnRel_Duplica.Click
        Call Duplica()
        RaiseEvent DuplicateElement(Me, New EventArgs)
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ELiminaToolStripMenuItem.Click, btnRel_Elimina.Click
        Call Elimina()
        RaiseEvent DeleteElement(Me, New EventArgs)
    End Sub

    Private Sub StampaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StampaToolStripMenuItem.Click
        Call Stampa()
        RaiseEvent PrintElement(Me, New EventArgs)
    End Sub
    Private Sub PreferitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreferitoToolStripMenuItem.Click
        Call Preferito()
        RaiseEvent FavoriteElement(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Enables the item actions only when something is selected. The new and favourite items are
    ''' left as they are, and the floating panel is placed again before the menu shows.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        Dim abilita As Boolean = AdvTree1.SelectedNodes.Count > 0
        ModificaToolStripMenuItem.Enabled = abilita
        ELiminaToolStripMenuItem.Enabled = abilita
        DuplicaToolStripMenuItem.Enabled = abilita
        StampaToolStripMenuItem.Enabled = abilita
        FlottanteRelazione_Mostra()
    End Sub
#End Region

    ''' <summary>
    ''' The panel is positioned in tree coordinates, so it is hidden whenever the rows move under
    ''' it.
    ''' </summary>
    Private Sub AdvTree1_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles AdvTree1.MouseWheel
        PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree1_Resize(sender As Object, e As System.EventArgs) Handles AdvTree1.Resize
        PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree1_NodeClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        Call FlottanteRelazione_Mostra()
    End Sub

    Private Sub AdvTree1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles AdvTree1.Scroll
        PanelFloat.Visible = False
    End Sub

    ''' <summary>
    ''' The closed-folder image is set before the Tag check, so element rows get it too. Only
    ''' folders are recorded in pDizioAperte, keyed by brand text.
    ''' </summary>
    Private Sub AdvTree1_AfterCollapse(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse
        PanelFloat.Visible = False
        e.Node.Image = My.Resources.Folder_16x16
        If e.Node.Tag = 2 Then Exit Sub
        If Not pDizioAperte.ContainsKey(e.Node.Text) Then
            pDizioAperte.Add(e.Node.Text, False)
        Else
            pDizioAperte(e.Node.Text) = False
        End If
    End Sub

    ''' <summary>
    ''' Same as AfterCollapse, except the open-folder image is used and the brand is recorded as
    ''' expanded.
    ''' </summary>
    Private Sub AdvTree1_AfterExpand(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand
        PanelFloat.Visible = False
        e.Node.Image = My.Resources.FolderOpen_16x16_72
        If e.Node.Tag = 2 Then Exit Sub
        If Not pDizioAperte.ContainsKey(e.Node.Text) Then
            pDizioAperte.Add(e.Node.Text, True)
        Else
            pDizioAperte(e.Node.Text) = True
        End If
    End Sub

    ''' <summary>
    ''' For a folder, Id becomes 0 and Selected is not raised. For an element, Id is parsed from the
    ''' node name without its "E" prefix, and Selected gets "Marca|Modello", for example
    ''' "Brand|Model" for a row under the Brand folder.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        Dim stringaSelezione As String = "{0}|{1}"
        If e.Node.Tag = 1 Then
            stringaSelezione = String.Format(stringaSelezione, e.Node.Text, "")
            Id = 0
        Else
            stringaSelezione = String.Format(stringaSelezione, e.Node.Parent.Text, e.Node.Text)
            Id = e.Node.Name.Substring(1)
            RaiseEvent Selected(stringaSelezione, New EventArgs)
        End If

    End Sub

    ''' <summary>
    ''' Keeps Line1 showing and hiding together with the panel.
    ''' </summary>
    Private Sub PanelFloat_VisibleChanged(sender As Object, e As EventArgs) Handles PanelFloat.VisibleChanged
        Line1.Visible = PanelFloat.Visible
    End Sub

    ''' <summary>
    ''' Resets Id when the selection is cleared, so the actions that check Id do nothing.
    ''' </summary>
    Private Sub AdvTree1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AdvTree1.SelectedIndexChanged
        If AdvTree1.SelectedNodes.Count = 0 Then Id = 0
    End Sub

    ''' <summary>
    ''' Double-clicking a folder leaves Id at 0, so Modifica returns without opening a form.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        Modifica()
    End Sub
End Class
End Namespace
