' A user control that lists radiators from the archive in an AdvTree grid and lets the user
' search, filter, mark favourites, duplicate, delete and pick one. A BackgroundWorker fills
' pElementi off the UI thread, and its completion calls Mostra, which rebuilds every row; Filtra
' then only toggles row visibility according to the filter panel. On the first build only, Mostra
' seeds the filter panel's brand and material lists and its value ranges. The row action buttons
' float over the selected row and are repositioned on each selection. Choosing a row stores its
' database id in the public id field and raises ElementSelected followed by Close.
Option Explicit On
Imports TERMOLOG.Strumenti
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.Editors

Public Class ctrViewRadiatori
    ''' <summary>
    ''' Positions match the order in which Mostra fills node.Cells: the node text is cell 0 and each
    ''' added cell follows, so these values index cells directly. The marca cell's Tag carries the
    ''' favourite flag and the arredo cell's Tag carries the Termoarredo flag.
    ''' </summary>
    Private Enum E_COL As Integer
        'COLONNE
        preferito
        arredo
        marca
        modello
        tipo
        q
        n
        materiale
        h
        l
        p
    End Enum
    Private Enum E_MODO As Integer
        nessunaSelezione
        selezionaUltimo
        selezionaCreazione
    End Enum

    ''' <summary>
    ''' Holds the idDB of the selected row, refreshed on selection and on btnSeleziona; it is 0 when
    ''' nothing or the placeholder row is selected.
    ''' </summary>
    Public id As Integer

    'Class
    Private pElementi As New clListaOggettiDisponibili
    Private pStileFar As ElementStyle                       'STILE COLONNE CON VALORE NUMERICO ALLINEATE A DESTRA
    Private pStileNear As ElementStyle                      'STILE COLONNE CON VALORE TESTUALE ALLINEATE A SINISTRA
    Private pStileCenter As ElementStyle                    'STILE COLONNE CON VALORE TESTUALE ALLINEATE AL CENTRO
    ''' <summary>
    ''' Centred white text on silver, used only for the arredo cell (T/C).
    ''' </summary>
    Private pStileCenter2 As ElementStyle
    Private pModo As E_MODO = E_MODO.nessunaSelezione

    ''' <summary>
    ''' Toggled by btnShowFilters; while False, Filtra makes every row visible instead of filtering.
    ''' </summary>
    Private pFiltrato As Boolean

    ''' <summary>
    ''' Raised before Close, with the public id field already set to the chosen row.
    ''' </summary>
    Public Event ElementSelected(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Close(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Sub New()
        InitializeComponent()
        initForm()
    End Sub

#Region "funzioni pubbliche"
    ''' <summary>
    ''' Rebuilds the grid from pElementi. The general search text is applied here while nodes are
    ''' built, whereas the panel filters are applied afterwards by Filtra. With On Error Resume
    ''' Next, a failing statement is skipped and the loop goes on.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next
        Dim guidModificato As String

        Dim listaAutoCompleto As New System.Windows.Forms.AutoCompleteStringCollection
        Dim cercaGenerale As String = txtCercaGenerale.Text.ToLower
        Dim newNodo As Node
        Dim newNodi As New List(Of Node)


        'Searching
        If AdvTree1.SelectedNodes.Count > 0 Then guidModificato = AdvTree1.SelectedNodes(0).Name

        'Aggiorna Archivio
        AdvTree1.BeginUpdate()
        ' Every node is disposed, so the previous selection is captured on the line above, before
        ' this call.
        AdvTree1.ClearAndDisposeAllNodes()

        ' The placeholder row has Tag 0, so getId returns 0 for it and the action buttons stay
        ' hidden.
        If pElementi.Count = 0 Then
            newNodo = New Node("nessun elemento presente")
            newNodo.Tag = 0
            newNodi.Add(newNodo)
        End If

        Dim dimensioni() As String
        Dim marche As New List(Of String)
        Dim Materiali As New List(Of String)

        Dim filtroGenerale As Boolean = (cercaGenerale <> "")

        Dim valoreMaxQ, valoreMinQ, valoreMaxn, valoreMinn As Single
        ' Minimums start at 100000 so the first element replaces them, and maximums start at 0; if
        ' no element passes the search, the seeded range fields show these starting values.
        valoreMinn = 100000
        valoreMinQ = valoreMinn

        'AGGIORNA DATI OGGETTO
        For Each Radiatore As clInfoBaseOggetto In pElementi
            If filtroGenerale Then
                ' Case-insensitive substring match on Descrizione, Marca or Modello; an element
                ' matching none of them gets no node.
                If Not ((Radiatore.Descrizione.ToLower.Contains(cercaGenerale)) OrElse (Radiatore.Marca.ToLower.Contains(cercaGenerale)) OrElse (Radiatore.Modello.ToLower.Contains(cercaGenerale))) Then Continue For
            End If

            ' Dimensioni is expected as three parts separated by x, for example "600x800x100"
            ' giving h=600, l=800 and p=100 in cells 8, 9 and 10.
            dimensioni = Radiatore.Dimensioni.Split(CChar("x"))
            ' Preferito() toggles between these same two characters, so they must stay identical
            ' in both places.
            Dim simboloPreferito As String = CType(IIf(Radiatore.Preferito, "♥", "♡"), String)
            Dim arredo As String = CType(IIf(Radiatore.Termoarredo, "T", "C"), String)

            newNodo = New Node()
            newNodo.Text = simboloPreferito
            newNodo.Cells.Add(New Cell(arredo))
            newNodo.Cells.Add(New Cell(Radiatore.Marca))
            newNodo.Cells.Add(New Cell(Radiatore.Modello))
            newNodo.Cells.Add(New Cell(Radiatore.Nome))
            newNodo.Cells.Add(New Cell(Radiatore.Potenza))

            newNodo.Cells.Add(New Cell(Radiatore.Esponente.ToString("N3")))
            newNodo.Cells.Add(New Cell(Radiatore.Materiale))
            newNodo.Cells.Add(New Cell(dimensioni(0)))
            newNodo.Cells.Add(New Cell(dimensioni(1)))
            newNodo.Cells.Add(New Cell(dimensioni(2)))

            newNodo.Cells(0).Tooltip = ColumnHeader10.Tooltip
            newNodo.Cells(1).Tooltip = ColumnHeader11.Tooltip
            newNodo.Cells(8).Tooltip = ColumnHeader7.Tooltip
            newNodo.Cells(9).Tooltip = ColumnHeader8.Tooltip
            newNodo.Cells(10).Tooltip = ColumnHeader9.Tooltip
            newNodo.Cells(7).Tooltip = ColumnHeader6.Tooltip

            newNodo.Style = pStileNear
            newNodo.Cells(1).StyleNormal = pStileCenter2
            newNodo.Cells(0).StyleNormal = pStileCenter
            newNodo.Cells(7).StyleNormal = pStileCenter
            newNodo.Cells(6).StyleNormal = pStileFar
            newNodo.Cells(5).StyleNormal = pStileFar
            newNodo.Cells(8).StyleNormal = pStileFar
            newNodo.Cells(9).StyleNormal = pStileFar
            newNodo.Cells(10).StyleNormal = pStileFar

            ' Filtra reads these tags for the Termoarredo/Componibili and favourite tests, and
            ' Preferito() rewrites the marca tag, so filtering needs no rebuild.
            newNodo.Cells(1).Tag = Radiatore.Termoarredo
            newNodo.Cells(2).Tag = Radiatore.Preferito

            ' Tag is the database id used by getId and Search; Name keeps the GUID.
            newNodo.Tag = Radiatore.idDB
            newNodo.Name = Radiatore.GUID
            newNodo.DragDropEnabled = False

            If Radiatore.Preferito Then
                newNodo.ImageIndex = 2
            Else
                newNodo.ImageIndex = 0
            End If


            newNodi.Add(newNodo)
            newNodo = Nothing

            ' Brands and materials are collected without duplicates for the check lists, while the
            ' autocomplete source gets every non-empty brand, repeats included.
            If Not marche.Contains(Radiatore.Marca) Then marche.Add(Radiatore.Marca)
            If Not Materiali.Contains(Radiatore.Materiale) Then Materiali.Add(Radiatore.Materiale)
            If Radiatore.Marca <> "" Then listaAutoCompleto.Add(Radiatore.Marca)


            ' Running range of power and exponent over the displayed elements, used only to seed
            ' the range fields.
            valoreMaxQ = Math.Max(CSng(Radiatore.Potenza), valoreMaxQ)
            valoreMinQ = Math.Min(CSng(Radiatore.Potenza), valoreMinQ)
            valoreMaxn = CSng(Math.Max(Radiatore.Esponente, valoreMaxn))
            valoreMinn = CSng(Math.Min(Radiatore.Esponente, valoreMinn))

        Next

        ' Counts the nodes built here, so it reflects the general search; Filtra later overwrites
        ' it with visible/total.
        lblFiltro.Text = String.Format("{0}", newNodi.Count.ToString("N0"))

        AdvTree1.Nodes.AddRange(newNodi.ToArray)

        'AdattaColonne
        AdattaColonne()


        AdvTree1.EndUpdate()
        If AdvTree1.SelectedNodes.Count > 0 Then AdvTree1.SelectedNodes(0).EnsureVisible()

        'caricaCasaProduzione per la ricerca generale
        If cercaGenerale = "" Then
            txtCercaGenerale.AutoCompleteCustomSource.Clear()
            txtCercaGenerale.AutoCompleteCustomSource = listaAutoCompleto
        End If

        ' Only the first build seeds the range fields and the check lists, with every item
        ' checked; later rebuilds keep the user's choices. For example, powers 500, 1200 and 800
        ' give Qmin 500.000 and Qmax 1200.000.
        If chkMarca.Items.Count = 0 Then
            txtnMax.Text = valoreMaxn.ToString("N3")
            txtQmax.Text = valoreMaxQ.ToString("N3")
            txtnMin.Text = valoreMinn.ToString("N3")
            txtQmin.Text = valoreMinQ.ToString("N3")

            'marca
            chkMarca.BeginUpdate()
            chkMarca.Items.Clear()
            chkMarca.Items.AddRange(marche.ToArray)
            For i As Integer = 0 To chkMarca.Items.Count - 1
                chkMarca.SetItemChecked(i, True)
            Next
            chkMarca.EndUpdate()

            'materiali
            chkMateriali.BeginUpdate()
            chkMateriali.Items.Clear()
            chkMateriali.Items.AddRange(Materiali.ToArray())
            For i As Integer = 0 To chkMateriali.Items.Count - 1
                chkMateriali.SetItemChecked(i, True)
            Next
            chkMateriali.EndUpdate()
        End If

        Select Case pModo
            Case E_MODO.nessunaSelezione
            Case E_MODO.selezionaCreazione
                If guidModificato <> "" Then

                End If
            Case E_MODO.selezionaUltimo
        End Select


        ' Buttons are shown only if a selected row exists and is still visible.
        If AdvTree1.SelectedNode IsNot Nothing Then
            MostraNascondiPulsanti(AdvTree1.SelectedNode.Visible)
        Else
            MostraNascondiPulsanti(False)
        End If

        ' New nodes are all visible, so the panel filter is reapplied when it is active.
        If pFiltrato Then Filtra()
    End Sub
    ''' <summary>
    ''' Gives the three text columns (headers 1 to 3) equal shares of the width left after the
    ''' scrollbar and the fixed columns 4 to 11. Example: width 917, scrollbar 17, fixed columns 540
    ''' give 360/3 = 120, so the widths become 116, 120 and 120. A share under 60 is replaced by
    ''' 100.
    ''' </summary>
    Private Sub AdattaColonne()
        On Error Resume Next
        Dim larghezzaColonna As Single = CType(AdvTree1.Width - SystemInformation.VerticalScrollBarWidth, Single)
        larghezzaColonna -= ColumnHeader4.Width.Absolute
        larghezzaColonna -= ColumnHeader5.Width.Absolute
        larghezzaColonna -= ColumnHeader6.Width.Absolute
        larghezzaColonna -= ColumnHeader7.Width.Absolute
        larghezzaColonna -= ColumnHeader8.Width.Absolute
        larghezzaColonna -= ColumnHeader9.Width.Absolute
        larghezzaColonna -= ColumnHeader10.Width.Absolute
        larghezzaColonna -= ColumnHeader11.Width.Absolute
        larghezzaColonna /= 3
        If larghezzaColonna < 60 Then larghezzaColonna = 100
        ColumnHeader1.Width.Absolute = CInt(larghezzaColonna - 4)
        ColumnHeader2.Width.Absolute = CInt(larghezzaColonna)
        ColumnHeader3.Width.Absolute = CInt(larghezzaColonna)
    End Sub
    Private Sub MostraNascondiPulsanti(ByVal valore As Boolean)
        btnSeleziona.Visible = valore
        btnPreferito.Visible = valore
        btnElimina.Visible = valore
        btnDuplica.Visible = valore
    End Sub
    ''' <summary>
    ''' Shows only rows that pass all seven tests: checked brand, checked material, favourite if
    ''' chkPreferito, the Termoarredo/Componibili choice, and the Q and n ranges when enabled.
    ''' </summary>
    Private Sub Filtra()
        On Error Resume Next
        ' RimuoviFiltri sets Tag to "A" while it resets controls, so the change handlers that call
        ' here return at once.
        If PanelFilter.Tag = "A" Then Exit Sub
        If Not pFiltrato Then
            AdvTree1.BeginUpdate()
            For Each Nodi As Node In AdvTree1.Nodes
                Nodi.Visible = True
            Next
            AdvTree1.EndUpdate()
            Exit Sub
        End If

        Dim listaMateriali As New List(Of String)
        For i As Integer = 0 To chkMateriali.Items.Count - 1
            If Not chkMateriali.GetItemChecked(i) Then Continue For
            listaMateriali.Add(chkMateriali.Items(i).ToString)
        Next

        Dim listaMarche As New List(Of String)
        For i As Integer = 0 To chkMarca.Items.Count - 1
            If Not chkMarca.GetItemChecked(i) Then Continue For
            listaMarche.Add(chkMarca.Items(i).ToString)
        Next

        AdvTree1.BeginUpdate()

        'solo dopo aver effettuato questo procedimento i nodi possono diventare visibili
        Dim contEl As Integer

        'se l'elemento ha una potenza o esponente compreso tra inferiore e maggiore viene reso visibile
        Dim Q, n As Single
        'Poiché nella maschera di ricerca i controlli txtQmin txtQmax non sono ordinati, li ordino prima di iniziare la procedura di filtraggio, così da non avere la necessità di ordinarli ad ogni ciclo
        Dim qMin, qMax, nMin, nMax, valore As Single
        ' The bounds are swapped when entered reversed; for example min "1500" and max "800" give
        ' qMin 800 and qMax 1500. Both ranges are inclusive.
        qMin = CSng(txtQmin.Text)
        valore = CSng(txtQmax.Text)
        If qMin < valore Then
            qMax = valore
        Else
            qMax = qMin
            qMin = valore
        End If
        nMin = CSng(txtnMin.Text)
        valore = CSng(txtnMax.Text)
        If nMin < valore Then
            nMax = valore
        Else
            nMax = nMin
            nMin = valore
        End If

        Dim condizioneTot As Boolean
        Dim condizione(6) As Boolean

        For Each nodo As Node In AdvTree1.Nodes
            condizioneTot = True
            condizione(0) = listaMarche.Contains(nodo.Cells(E_COL.marca).Text)
            condizione(1) = listaMateriali.Contains(nodo.Cells(E_COL.materiale).Text)

            If chkPreferito.Checked Then
                condizione(2) = CBool(nodo.Cells(E_COL.marca).Tag)
            Else
                condizione(2) = True
            End If

            condizione(3) = True
            condizione(4) = True
            ' With both boxes checked, every row passes. With only one checked, the arredo tag
            ' must be True for Termoarredi or False for Componibili. With neither checked, both
            ' tests stay True and every row passes.
            If chkTermoarredi.Checked AndAlso chkComponibili.Checked Then
                'non faccio nulla così entrambe le categorie rimangono visibili
            Else
                If chkTermoarredi.Checked AndAlso Not chkComponibili.Checked Then
                    condizione(3) = CBool(nodo.Cells(E_COL.arredo).Tag)
                End If
                If chkComponibili.Checked AndAlso Not chkTermoarredi.Checked Then
                    condizione(4) = Not CBool(nodo.Cells(E_COL.arredo).Tag)
                End If
            End If
            If chkQ.Checked Then
                ' Q and n are parsed back from the cell text written by Mostra, so they follow the
                ' same culture formatting.
                Q = CSng(nodo.Cells(E_COL.q).Text)
                condizione(5) = If(Q <= qMax AndAlso Q >= qMin, True, False)
            Else
                condizione(5) = True
            End If
            If chkn.Checked Then
                n = CSng(nodo.Cells(E_COL.n).Text)
                condizione(6) = If(n <= nMax AndAlso n >= nMin, True, False)
            Else
                condizione(6) = True
            End If

            'Calcolo la sua ricerca complessiva
            condizioneTot = condizione(0) AndAlso condizione(1) AndAlso condizione(2) AndAlso
                condizione(3) AndAlso condizione(4) AndAlso condizione(5) AndAlso condizione(6)

            'se l'elemento deve essere visibile ne apporto la visibilità e aumento il contatore degli elementi visibili
            'sarebbe sbagliata la condizione contraria poiché altrimenti renderebbe invisibili 
            ' anche elementi precedentemente filtrati diversamente
            nodo.Visible = condizioneTot
            If condizioneTot Then contEl += 1
        Next
        AdvTree1.EndUpdate()
        AdvTree1.Refresh()
        ' Shown as visible/total, for example "12/40"; the total is pElementi.Count, so after a
        ' general search it still counts all loaded elements.
        lblFiltro.Text = String.Format("{0}/{1}", contEl.ToString("N0"), pElementi.Count.ToString("N0"))
        If AdvTree1.SelectedNode IsNot Nothing Then
            MostraNascondiPulsanti(AdvTree1.SelectedNode.Visible)
        Else
            MostraNascondiPulsanti(False)
        End If
    End Sub
    ''' <summary>
    ''' Resets the panel controls with filtering suspended, filters once, then clicks
    ''' btnShowFilters, which flips pFiltrato and filters again.
    ''' </summary>
    Private Sub RimuoviFiltri()
        On Error Resume Next
        PanelFilter.Tag = "A"

        txtCercaGenerale.Text = ""
        chkComponibili.Checked = True
        chkTermoarredi.Checked = True
        chkQ.Checked = False
        chkn.Checked = False
        ' Clears only the list selection; the checked state of the items is left as it is.
        chkMarca.SelectedItems.Clear()
        chkMateriali.SelectedItems.Clear()

        PanelFilter.Tag = ""
        Filtra()

        btnShowFilters.PerformClick()
    End Sub
    ''' <summary>
    ''' Sets the tree appearance, builds the cell styles used by Mostra and configures the search
    ''' box for custom-source autocomplete.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next


        helper.advTree_SistemaColori14(AdvTree1, True, False, 10)
        AdvTree1.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        AdvTree1.HotTracking = True
        AdvTree1.NodeSpacing = 10
        AdvTree1.GridRowLines = False
        'CREAZIONE STILE COLONNA
        pStileFar = New ElementStyle
        pStileFar.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        pStileFar.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.EllipsisWord
        pStileFar.TextColor = CostantiColori.NERO80

        'CREAZIONE STILE RIGA CON COLONNA TESTUALE
        pStileNear = New ElementStyle
        pStileNear.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        pStileNear.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.EllipsisWord
        pStileNear.TextColor = CostantiColori.NERO80

        pStileCenter = New ElementStyle
        pStileCenter.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        pStileCenter.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.None

        pStileCenter2 = New ElementStyle
        pStileCenter2.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        pStileCenter2.TextTrimming = DevComponents.DotNetBar.eStyleTextTrimming.None
        pStileCenter2.BackColor = Color.Silver
        pStileCenter2.TextColor = Color.White

        pStileNear.TextColor = CostantiColori.NERO80

        ColumnHeader4.StyleNormal = ""
        ColumnHeader5.StyleNormal = ""

        txtCercaGenerale.Border.BackgroundImage = My.Resources.search_glyph
        txtCercaGenerale.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        txtCercaGenerale.AutoCompleteSource = AutoCompleteSource.CustomSource
        chkMateriali.CheckOnClick = True

        ColumnHeader11.Width.Absolute = 20
    End Sub
    ''' <summary>
    ''' Starts a load only when nothing is loaded yet; Mostra runs when the worker completes.
    ''' </summary>
    Public Sub New_Load()
        If pElementi.Count = 0 Then BackgroundWorker1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Selects the first row whose Tag equals the id and makes it visible even if a filter had
    ''' hidden it.
    ''' </summary>
    Public Sub Search(ByVal id As Integer)
        On Error Resume Next
        Dim idElemento As Integer
        For Each nodo As Node In AdvTree1.Nodes
            idElemento = CType(nodo.Tag, Integer)
            If id = idElemento Then
                AdvTree1.SelectedNode = nodo
                nodo.Visible = True
                AdvTree1.SelectedNode.EnsureVisible()
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "funzioni private"
    Private Sub Modifica()
        On Error Resume Next
        Dim id As Integer = getId()
        If id = 0 Then Exit Sub
        Dim frm As New frmArchivioRadiatori(id)
        ' The dialog result is stored before the form is disposed; only OK goes on to New_Load.
        Dim esito As System.Windows.Forms.DialogResult = frm.ShowDialog
        frm.Dispose()
        If esito <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        New_Load()
    End Sub
    Private Sub Elimina()
        On Error Resume Next
        Dim id As Integer = getId()
        If id = 0 Then Exit Sub
        If MsgBox("Elimino l'elemento seleionato?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        ' A return of 0 from the helper leaves the row in the tree; any other value removes it.
        If clHelperDBSqlCE.Elimina(Nothing, "Caloriferi", id) = 0 Then Exit Sub
        AdvTree1.SelectedNode.Remove()
    End Sub
    ''' <summary>
    ''' Toggles the favourite in the database, then flips the heart symbol and the marca tag locally
    ''' so Filtra's favourite test matches without a rebuild.
    ''' </summary>
    Private Sub Preferito()
        On Error Resume Next
        Dim id As Integer = getId()
        If id = 0 Then Exit Sub
        clHelperDBSqlCE.Preferito(Nothing, "Caloriferi", id, Nothing)
        Dim simboloPreferito As String = AdvTree1.SelectedNode.Cells(0).Text
        If simboloPreferito = "♥" Then simboloPreferito = "♡" Else simboloPreferito = "♥"
        AdvTree1.SelectedNode.Cells(0).Text = simboloPreferito
        AdvTree1.SelectedNode.Cells(E_COL.marca).Tag = (simboloPreferito = "♥")
    End Sub
    Private Sub Duplica()
        On Error Resume Next
        Dim id As Integer = getId()
        If id = 0 Then Exit Sub
        Dim newOggetto As New clRadiatore
        newOggetto.readFromDB(id, Nothing)
        ' Setting idDB to 0 and giving a new GUID makes the read record a separate object; the
        ' value returned by writeOnDB becomes its id. For example, model "K2" is saved as "K2
        ' (1)".
        newOggetto.idDB = 0
        newOggetto.GUID = Guid.NewGuid.ToString
        newOggetto.Modello = newOggetto.Modello & " (1)"
        newOggetto.idDB = newOggetto.writeOnDB(Nothing, False)

        ' The copy of the row is inserted at the original's index, so it appears just above it,
        ' and it takes the new GUID and id.
        Dim nodo As Node = AdvTree1.SelectedNode.Copy
        nodo.Name = newOggetto.GUID
        nodo.Tag = newOggetto.idDB
        AdvTree1.Nodes.Insert(AdvTree1.SelectedNode.Index, nodo)
        AdvTree1.SelectedNode = nodo

        nodo.EnsureVisible()

    End Sub
    ''' <summary>
    ''' Returns 0 when nothing is selected; the placeholder row also yields 0 through its Tag.
    ''' </summary>
    Private Function getId() As Integer
        If AdvTree1.SelectedNode Is Nothing Then Return 0
        Dim id As Integer = CType(AdvTree1.SelectedNode.Tag, Integer)
        Return id
    End Function

#End Region

#Region "Eventi"

    ''' <summary>
    ''' Runs on the worker thread and only loads data; all UI work waits for RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        pElementi.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.RADIATORE)
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Mostra()
    End Sub


    Private Sub txtCercaGenerale_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaGenerale.KeyDown
        ' Enter reloads and rebuilds with the current search text; the IsBusy check avoids
        ' starting the worker while it is still running.
        If e.KeyCode = Keys.Enter AndAlso Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Showing or hiding the panel turns filtering on or off, then column widths are recomputed.
    ''' </summary>
    Private Sub ButtonX2_Click(sender As System.Object, e As System.EventArgs) Handles btnShowFilters.Click
        On Error Resume Next
        pFiltrato = Not pFiltrato
        PanelFilter.Visible = pFiltrato
        Filtra()
        AdattaColonne()
    End Sub
    ''' <summary>
    ''' Each range box is editable only while its checkbox is on; chkPreferito only triggers a
    ''' refilter.
    ''' </summary>
    Private Sub chkQ_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkn.CheckedChanged, chkQ.CheckedChanged, chkPreferito.CheckedChanged
        txtQmax.Enabled = chkQ.Checked
        txtQmin.Enabled = chkQ.Checked
        txtnMax.Enabled = chkn.Checked
        txtnMin.Enabled = chkn.Checked
        Filtra()

    End Sub
    Private Sub txtQmin_LostFocus(sender As Object, e As System.EventArgs) Handles txtQmax.LostFocus, txtnMin.LostFocus, txtnMax.LostFocus, txtQmin.LostFocus
        Filtra()

    End Sub
    Private Sub txtQmin_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtQmin.KeyPress, txtQmin.KeyPress, txtQmin.KeyPress, txtQmin.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub
    ''' <summary>
    ''' One handler serves all row buttons, dispatching on sender. Seleziona needs a real row (id
    ''' not 0) and raises ElementSelected and then Close.
    ''' </summary>
    Private Sub btnSeleziona_Click(sender As Object, e As System.EventArgs) Handles btnSeleziona.Click, btnPreferito.Click, btnElimina.Click, btnDuplica.Click
        On Error Resume Next
        Select Case True
            Case sender Is btnSeleziona
                id = getId()
                If id = 0 Then Exit Sub
                RaiseEvent ElementSelected(Me, e)
                RaiseEvent Close(Me, e)
            Case sender Is btnElimina
                Elimina()
            Case sender Is btnPreferito
                Preferito()
            Case sender Is btnDuplica
                Duplica()
        End Select
    End Sub
    Private Sub AdvTree1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree1.SelectionChanged
        On Error Resume Next
        id = getId()
        ' The action buttons appear only for a row with a database id greater than 0.
        MostraNascondiPulsanti(id > 0)

    End Sub
    Private Sub btnChiudi_Click(sender As Object, e As System.EventArgs) Handles btnChiudi.Click
        RaiseEvent Close(Me, e)
    End Sub
    Private Sub chkTermoarredi_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkComponibili.CheckedChanged, chkTermoarredi.CheckedChanged
        Filtra()
    End Sub
    ''' <summary>
    ''' Lays the action buttons over the selected row. Each button is a third of ColumnHeader9's
    ''' width and one row plus NodeSpacing high. Seleziona, Elimina and Duplica are placed leftwards
    ''' from ColumnHeader9's right edge. Example: width 90 and right edge 700 give buttons 30 wide
    ''' at x 674, 644 and 614. Preferito sits at the right edge of ColumnHeader10.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        If e.Node IsNot Nothing Then
            Dim margine As Single = CSng(AdvTree1.NodeSpacing / 2)
            Dim cella As DevComponents.AdvTree.Cell = e.Node.Cells(1)
            btnSeleziona.Size = New Size(CInt(ColumnHeader9.Bounds.Width / 3), e.Node.Bounds.Height + AdvTree1.NodeSpacing)

            btnPreferito.Size = btnSeleziona.Size
            btnElimina.Size = btnSeleziona.Size
            btnDuplica.Size = btnSeleziona.Size

            ' The top is raised by half the node spacing (5 with spacing 10) so the button covers
            ' the row's padding.
            Dim posY As Single = cella.Bounds.Top - margine
            btnSeleziona.Location = New Point(CInt(ColumnHeader9.Bounds.Right - btnSeleziona.Width + 4), CInt(posY))
            btnElimina.Location = New Point(CInt(btnSeleziona.Left - btnSeleziona.Width), CInt(posY))
            btnDuplica.Location = New Point(CInt(btnElimina.Left - btnElimina.Width), CInt(posY))

            btnPreferito.Location = New Point(CInt(ColumnHeader10.Bounds.Right - btnPreferito.Width), CInt(posY))
        Else
            MostraNascondiPulsanti(False)
        End If

    End Sub
    ''' <summary>
    ''' The buttons are placed at fixed positions, so they are hidden whenever the rows move.
    ''' </summary>
    Private Sub AdvTree1_Scroll(sender As Object, e As System.Windows.Forms.ScrollEventArgs) Handles AdvTree1.Scroll
        MostraNascondiPulsanti(False)
    End Sub
    Private Sub AdvTree1_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles AdvTree1.MouseWheel
        MostraNascondiPulsanti(False)
    End Sub
    ''' <summary>
    ''' MouseUp is used because items change state on click (CheckOnClick for materials), so the
    ''' filter sees the new check states.
    ''' </summary>
    Private Sub chkMateriali_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles chkMateriali.MouseUp, chkMarca.MouseUp
        Filtra()
    End Sub
    Private Sub txtnMax_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnMax.KeyPress, txtnMin.KeyPress, txtQmax.KeyPress, txtQmin.KeyPress
        On Error Resume Next
        ' Both 46 ('.') and 44 (',') are rewritten to Programma.Sep_Dec. The replaced character
        ' is then validated like any other.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = CChar(Programma.Sep_Dec)
            End If
        End If
        ' Handled takes whatever the helper returns, and True discards the keystroke.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, sender.Text, Trim(Programma.Sep_Dec))
    End Sub
    Private Sub AdvTree1_Click(sender As Object, e As System.EventArgs) Handles AdvTree1.Click
    End Sub


#End Region

End Class
