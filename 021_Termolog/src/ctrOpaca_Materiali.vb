' A user control that shows building materials from a database in a tree grid. Materials are
' grouped under category headers and have columns for λ, ρ, C and μA, and the user can filter by a
' norm combo, search text and sort order. Setting nomeDB starts a background worker that fills the
' search box's autocomplete list, and New_Load then runs the first Materiali_Carica, which only
' fills the norm combo when it is empty. Every filter, sort, search and refresh action goes back
' through Materiali_Carica, which opens and closes the shared database connection around its
' queries. A mouse-down on a material node stores its ID and category, and the context-menu
' handlers and the ModificaMateriale event read them.
Imports System.Data.SqlServerCe
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Public Class ctrOpaca_Materiali

#Region "EVENTI"

    ''' <summary>
    ''' Raised by the edit menu item, with the selected material ID passed as a string in sender
    ''' instead of the control itself.
    ''' </summary>
    Public Event ModificaMateriale(ByVal sender As Object, ByVal e As EventArgs)

#End Region


#Region "Inizializzazione"
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Inserire il codice di inizializzazione dopo la chiamata a InitializeComponent().
        p_OrdinamentoMat = enum_OrdinaMateriale.Descrizione

        ' Style 0 is left-aligned and is used for both category headers and material name nodes.
        ' Later code reaches both styles by index 0 and 1, so these two Add calls must stay in
        ' this order.
        Dim ColoreMaterialeEstesoSelected As New DevComponents.DotNetBar.ElementStyle
        With ColoreMaterialeEstesoSelected
            .TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Near
        End With
        TWElencoMateriali.Styles.Add(ColoreMaterialeEstesoSelected)


        'STILE x Colonne valori caratteristici
        Dim ColoreCNRSecond As New DevComponents.DotNetBar.ElementStyle
        ' Style 1 is right-aligned with the small font, for the numeric cells.
        With ColoreCNRSecond
            .TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
            .Font = Programma.fontNuovoPiccolo
        End With
        TWElencoMateriali.Styles.Add(ColoreCNRSecond)


        TWElencoMateriali.MultiSelect = False
        TWElencoMateriali.DoubleClickTogglesNode = False
        TWElencoMateriali.AllowUserToReorderColumns = False
        Archivi.helper.advTree_SistemaColori(TWElencoMateriali, True, False, 3)
        ' The five columns match the order in which Materiali_Carica adds cells: name text, then
        ' λ, ρ, C and μA.
        Dim t As New DevComponents.AdvTree.ColumnHeader("Materiale")
        t.Width.Absolute = 200

        TWElencoMateriali.Columns.Add(t)
        t = New DevComponents.AdvTree.ColumnHeader("λ")
        t.Width.Absolute = 45
        TWElencoMateriali.Columns.Add(t)

        t = New DevComponents.AdvTree.ColumnHeader("ρ")
        t.Width.Absolute = 60

        TWElencoMateriali.Columns.Add(t)
        t = New DevComponents.AdvTree.ColumnHeader("C")
        t.Width.Absolute = 50
        TWElencoMateriali.Columns.Add(t)

        t = New DevComponents.AdvTree.ColumnHeader("μA")
        t.Width.Absolute = 45
        TWElencoMateriali.Columns.Add(t)

        txtCercaMateriali.BackColor = Color.White

        txtCercaMateriali.ButtonCustom.Image = My.Resources.Resources.chiudi_ricerca
        txtCercaMateriali.ButtonCustom.Tooltip = "Svuota la ricerca"

        txtCercaMateriali.ButtonCustom2.Image = My.Resources.ordina_materiali
        txtCercaMateriali.ButtonCustom2.Tooltip = My.Resources.Ordina_alfabeticamente_per_nom

        txtCercaMateriali.WatermarkText = My.Resources.Digita_il_testo_da_cercare_e_p
    End Sub
