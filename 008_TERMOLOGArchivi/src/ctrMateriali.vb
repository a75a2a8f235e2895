' Shows the Materiali table of a SQL Server CE database as a two-level tree: one node per
' category, with the visible materials of that category beneath it, filtered by the combo (all,
' favourites or one norm) and by the search text, and sorted by the chosen column. The constructor
' only styles the controls, so the host must set nomeDB and then call new_Load before anything
' appears. After that, Enter in the search box, the clear button, a new combo choice and a sort
' menu choice each rebuild the whole tree through Materiali_Carica. Selecting a node loads the
' Materiale and sets the tooltip and context-menu state, and double-clicking raises an event to
' the host.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.Elementi

Public Class ctrMateriali
    ''' <summary>
    ''' Each member maps to a column name in Materiali_Carica, which is used in the ORDER BY of the
    ''' material queries.
    ''' </summary>
    Enum enum_OrdinaMateriale
        Descrizione
        Lambda
        Ro
        Capacita
    End Enum
    ''' <summary>
    ''' Starts at Descrizione, the enum's first value, so the first load sorts by description.
    ''' </summary>
    Private p_OrdinamentoMat As enum_OrdinaMateriale
#Region "Variabili pubbliche"
    ''' <summary>
    ''' IDMateriale of the selected node, read from its Tag; a category node has no Tag, which
    ''' converts to 0.
    ''' </summary>
    Private p_IdMatSel As System.Int32

    Event DoubleClickMateriale()
    Event gotFocus(sender As Object, e As EventArgs)
    Event lostFocus(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Path of the SQL CE database; every loading and selection handler exits at once while it is
    ''' empty.
    ''' </summary>
    Property nomeDB As String
    ''' <summary>
    ''' True while Materiali_Carica runs, so the combo's SelectedIndexChanged does not start a
    ''' second reload in the middle of the first.
    ''' </summary>
    Dim pEsci As Boolean
    ''' <summary>
    ''' Bold style shared by every category node; init_Form builds it before any load.
    ''' </summary>
    Dim pStile As DevComponents.DotNetBar.ElementStyle