#End Region

    ''' <summary>
    ''' Passed to both material queries, and when True each category header also shows the tuple's
    ''' second item in parentheses.
    ''' </summary>
    Public Property isvetro As Boolean

    Private pNomeDB As String = ""
    ''' <summary>
    ''' Assigning a non-empty value starts the autocomplete worker. RunWorkerAsync throws if the
    ''' worker is still busy, and the setter does not check for that.
    ''' </summary>
    Public Property nomeDB As String
        Get
            Return pNomeDB
        End Get
        Set(ByVal value As String)
            pNomeDB = value

            If pNomeDB <> "" Then
                BackgroundWorker1.RunWorkerAsync()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Holds the parent header text of the last material clicked, and it presets the category of a
    ''' new material.
    ''' </summary>
    Private Property CategoriaMaterialeTemp As String

    Private Property p_OrdinamentoMat As enum_OrdinaMateriale

    ''' <summary>
    ''' Selects "Tutti" and reloads. If the index really changes and pEsci is False, the combo
    ''' handler also reloads, so the list can be built twice.
    ''' </summary>
    Public Sub selezionaTutti()
        cmbNorme.SelectedIndex = 0
        Materiali_Carica()
    End Sub

    ''' <summary>
    ''' True until New_Load has finished, so the combo changes made during setup do not trigger the
    ''' SelectedIndexChanged reload.
    ''' </summary>
    Private pEsci As Boolean = True
    Public Sub New_Load()
        ' Errors are skipped line by line, so a Nothing nomeDB does not stop pEsci from being
        ' cleared.
        On Error Resume Next
        ' The update panel is hidden only when the database file name ends with
        ' archiviogenerale.sdf, compared case-insensitively.
        PanelMateriali_Aggiorna.Visible = Not nomeDB.ToLower.EndsWith("archiviogenerale.sdf")
        ' Setting -1 on an empty combo changes nothing, and the call below then fills the combo
        ' instead of the tree.
        cmbNorme.SelectedIndex = -1
        Materiali_Carica()
        pEsci = False

    End Sub

    ''' <summary>
    ''' First scrolls to a node whose Name matches nome, searching all levels. Materials are named
    ''' "T" plus their type, so a caller must pass that form. It then scans only the children of the
    ''' top-level headers for a Tag equal to id, and selects and reveals the first match.
    ''' </summary>
    Public Sub TrovaMateriale(ByVal nome As String, ByVal id As Integer)
        On Error Resume Next

        Dim nomeR() = TWElencoMateriali.Nodes.Find(nome, True)
        If nomeR.Length > 0 Then
            nomeR(0).EnsureVisible()
        End If


        For i = 0 To TWElencoMateriali.Nodes.Count - 1
            For indx = 0 To TWElencoMateriali.Nodes(i).Nodes.Count - 1
                If TWElencoMateriali.Nodes(i).Nodes(indx).Tag = id Then
                    TWElencoMateriali.SelectedNode = TWElencoMateriali.Nodes(i).Nodes(indx)
                    TWElencoMateriali.Nodes(i).Nodes(indx).EnsureVisible()
                    Exit Sub
                End If
            Next
        Next
    End Sub

    Private Sub Materiali_Carica()
        On Error Resume Next
        ' Apostrophes in the search text are replaced with an acute accent, and the box text
        ' itself is rewritten before the query runs.
        If txtCercaMateriali.Text <> "" Then
            If txtCercaMateriali.Text.Contains("'") Then
                txtCercaMateriali.Text = txtCercaMateriali.Text.Replace("'", "´")
            End If
        End If

        Archivi.AccessoDataBase.AccessoDB.ApriConnessioneShared(nomeDB, False)

        Dim vetro As Boolean = isvetro

        Dim rettangoli As List(Of Tuple(Of String, String)) = Nothing
        ' Returns the norm names for the combo, and the tuples in rettangoli become the category
        ' headers below.
        Dim listaNorme As List(Of String) = Archivi.Elementi.clCollezioneMateriali.GetNorme(Nothing, nomeDB, vetro, rettangoli)

        Dim cat1 As Node
        Dim cat2 As Node

        Dim expando As Boolean


        ' First-call branch. The combo gets "Tutti" at 0, "Preferiti" at 1, "Usati" at 2, a
        ' separator at 3 and the norms from index 4 on. It then returns without building the tree,
        ' and the index checks further down rely on this layout.
        If cmbNorme.Items.Count = 0 Then
            cmbNorme.BeginUpdate()
            cmbNorme.DropDownStyle = ComboBoxStyle.DropDownList
            cmbNorme.Items.Clear()
            cmbNorme.Items.Add("Tutti")
            cmbNorme.Items.Add("Preferiti")
            cmbNorme.Items.Add("Usati")
            cmbNorme.Items.Add("-------------")
            cmbNorme.Items.AddRange(listaNorme.ToArray)
            cmbNorme.SelectedIndex = 0
            cmbNorme.EndUpdate()
            Archivi.AccessoDataBase.AccessoDB.ChiudiDBShared()
            Exit Sub
        End If

        cat1 = Nothing
        cat2 = Nothing
        Dim nodoDaEvidenziare As Node = Nothing
        ' When search text is present, the first category that receives a material becomes the
        ' node to highlight.
        Dim nonFlitrare As Boolean = (txtCercaMateriali.Text.Trim = "")
        Dim testoDaCercare As String = ControlliStringhe.controlloStringaDaRegistrare(txtCercaMateriali.Text, False)
        Dim tipoOrdinamento As String = ""
        ' Turns the sort enum into the string that the material query expects, and any other value
        ' sends an empty string.
        Select Case p_OrdinamentoMat
            Case enum_OrdinaMateriale.Descrizione
                tipoOrdinamento = "Descrizione"
            Case enum_OrdinaMateriale.Lambda
                tipoOrdinamento = "Lambda"
            Case enum_OrdinaMateriale.Capacita
                tipoOrdinamento = "Capacità"
            Case enum_OrdinaMateriale.Ro
                tipoOrdinamento = "Ro"
        End Select


        TWElencoMateriali.BeginUpdate()

        TWElencoMateriali.ClearAndDisposeAllNodes()


        ' Style 1 gets the small font again on every reload.
        TWElencoMateriali.Styles.Item(1).Font = Strumenti.Programma.fontNuovoPiccolo

        ' Headers are collected here and added in one AddRange after the loop. A header is added
        ' only if its query returned materials, so empty categories never appear.
        Dim nodiHeaderDaAggiungere As New List(Of Node)
        For Each rett In rettangoli
            ' Tuples whose first item is DBNull produce no header.
            If IsDBNull(rett.Item1) Then Continue For
            If vetro Then
                cat1 = New Node(String.Format("{0} ({1})", rett.Item1, rett.Item2))
            Else
                cat1 = New Node(rett.Item1)
            End If
            cat1.Style = TWElencoMateriali.Styles.Item(0)
            cat1.StyleSelected = TWElencoMateriali.Styles.Item(0)

            ' The query receives the combo index and text, the category, the cleaned search text,
            ' the sort string and the glass flag, together with expando.
            Dim elencoMateriali = Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaNorma(Nothing, nomeDB, cmbNorme.SelectedIndex, rett.Item1, cmbNorme.Text, testoDaCercare, tipoOrdinamento, vetro, expando)
            If elencoMateriali IsNot Nothing AndAlso elencoMateriali.Count > 0 Then

                nodiHeaderDaAggiungere.Add(cat1)

                For Each lam In elencoMateriali
                    cat2 = New Node(lam.Nome)
                    cat2.Style = TWElencoMateriali.Styles.Item(0)
                    cat2.StyleSelected = TWElencoMateriali.Styles.Item(0)
                    ' Tag holds the material ID. Positive IDs are real materials, and negative
                    ' ones get the short tooltip and enable package deletion in the mouse-down
                    ' handler.
                    cat2.Tag = lam.ID
                    cat2.Name = "T" & lam.Tipo
                    cat2.Tooltip = lam.Nome
                    Dim temp As Cell

                    temp = New Cell
                    ' N3 gives three decimals with group separators in the current culture. For
                    ' example, 0.035 becomes "0.035" and 1800 becomes "1,800.000" in an English
                    ' culture.
                    temp.Text = CType(lam.Lambda, Double).ToString("N3")
                    temp.Tooltip = temp.Text
                    temp.StyleNormal = TWElencoMateriali.Styles.Item(1)
                    cat2.Cells.Add(temp)

                    temp = New Cell
                    temp.Text = CType(lam.Ro, Double).ToString("N3")
                    temp.Tooltip = temp.Text
                    temp.StyleNormal = TWElencoMateriali.Styles.Item(1)
                    cat2.Cells.Add(temp)

                    temp = New Cell
                    temp.Text = CType(lam.Capacita, Double).ToString("N3")
                    temp.Tooltip = temp.Text
                    temp.StyleNormal = TWElencoMateriali.Styles.Item(1)
                    cat2.Cells.Add(temp)


                    temp = New Cell
                    temp.Text = CType(lam.MuA, Double).ToString("N3")
                    temp.Tooltip = temp.Text
                    temp.StyleNormal = TWElencoMateriali.Styles.Item(1)
                    cat2.Cells.Add(temp)

                    cat1.Nodes.Add(cat2)

                    ' When expando is True, the category opens at its first material and the flag
                    ' is reset, so the following materials do not expand or scroll again.
                    If expando Then
                        cat1.Expand()
                        cat2.EnsureVisible()
                        expando = False
                    End If

                    cat2 = Nothing
                    ' Only the first category with results is kept, because later iterations see a
                    ' non-Nothing node.
                    If (Not nonFlitrare) AndAlso (nodoDaEvidenziare Is Nothing) Then
                        nodoDaEvidenziare = cat1
                    End If
                Next
            End If
            cat1 = Nothing
        Next

        ' Headers are added after all queries, inside the BeginUpdate block, so the tree repaints
        ' once.
        TWElencoMateriali.Nodes.AddRange(nodiHeaderDaAggiungere.ToArray)
        TWElencoMateriali.GridColumnLines = False
        TWElencoMateriali.GridRowLines = False

        Archivi.AccessoDataBase.AccessoDB.ChiudiDBShared()

        ' The context menu is attached on the first full load and reused afterwards.
        If TWElencoMateriali.ContextMenuStrip Is Nothing Then
            TWElencoMateriali.ContextMenuStrip = ContextMenuStrip1
        End If

        ' Everything expands for a search, for Preferiti (1), for Usati (2) or for a single norm
        ' (index 4 and up). "Tutti" and the separator keep headers collapsed unless expando opened
        ' one.
        If txtCercaMateriali.Text <> "" Or cmbNorme.SelectedIndex = 1 Or cmbNorme.SelectedIndex = 2 Or cmbNorme.SelectedIndex > 3 Then
            TWElencoMateriali.ExpandAll()
        End If


        TWElencoMateriali.EndUpdate()

        ' With no search match, the first header is the fallback. Either choice is applied only
        ' when the tree has no selection yet.
        If nodoDaEvidenziare Is Nothing AndAlso TWElencoMateriali.Nodes.Count > 0 Then
            nodoDaEvidenziare = TWElencoMateriali.Nodes(0)
        End If
        If TWElencoMateriali.SelectedNode Is Nothing And nodoDaEvidenziare IsNot Nothing Then
            TWElencoMateriali.SelectedNode = nodoDaEvidenziare
            TWElencoMateriali.SelectedNode.EnsureVisible()
        End If

    End Sub

    Private Sub cmbNorme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNorme.SelectedIndexChanged
        ' Skips the programmatic index changes made while New_Load is still running.
        If pEsci Then Exit Sub
        Materiali_Carica()

    End Sub

    Private Sub Ordina_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RoToolStripMenuItem.Click, LambdaToolStripMenuItem.Click, DescrizioneToolStripMenuItem.Click, CapacitàToolStripMenuItem.Click
        On Error Resume Next
        ' The sort is chosen by the late-bound menu item Name, so renaming an item in the designer
        ' leaves the sort unchanged while still reloading.
        Select Case sender.Name

            Case "RoToolStripMenuItem"
                p_OrdinamentoMat = enum_OrdinaMateriale.Ro
            Case "DescrizioneToolStripMenuItem"
                p_OrdinamentoMat = enum_OrdinaMateriale.Descrizione
            Case "LambdaToolStripMenuItem"
                p_OrdinamentoMat = enum_OrdinaMateriale.Lambda
            Case "CapacitàToolStripMenuItem"
                p_OrdinamentoMat = enum_OrdinaMateriale.Capacita
        End Select


        Materiali_Carica()
    End Sub

    Private Sub txtCercaMateriali_ButtonCustom2Click(sender As Object, e As EventArgs) Handles btnCercaMenu.Click
        On Error Resume Next
        ' Shows the sort popup 16 pixels left of the search box's right edge, just below it.
        floatOrdinaMateriale.Tag = "Archivio"
        floatOrdinaMateriale.Show(txtCercaMateriali, txtCercaMateriali.Width - 16, txtCercaMateriali.Height)
    End Sub

    Private Sub txtCercaMateriali_ButtonCustomClick(sender As Object, e As EventArgs) Handles btnCercaElimina.Click
        ' Clears the search and rebuilds the unfiltered list.
        txtCercaMateriali.Text = ""
        Materiali_Carica()
    End Sub

    Private Sub txtCercaMateriali_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCercaMateriali.KeyDown
        ' Searching runs only on Enter, and typing alone does not reload the tree.
        If e.KeyCode = Keys.Enter Then
            Materiali_Carica()
        End If
    End Sub


    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoToolStripMenuItem.Click
        On Error Resume Next
        ' ID 0 opens the material form for a new record, in the category of the last clicked
        ' material.
        Using fm As New Archivi.frm_Materiale(Archivi.ClGlobal.prog, nomeDB, 0, Archivi.ClGlobal.folderTemp)
            fm.Categoria = CategoriaMaterialeTemp
            fm.PreparaPerNuovo()
            fm.ShowDialog()

            ' Reloads only when the dialog reports an inserted ID, so cancelling keeps the current
            ' tree.
            If fm.idUltimoMaterialeInserito <> 0 Then
                Materiali_Carica()
            End If
        End Using

    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        On Error Resume Next
        ' Updates the material relations in the temp folder, then rebuilds the list from the
        ' database.
        Archivi.frm_Materiale.AggiornaMaterialiRelazione(Archivi.ClGlobal.folderTemp)
        Materiali_Carica()
    End Sub

    Private Sub TWElencoMateriali_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TWElencoMateriali.DragDrop
        On Error Resume Next
        ' Only nodes with a parent, which are materials, start a drag, so headers cannot be
        ' dragged.
        Dim nod As Node = e.Data
        If nod.Parent Is Nothing Then Exit Sub
        DoDragDrop(nod, DragDropEffects.All)
    End Sub

    Private Sub TWElencoMateriali_MouseDown(sender As Object, e As MouseEventArgs) Handles TWElencoMateriali.MouseDown
        On Error Resume Next
        ' Reset before the hit test, so a click on empty space or on a header leaves no material
        ' for the edit menu.
        p_IdMatSel = -1
        Dim ele As Node = TWElencoMateriali.GetNodeAt(e.X, e.Y)

        SuperToolTip1.Hide()
        If ele Is Nothing = False Then
            If (ele.Parent Is Nothing) = False Then
                CategoriaMaterialeTemp = ele.Parent.Text

                p_IdMatSel = ele.Tag
                p_SorgenteTree = True
                ' The "Pacchetti" category and negative IDs get a tooltip with just the node text,
                ' with no database lookup.
                If CategoriaMaterialeTemp = "Pacchetti" Or ele.Tag < 0 Then
                    Dim ICN As New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
                    ICN.Header.Font = Programma.fontNuovoBold
                    ICN.Header.Text = ele.Text
                    ICN.BackColor = Color.WhiteSmoke
                    ICN.Body.Font = Programma.fontNuovoPiccolo
                    ICN.Body.Text = " " & ele.Text

                    ICN.Footer.Font = Programma.fontNuovoPiccolo

                    ICN.Footer.Text = My.Resources.Trascina_nella_griglia_per_agg
                    SuperToolTip1.SetToolTip(TWElencoMateriali, ICN)
                    SuperToolTip1.ToolTipDuration = 10
                Else


                    Dim m As New TERMOLOG.Archivi.Elementi.Materiale
                    ' Loads the full material record by ID to build the detailed tooltip.
                    m.RetrieveFromId(nomeDB, p_IdMatSel, True)


                    Dim ICN As New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
                    ICN.Header.Font = Programma.fontNuovoBold
                    ICN.Header.Text = m.Categoria & " - " & m.Nome
                    ICN.BackColor = Color.WhiteSmoke

                    ICN.Body.Font = Programma.fontNuovoPiccolo
                    ICN.Body.Text = My.Resources._Lambda & m.Lambda & " W/mK" & vbCrLf
                    ICN.Body.Text &= My.Resources._Magg & m.M & " % " & vbCrLf
                    ICN.Body.Text &= My.Resources._Densità & m.Ro & " kg/m³" & vbCrLf
                    ICN.Body.Text &= My.Resources._Perm_0_49 & m.DeltaA & vbCrLf
                    ICN.Body.Text &= My.Resources._Perm_50_100 & m.DeltaU

                    ' The producer line is added only when the producer is not empty.
                    ICN.Body.Text &= IIf(Not m.Produttore = "", vbCrLf & My.Resources._Produttore & m.Produttore, "")
                    ICN.Footer.Font = Programma.fontNuovoPiccolo
                    ICN.Footer.Text = My.Resources.Trascina_il_materiale_nella_gr
                    Me.SuperToolTip1.SetToolTip(Me.TWElencoMateriali, ICN)
                    Me.SuperToolTip1.ToolTipDuration = 10
                End If

            End If
            ' Header nodes have no Tag, which compares as zero in late binding, so all these items
            ' are disabled on headers. Package deletion is enabled only for negative IDs. A click
            ' that hits no node leaves the previous enabled states as they were.
            NuovoToolStripMenuItem.Enabled = ele.Tag > 0
            PreferitoToolStripMenuItem.Enabled = ele.Tag > 0
            ModificaToolStripMenuItem.Enabled = ele.Tag > 0
            RimuoviDaiPreferitiToolStripMenuItem.Enabled = ele.Tag > 0
            EliminaPacchettoToolStripMenuItem.Enabled = ele.Tag < 0
        End If

    End Sub

    ''' <summary>
    ''' Runs on a worker thread and only fills the two collections, without touching any control.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        Dim pe = Archivi.Elementi.clCollezioneOpache.GetPercorsi(nomeDB, False)
        If pe IsNot Nothing Then
            If pe.Count > 0 Then
                pPercorsi.AddRange(pe.ToArray())
            End If
        End If

        pMateriali2 = Archivi.Elementi.clSingleton.getListaAutoComplete("materiali")
    End Sub
    ''' <summary>
    ''' Runs back on the UI thread, where the autocomplete source of the search box can be replaced
    ''' safely.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        txtCercaMateriali.AutoCompleteCustomSource.Clear()
        txtCercaMateriali.AutoCompleteMode = AutoCompleteMode.Suggest
        txtCercaMateriali.AutoCompleteCustomSource = Me.pMateriali2
        txtCercaMateriali.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub



    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        On Error Resume Next
        ' -1 means the last mouse-down did not land on a material node.
        If p_IdMatSel = -1 Then
            MsgBox(My.Resources.Seleziona_un_materiale_con_un_, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If
        ' Listeners receive the ID as text in sender and must parse it back.
        RaiseEvent ModificaMateriale(p_IdMatSel.ToString, New EventArgs)
    End Sub

    Private Sub PreferitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreferitoToolStripMenuItem.Click
        On Error Resume Next

        ' Only positive IDs are marked. The tree is not reloaded, so the Preferiti view updates on
        ' the next load.
        If p_IdMatSel > 0 Then
            Archivi.Elementi.clCollezioneMateriali.SetPreferito(nomeDB, p_IdMatSel, True)
        End If

    End Sub

    Private Sub RimuoviDaiPreferitiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RimuoviDaiPreferitiToolStripMenuItem.Click
        On Error Resume Next
        ' Same rule as adding a favourite, and again there is no reload.
        If p_IdMatSel > 0 Then
            Archivi.Elementi.clCollezioneMateriali.SetPreferito(nomeDB, p_IdMatSel, False)
        End If

    End Sub

    Private Sub btnCercaElimina_Click(sender As Object, e As EventArgs) Handles btnCercaElimina.Click

    End Sub


    ''' <summary>
    ''' Set to True when a material node is pressed, marking the tree as a drag source.
    ''' </summary>
    Private p_SorgenteTree As Boolean
    ''' <summary>
    ''' ID of the material under the last mouse-down, or -1 for none.
    ''' </summary>
    Private p_IdMatSel As Integer
    ''' <summary>
    ''' Filled by the background worker with the paths from the opaque-element collection.
    ''' </summary>
    Private pPercorsi As New AutoCompleteStringCollection
    ''' <summary>
    ''' Autocomplete entries for materials, assigned to the search box when the worker finishes.
    ''' </summary>
    Private pMateriali2 As New AutoCompleteStringCollection

    ''' <summary>
    ''' Sort modes for the material list, each mapped to a query string in Materiali_Carica.
    ''' </summary>
    Public Enum enum_OrdinaMateriale
        Descrizione
        Lambda
        Ro
        Capacita
    End Enum
End Class