#End Region

    ''' <summary>
    ''' Called from the constructor after InitializeComponent; On Error Resume Next lets a failing
    ''' step be skipped while the remaining setup still runs.
    ''' </summary>
    Public Sub init_Form()
        On Error Resume Next
        Call helper.advTree_SistemaColori(AdvTree1, True, False, 3)

        txtCercaMateriali.AutoCompleteCustomSource.Clear()
        txtCercaMateriali.AutoCompleteMode = AutoCompleteMode.Suggest
        ' Suggestions come from a shared list under the key "materiali", not from this database.
        txtCercaMateriali.AutoCompleteCustomSource = clSingleton.getListaAutoComplete("materiali")
        txtCercaMateriali.AutoCompleteSource = AutoCompleteSource.CustomSource

        txtCercaMateriali.BackColor = Color.White
        ' ButtonCustom clears the search and ButtonCustom2 opens the sort menu; see their Click
        ' handlers below.
        txtCercaMateriali.ButtonCustom.Image = My.Resources.elimina_16
        txtCercaMateriali.ButtonCustom2.Image = My.Resources.modifica_16

        pStile = New DevComponents.DotNetBar.ElementStyle
        pStile.Font = New Font("Segoe UI", 8, FontStyle.Bold)
        pStile.TextColor = Color.FromArgb(51, 51, 51)
    End Sub

    ''' <summary>
    ''' Public entry point for the first load, meant to be called once nomeDB is set.
    ''' </summary>
    Public Sub new_Load()
        Call Materiali_Carica()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch: it reads the distinct categories, then runs one material
    ''' query per category and collects the category nodes in an array that is added to the tree in
    ''' one step.
    ''' </summary>
    Private Sub Materiali_Carica()
        On Error Resume Next

        Dim vSottoNode As Node
        Dim vSottoNodeAll As Node()
        Dim nr As Integer
        Dim espandi As Boolean
        Dim selectedNode As Node

        If nomeDB = "" Then Exit Sub
        pEsci = True

        Dim vOrdina As String = ""
        ' Example: Capacita gives "Capacità", so the queries end with "ORDER BY Capacità".
        Select Case p_OrdinamentoMat
            Case enum_OrdinaMateriale.Descrizione
                vOrdina = "Descrizione"
            Case enum_OrdinaMateriale.Lambda
                vOrdina = "Lambda"
            Case enum_OrdinaMateriale.Capacita
                vOrdina = "Capacità"
            Case enum_OrdinaMateriale.Ro
                vOrdina = "Ro"
        End Select

        Dim mioRead As SqlCeDataReader
        Dim mioRead2 As SqlCeDataReader
        Dim mioCmd As SqlCeCommand
        Dim cn As SqlCeConnection
        Call clHelperDBSqlCE.ApriConnessione(cn, nomeDB, False)
        mioCmd = cn.CreateCommand

        Dim param_Filtro As Boolean = False

        ' The combo is filled only on the first load: index 0 "Tutti", index 1 "Preferiti", then
        ' every distinct Norma from index 2 onwards.
        If cmbNorme.Items.Count = 0 Then

            cmbNorme.DropDownStyle = ComboBoxStyle.DropDownList
            cmbNorme.Items.Clear()
            cmbNorme.Items.Add("Tutti")
            cmbNorme.Items.Add("Preferiti")

            If param_Filtro Then
                mioCmd.CommandText = "SELECT DISTINCT Norma FROM Materiali WHERE (Categoria='Vetro' or Categoria='Gas intercapedine') ORDER BY Norma"
                mioRead = mioCmd.ExecuteReader
                Do While mioRead.Read
                    cmbNorme.Items.Add(mioRead("Norma"))
                Loop
            Else
                mioCmd.CommandText = "SELECT DISTINCT Norma FROM Materiali ORDER BY Norma"
                mioRead = mioCmd.ExecuteReader
                Do While mioRead.Read
                    cmbNorme.Items.Add(mioRead("Norma"))
                Loop
            End If

            mioRead.Close()

            ' This raises SelectedIndexChanged; pEsci, already True, stops that handler from
            ' reloading.
            cmbNorme.SelectedIndex = 0
        End If

        If param_Filtro Then
            mioCmd.CommandText = "SELECT DISTINCT Categoria FROM Materiali WHERE (Categoria='Vetro' or Categoria='Gas intercapedine') ORDER BY Categoria"
        Else
            mioCmd.CommandText = "SELECT DISTINCT Categoria FROM Materiali ORDER BY Categoria"
        End If

        mioRead = mioCmd.ExecuteReader

        ' Trim is used only for this test; the LIKE pattern below uses the untrimmed text.
        Dim searchAll As Boolean = (txtCercaMateriali.Text.Trim = "")

        AdvTree1.BeginUpdate()
        ' BeginUpdate holds back repainting until EndUpdate, after the array has been added.
        AdvTree1.Nodes.Clear()

        Do While mioRead.Read
            ' Grows the array by one slot per category row, so nr is both the index and the count
            ' of categories.
            ReDim Preserve vSottoNodeAll(nr)
            vSottoNodeAll(nr) = New Node(mioRead("Categoria"))
            vSottoNodeAll(nr).Style = pStile

            ' Parameters are cleared for each category, because the norm and search branches add
            ' different parameters to the same reused command.
            mioCmd.Parameters.Clear()
            mioCmd.Parameters.AddWithValue("@Categoria", mioRead("Categoria"))

            'popola i nodi son sottonodi
            Select Case cmbNorme.SelectedIndex
                ' Index 0 ("Tutti") and -1 (no selection) both mean no norm filter.
                Case -1, 0 'tutti / ricerca per descrizione
                    If searchAll Then
                        mioCmd.CommandText = "SELECT idmateriale,categoria,descrizione,norma FROM Materiali WHERE Visibile=1 AND Categoria=@Categoria ORDER BY " & vOrdina
                    Else
                        mioCmd.CommandText = "SELECT idmateriale,categoria,descrizione,norma FROM Materiali WHERE Visibile=1 AND Descrizione like @Cerca AND Categoria=@Categoria ORDER BY " & vOrdina
                        ' Example: typing lana gives the pattern %lana%, which matches any
                        ' description containing that text.
                        mioCmd.Parameters.AddWithValue("@Cerca", "%" & txtCercaMateriali.Text & "%")
                        espandi = True
                    End If


                ' Index 1 keeps only rows with Preferito=1.
                Case 1 'ricerca per preferiti
                    If searchAll Then
                        mioCmd.CommandText = "SELECT idmateriale,categoria,descrizione,norma FROM Materiali WHERE Visibile=1 AND Preferito=1 AND Categoria=@Categoria ORDER BY " & vOrdina
                    Else
                        mioCmd.CommandText = "SELECT idmateriale,categoria,descrizione,norma FROM Materiali WHERE Visibile=1 AND Preferito=1 AND Descrizione like @Cerca AND Categoria=@Categoria ORDER BY " & vOrdina
                        mioCmd.Parameters.AddWithValue("@Cerca", "%" & txtCercaMateriali.Text & "%")
                        espandi = True
                    End If

                ' Index 2 and above: the combo text is the norm to match exactly.
                Case Else 'ricerca per norma
                    mioCmd.Parameters.AddWithValue("@Norma", cmbNorme.Text)
                    If searchAll Then
                        mioCmd.CommandText = "SELECT idmateriale,categoria,descrizione,norma FROM Materiali WHERE Visibile=1 AND Norma=@Norma AND Categoria=@Categoria ORDER BY " & vOrdina
                    Else
                        mioCmd.CommandText = "SELECT idmateriale,categoria,descrizione,norma FROM Materiali WHERE Visibile=1 AND Norma=@Norma AND Descrizione like @Cerca AND Categoria=@Categoria ORDER BY " & vOrdina
                        mioCmd.Parameters.AddWithValue("@Cerca", "%" & txtCercaMateriali.Text & "%")
                        espandi = True
                    End If

            End Select
            mioRead2 = mioCmd.ExecuteReader

            ' Compared against the literal "Gas intercapedine", so a category spelled differently
            ' does not count.
            Dim vGasIntercapedine As Boolean = (mioRead("Categoria") = "Gas intercapedine")
            Do While mioRead2.Read()
                If param_Filtro Then
                    If vGasIntercapedine And mioRead2("Norma") <> "UNI EN 673:2005" Then
                        Continue Do
                    End If
                End If
                vSottoNode = New Node(mioRead2("Descrizione"))
                vSottoNode.Image = My.Resources.generica_TV
                ' The material id goes into the Tag, which the selection handler reads back as
                ' p_IdMatSel.
                vSottoNode.Tag = mioRead2("IDMateriale")
                vSottoNodeAll(nr).Nodes.Add(vSottoNode)
                ' espandi is set for each category query while searching, so each category with a
                ' match is expanded once, on its first match, and then the flag is cleared.
                If espandi Then
                    vSottoNodeAll(nr).Expand()
                    vSottoNode.EnsureVisible()
                    espandi = False
                End If

                vSottoNode = Nothing

                ' Records the first category that got a match during a search, so it can be
                ' selected after the tree is built.
                If txtCercaMateriali.Text.Trim <> "" And selectedNode Is Nothing Then
                    selectedNode = vSottoNodeAll(nr)
                End If
            Loop
            mioRead2.Close()
            nr = nr + 1
        Loop
        mioRead.Close()
        Call clHelperDBSqlCE.ChiudiDB(cn)


        ' If no category was read, the array stays Nothing; with On Error Resume Next, an error
        ' here skips to the next line.
        AdvTree1.Nodes.AddRange(vSottoNodeAll)
        AdvTree1.ContextMenuStrip = ContextMenuStrip1
        AdvTree1.EndUpdate()
        ' Only done when the tree has no selection of its own after the rebuild.
        If AdvTree1.SelectedNode Is Nothing And selectedNode IsNot Nothing Then
            AdvTree1.SelectedNode = selectedNode
            AdvTree1.SelectedNode.EnsureVisible()
        End If

        ' Cleared only at the end, so combo events from the load above are ignored.
        pEsci = False
    End Sub

    ''' <summary>
    ''' Reads the rows with Preferito=1 for each category and builds a ListViewGroup and a
    ''' ListViewItem for each row, with the IDMateriale in the item's Tag.
    ''' </summary>
    Private Sub Materiali_CaricaPreferiti()
        On Error Resume Next

        If nomeDB = "" Then Exit Sub

        Dim mioRead As SqlCeDataReader
        Dim mioRead2 As SqlCeDataReader
        Dim mioCmd As SqlCeCommand
        Dim cn As System.Data.SqlServerCe.SqlCeConnection

        Call clHelperDBSqlCE.ApriConnessione(cn, nomeDB, False)

        mioCmd = cn.CreateCommand

        mioCmd.CommandText = "SELECT DISTINCT Categoria FROM Materiali ORDER BY Categoria"
        mioRead = mioCmd.ExecuteReader
        Do While mioRead.Read
            '/////////////////////////INIZIO POPOLA/////////////////////////
            mioCmd.CommandText = "SELECT * FROM Materiali WHERE Preferito=1 AND Categoria=@Categoria ORDER BY Descrizione"
            mioCmd.Parameters.Clear()
            mioCmd.Parameters.AddWithValue("@Categoria", mioRead("Categoria"))
            mioRead2 = mioCmd.ExecuteReader
            Do While mioRead2.Read
                '/////////////////////////INIZIO POPOLA/////////////////////////
                Dim lstCaratteristiche As ListViewGroup = New ListViewGroup(mioRead2("Categoria").ToString, _
                                                                            mioRead2("Categoria").ToString)
                Dim itmX As ListViewItem = New ListViewItem(mioRead2("Descrizione").ToString)
                itmX.Tag = mioRead2("IDMateriale")
                '/////////////////////////FINE POPOLA/////////////////////////
            Loop
            mioRead2.Close()
            '/////////////////////////FINE POPOLA/////////////////////////
        Loop
        mioRead.Close()
        Call clHelperDBSqlCE.ChiudiDB(cn)
    End Sub

    ''' <summary>
    ''' Only styles the controls; nothing is loaded until new_Load runs with nomeDB set.
    ''' </summary>
    Sub New()
        InitializeComponent()
        init_Form()
    End Sub

    Private Sub PreferitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreferitoToolStripMenuItem.Click
        On Error Resume Next
        If nomeDB = "" Then Exit Sub

        ' A category node leaves p_IdMatSel at 0, so there is nothing to mark.
        If p_IdMatSel > 0 Then
            Call clCollezioneMateriali.SetPreferito(nomeDB, p_IdMatSel, True)
        End If
        Call Materiali_CaricaPreferiti()
    End Sub

    ''' <summary>
    ''' Public so the host can read the material behind the current selection; it is replaced with a
    ''' new instance on every node selection.
    ''' </summary>
    Public Materiale As Elementi.Materiale

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        If nomeDB = "" Then Exit Sub

        ' The Tag is converted to Int32: a material gives its IDMateriale, and a category (no Tag)
        ' gives 0, which skips RetrieveFromId.
        p_IdMatSel = e.Node.Tag
        Materiale = New Elementi.Materiale
        If p_IdMatSel > 0 Then
            Call Materiale.RetrieveFromId(Me.nomeDB, p_IdMatSel, True)
        End If

        If e.Node IsNot Nothing Then
            'se == nothing nodo Root
            If e.Node.Parent IsNot Nothing Then
                Dim vVR As String = e.Node.Parent.Text
                p_IdMatSel = e.Node.Tag

                Dim vSuperTooltip As DevComponents.DotNetBar.SuperTooltipInfo = New DevComponents.DotNetBar.SuperTooltipInfo

                ' A node under "Pacchetti", or one with a negative Tag, gets a tooltip with just
                ' its text instead of material data.
                If vVR = "Pacchetti" Or e.Node.Tag < 0 Then
                    vSuperTooltip.HeaderText = e.Node.Text
                    vSuperTooltip.BodyText = " " & e.Node.Text
                    vSuperTooltip.FooterText = My.Resources.Trascina_nella_griglia_per_agg
                Else
                    vSuperTooltip.HeaderText = Materiale.Categoria & " - " & Materiale.Nome
                    ' Each material property goes on its own line, separated by CR LF; the
                    ' Produttore line is added only when it is not empty.
                    vSuperTooltip.BodyText = "" & My.Resources._Lambda & Materiale.Lambda & " W/mK" & Chr(13) & Chr(10)
                    vSuperTooltip.BodyText += "" & My.Resources._Magg & Materiale.M & " % " & Chr(13) & Chr(10)
                    vSuperTooltip.BodyText += "" & My.Resources._Densità & Materiale.Ro & " kg/m³" & Chr(13) & Chr(10)
                    vSuperTooltip.BodyText += "" & My.Resources._Perm_0_49 & Materiale.DeltaA & Chr(13) & Chr(10)
                    vSuperTooltip.BodyText += "" & My.Resources._Perm_50_100 & Materiale.DeltaU & IIf(Materiale.Produttore <> "", Chr(13) & Chr(10) & My.Resources._Produttore & Materiale.Produttore, "")
                    vSuperTooltip.FooterText = My.Resources.Trascina_il_materiale_nella_gr
                End If

                Call SuperTooltip1.SetSuperTooltip(AdvTree1, vSuperTooltip)
                SuperTooltip1.TooltipDuration = 10
            Else 'Fa parte del ROOT
                SuperTooltip1.HideTooltip()
            End If


            ' Material actions need a positive Tag and package deletion a negative one, so a
            ' category node (Tag 0) leaves all of them disabled.
            NuovoToolStripMenuItem.Enabled = e.Node.Tag > 0
            PreferitoToolStripMenuItem.Enabled = e.Node.Tag > 0
            ModificaToolStripMenuItem.Enabled = e.Node.Tag > 0
            RimuoviDaiPreferitiToolStripMenuItem.Enabled = e.Node.Tag > 0
            EliminaPacchettoToolStripMenuItem.Enabled = e.Node.Tag < 0
        End If
    End Sub

    Private Sub AdvTree1_NodeDoubleClick(sender As Object, e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles AdvTree1.NodeDoubleClick

        ' Carries no data; handlers can read the public Materiale field instead.
        RaiseEvent DoubleClickMateriale()

    End Sub

    Private Sub txtCercaMateriali_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCercaMateriali.KeyDown
        ' The search runs only on Enter, not on each keystroke.
        If e.KeyCode = Keys.Enter Then
            Call Materiali_Carica()
        End If
    End Sub

    Private Sub cmbNorme_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNorme.SelectedIndexChanged
        ' Skipped during Materiali_Carica, whose own SelectedIndex setting would otherwise reload
        ' the tree again.
        If pEsci Then Exit Sub
        Call Materiali_Carica()
    End Sub

    Private Sub txtCercaMateriali_ButtonCustom2Click(sender As Object, e As EventArgs) Handles txtCercaMateriali.ButtonCustom2Click
        On Error Resume Next
        ' Marks the shared sort menu as opened from here; the sort handler ignores clicks while
        ' the Tag is "Web".
        Me.floatOrdinaMateriale.Tag = "Archivio"
        ' The X offset moves the menu left by the control's width and right by the text box's
        ' width, plus 2. Example: text box at Left 0 with Width 200 in a control 250 wide gives X
        ' = -48.
        Me.floatOrdinaMateriale.Show(Me.txtCercaMateriali, Me.txtCercaMateriali.Left - Me.Width + Me.txtCercaMateriali.Width + 2, Me.txtCercaMateriali.Top + Me.txtCercaMateriali.Height - 4)
    End Sub

    Private Sub txtCercaMateriali_ButtonCustomClick(sender As Object, e As EventArgs) Handles txtCercaMateriali.ButtonCustomClick
        txtCercaMateriali.Text = ""
        Call Materiali_Carica()
    End Sub

    Private Sub txtCercaMateriali_GotFocus(sender As Object, e As EventArgs) Handles txtCercaMateriali.GotFocus
        RaiseEvent gotFocus(sender, e)
    End Sub

    Private Sub txtCercaMateriali_LostFocus(sender As Object, e As EventArgs) Handles txtCercaMateriali.LostFocus
        RaiseEvent lostFocus(sender, e)
    End Sub

    Private Sub Ordina_ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CapacitàToolStripMenuItem.Click, DescrizioneToolStripMenuItem.Click, LambdaToolStripMenuItem.Click, RoToolStripMenuItem.Click
        On Error Resume Next
        ' The same menu can be tagged "Web" elsewhere, and then this archive list keeps its order.
        If Me.floatOrdinaMateriale.Tag = "Web" Then
            Exit Sub
        End If
        ' The four menu items share this handler and are told apart by the sender's Name.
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
        ' Reloads with the new ORDER BY column while keeping the current search text and combo
        ' filter.
        Call Materiali_Carica()
    End Sub
End Class
