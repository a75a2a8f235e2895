' Wires the buttons, toolbar items, filter symbols and floating panel of a structure-selection
' user control, mostly by forwarding each click to an existing menu item, button, combo index or
' tree rebuild. The archive buttons and SymbolBox12 set ContextMenuStrip1.Tag before clicking a
' menu item, so the tag must be written first. A floating panel beside trvStruA is placed next to
' the selected node and hidden whenever the tree resizes, scrolls or wheels. Ponti_CreaAngolo
' reads one or two selected nodes of AdvTree1 and loads Opaca elements by id. It builds a
' PonteTermicoFEM from them, writes it as a .pntx file to the temp folder and opens the wizard.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports System.Security.Cryptography
Imports DevComponents.AdvTree
Imports TERMOLOG.Strumenti
Imports Globals
Imports DevComponents.DotNetBar
Imports TERMOLOG.ArchiviUI
Imports libreriaElaborazioni
Imports System.Data.SqlServerCe

Partial Friend Class ctrSELEZIONE_Strutture
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub CambiataSelezione_ArchivioEventHandler()
    Public Delegate Sub CambiataSelezione_RelazioneEventHandler()

    ''' <summary>
    ''' Each archive button writes "A" into the menu's Tag before PerformClick, so the menu item's
    ''' handler runs while the tag is already set; swapping the two lines would let it see the
    ''' previous tag value.
    ''' </summary>
    Private Sub btnArc_Trasferisci_Click(sender As Object, e As EventArgs) Handles btnArc_Trasferisci.Click
        ContextMenuStrip1.Tag = "A"
        TrasferisciToolStripMenuItem.PerformClick()
    End Sub
    Private Sub btnArc_Edit_Click(sender As Object, e As EventArgs) Handles btnArc_Edit.Click
        ContextMenuStrip1.Tag = "A"
        ModificaToolStripMenuItem.PerformClick()
    End Sub
    Private Sub btnArc_Elimina_Click(sender As Object, e As EventArgs) Handles btnArc_Elimina.Click
        ContextMenuStrip1.Tag = "A"
        EliminaToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Members take values 0 upward in declaration order, so Nome is 0, Uso is 9 and Colore is 15.
    ''' </summary>
    Private Enum E_CELL
        Nome
        codice
        Sostituzione
        Tipo
        Verso
        S
        A
        U
        C
        Uso
        Ver_U
        Ver_Sfasa
        Ver_Glaser
        Ver_Ht
        Note
        Colore
    End Enum

    ''' <summary>
    ''' nullo is 0, the default of an unassigned E_SELEZIONE variable, so sell and sello in
    ''' Ponti_CreaAngolo start as nullo.
    ''' </summary>
    Public Enum E_SELEZIONE
        nullo
        struttura
        percorso
        radice
    End Enum

    ''' <summary>
    ''' Stored in pFiltro by the SymbolBox handler; TUTTO is 0.
    ''' </summary>
    Private Enum E_SHOW
        TUTTO
        PARETI
        PAVIMENTI
        SOFFITTI
        COPERTURE
        PORTE
        CASSONETTI
        VETRI
        SERRAMENTI
        PONTI
        TERRENO
    End Enum

    ''' <summary>
    ''' The panel's position is computed from node bounds only when it is shown, so any resize,
    ''' scroll or wheel hides it rather than leaving it misplaced.
    ''' </summary>
    Private Sub trvStruA_Resize(sender As Object, e As EventArgs) Handles trvStruA.Resize
        PanelFloatArchivio.Visible = False
    End Sub
    Private Sub trvStruA_NodeClick(sender As Object, e As TreeNodeMouseEventArgs) Handles trvStruA.NodeClick
        FlottanteArchivio_Mostra()
    End Sub
    Private Sub trvStruA_Scroll(sender As Object, e As ScrollEventArgs) Handles trvStruA.Scroll
        PanelFloatArchivio.Visible = False
    End Sub

    ''' <summary>
    ''' Despite its name this handles KeyDown; only Enter copies the text into txtCercaRel and
    ''' rebuilds AdvTree1, passing False.
    ''' </summary>
    Private Sub txtCercaRel2_TextChanged(sender As Object, e As KeyEventArgs) Handles txtCercaRel2.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtCercaRel.Text = txtCercaRel2.Text
            MostraStrutture_Relazione(Me.AdvTree1, False)
        End If
    End Sub

    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        Me.btnEspandiTutto_Relazione.PerformClick()
    End Sub

    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        btnComprimiTutto_Relazione.PerformClick()
    End Sub

    Private Sub ButtonItem3_Click(sender As Object, e As EventArgs) Handles ButtonItem3.Click
        Me.btnEspandiSoloSelezione_Relazione.PerformClick()
    End Sub

    ''' <summary>
    ''' Maps twelve items to indices 0 to 11 in order; ButtonItem12 is not among them, so
    ''' ButtonItem13 gives index 8.
    ''' </summary>
    Private Sub ButtonItem4_Click(sender As Object, e As EventArgs) Handles ButtonItem4.Click, ButtonItem5.Click, ButtonItem6.Click, ButtonItem7.Click, ButtonItem8.Click, ButtonItem9.Click, ButtonItem10.Click, ButtonItem11.Click, ButtonItem13.Click, ButtonItem14.Click, ButtonItem15.Click, ButtonItem16.Click
        Select Case True
            Case sender Is ButtonItem4 : cmbOrdinamento.SelectedIndex = 0
            Case sender Is ButtonItem5 : cmbOrdinamento.SelectedIndex = 1
            Case sender Is ButtonItem6 : cmbOrdinamento.SelectedIndex = 2
            Case sender Is ButtonItem7 : cmbOrdinamento.SelectedIndex = 3
            Case sender Is ButtonItem8 : cmbOrdinamento.SelectedIndex = 4
            Case sender Is ButtonItem9 : cmbOrdinamento.SelectedIndex = 5
            Case sender Is ButtonItem10 : cmbOrdinamento.SelectedIndex = 6
            Case sender Is ButtonItem11 : cmbOrdinamento.SelectedIndex = 7
            Case sender Is ButtonItem13 : cmbOrdinamento.SelectedIndex = 8
            Case sender Is ButtonItem14 : cmbOrdinamento.SelectedIndex = 9
            Case sender Is ButtonItem15 : cmbOrdinamento.SelectedIndex = 10
            Case sender Is ButtonItem16 : cmbOrdinamento.SelectedIndex = 11
        End Select
    End Sub

    ''' <summary>
    ''' Errors are skipped, and the sender is read late-bound (sender.symbolcolor), so any sender
    ''' exposing that property works.
    ''' </summary>
    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click, SymbolBox2.Click, SymbolBox3.Click, SymbolBox4.Click, SymbolBox5.Click, SymbolBox6.Click, SymbolBox7.Click, SymbolBox8.Click, SymbolBox9.Click, SymbolBox10.Click, SymbolBox11.Click
        On Error Resume Next
        Select Case True
            Case sender Is SymbolBox1 : pFiltro = E_SHOW.TUTTO
            Case sender Is SymbolBox2 : pFiltro = E_SHOW.PARETI
            Case sender Is SymbolBox3 : pFiltro = E_SHOW.PAVIMENTI
            Case sender Is SymbolBox4 : pFiltro = E_SHOW.SOFFITTI
            Case sender Is SymbolBox5 : pFiltro = E_SHOW.COPERTURE
            Case sender Is SymbolBox6 : pFiltro = E_SHOW.PORTE
            Case sender Is SymbolBox7 : pFiltro = E_SHOW.CASSONETTI
            Case sender Is SymbolBox8 : pFiltro = E_SHOW.VETRI
            Case sender Is SymbolBox9 : pFiltro = E_SHOW.SERRAMENTI
            Case sender Is SymbolBox10 : pFiltro = E_SHOW.PONTI
            Case sender Is SymbolBox11 : pFiltro = E_SHOW.TERRENO
        End Select

        ' All eleven boxes are reset to Silver before the sender is set to Black, so only the
        ' active filter stands out.
        Me.SymbolBox1.SymbolColor = Color.Silver
        Me.SymbolBox2.SymbolColor = Color.Silver
        Me.SymbolBox3.SymbolColor = Color.Silver
        Me.SymbolBox4.SymbolColor = Color.Silver
        Me.SymbolBox5.SymbolColor = Color.Silver
        Me.SymbolBox6.SymbolColor = Color.Silver
        Me.SymbolBox7.SymbolColor = Color.Silver
        Me.SymbolBox8.SymbolColor = Color.Silver
        Me.SymbolBox9.SymbolColor = Color.Silver
        Me.SymbolBox10.SymbolColor = Color.Silver
        Me.SymbolBox11.SymbolColor = Color.Silver

        sender.symbolcolor = Color.Black
        ' Calling the handler with e as Nothing changes the filter and colours without rebuilding
        ' the tree.
        If Not e Is Nothing Then MostraStrutture_Relazione(Me.AdvTree1, True)
    End Sub

    ''' <summary>
    ''' ButtonItem12 and ButtonItem19 act as an exclusive pair: each checks itself, unchecks the
    ''' other, sets node spacing (6 or 2) and saves the InterlineaLarga option.
    ''' </summary>
    Private Sub ButtonItem12_Click(sender As Object, e As EventArgs) Handles ButtonItem12.Click
        ButtonItem12.Checked = True
        ButtonItem19.Checked = False
        AdvTree1.NodeSpacing = 6
        Programma.opzioniGenerali.legge10.InterlineaLarga = True
        OpzioniNew.Salva()
    End Sub

    Private Sub ButtonItem19_Click(sender As Object, e As EventArgs) Handles ButtonItem19.Click
        ButtonItem12.Checked = False
        ButtonItem19.Checked = True
        AdvTree1.NodeSpacing = 2
        Programma.opzioniGenerali.legge10.InterlineaLarga = False
        OpzioniNew.Salva()
    End Sub


    Private Sub trvStruA_MouseWheel(sender As Object, e As MouseEventArgs) Handles trvStruA.MouseWheel
        PanelFloatArchivio.Visible = False
    End Sub

    Private Sub SymbolBox12_Click(sender As Object, e As EventArgs) Handles SymbolBox12.Click
        ContextMenuStrip1.Tag = "R"
        NuovoToolStripMenuItem.PerformClick()
    End Sub

    Private Sub trvStruA_GotFocus(sender As Object, e As EventArgs) Handles trvStruA.GotFocus
        FlottanteArchivio_Mostra()
    End Sub

    ''' <summary>
    ''' Nodes whose Name starts with "--" or "&amp;&amp;" get no panel; for others the panel is
    ''' centred on the node vertically, e.g. node Y 100, height 20, panel height 40 gives 100 + 10 -
    ''' 20 = 90.
    ''' </summary>
    Private Sub FlottanteArchivio_Mostra()
        On Error Resume Next
        Dim nodo As Node = Me.trvStruA.SelectedNode
        If Not nodo Is Nothing AndAlso Not nodo.Name.StartsWith("--") AndAlso Not nodo.Name.StartsWith("&&") Then
            PanelFloatArchivio.Location = New Point(1, nodo.Bounds.Location.Y + nodo.Bounds.Height / 2 - PanelFloatArchivio.Height / 2)
            ' An already visible panel is only moved; a hidden one appears only if the node is
            ' visible and isLogicalInterno(False) is true.
            If Not Me.PanelFloatArchivio.Visible Then Me.PanelFloatArchivio.Visible = nodo.IsVisible And Programma.isLogicalInterno(False)
            ' Names ending in ".rel", in any case, disable New and Edit and grey them out.
            Dim modo As Boolean = Not nodo.Name.ToLower.EndsWith(".rel")
            Me.btnArc_Edit.Enabled = modo
            Me.btnArc_New.Enabled = modo
            If modo Then
                ' &H40 is 64, so this is the same dark grey used for the SymbolBox12 hover colour.
                Me.btnArc_New.SymbolColor = Color.FromArgb(&H40, &H40, 64)
                Me.btnArc_Edit.SymbolColor = Color.FromArgb(&H40, &H40, 64)
            Else
                Me.btnArc_New.SymbolColor = Color.Silver
                Me.btnArc_Edit.SymbolColor = Color.Silver
            End If
        Else
            PanelFloatArchivio.Visible = False
        End If

    End Sub

    Private Sub ButtonItem20_Click(sender As Object, e As EventArgs) Handles ButtonItem20.Click
        btnCheck_Relazione.Checked = Not btnCheck_Relazione.Checked
    End Sub

    ''' <summary>
    ''' Always builds the corner with interno False and the fixed name, so the file written is
    ''' "esempio facile.pntx".
    ''' </summary>
    Private Sub CreaPOnteTermicoFEMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreaPOnteTermicoFEMToolStripMenuItem.Click
        Ponti_CreaAngolo(False, "esempio facile")

    End Sub


    ''' <summary>
    ''' Hover highlight; MouseLeave restores Silver.
    ''' </summary>
    Private Sub SymbolBox12_MouseEnter(sender As Object, e As EventArgs) Handles SymbolBox12.MouseEnter
        Me.SymbolBox12.SymbolColor = Color.FromArgb(64, 64, 64)
    End Sub

    Private Sub SymbolBox12_MouseLeave(sender As Object, e As EventArgs) Handles SymbolBox12.MouseLeave
        Me.SymbolBox12.SymbolColor = Color.Silver
    End Sub

    ''' <summary>
    ''' One selected node is used as both elements; two are used in order; any other count shows a
    ''' message and returns.
    ''' </summary>
    Public Sub Ponti_CreaAngolo(interno As Boolean, nomeDelPonte As String)
        ' Any failing step is skipped and execution continues with the next statement.
        On Error Resume Next
        Dim str As String = String.Empty
        Dim str2 As String = String.Empty

        Dim cella1 As Integer
        Dim cella2 As Integer
        Dim sell As E_SELEZIONE
        Dim sello As E_SELEZIONE

        Select Case True
            Case Me.AdvTree1.SelectedNodes.Count = 1
                ' The values in cella1 and cella2 after these calls are later used as record ids
                ' for RetrieveFromId.
                sell = FromNodeToElement(Me.AdvTree1.SelectedNodes(0), str, cella1)
                sello = sell
                cella2 = cella1
            Case Me.AdvTree1.SelectedNodes.Count = 2
                sell = FromNodeToElement(Me.AdvTree1.SelectedNodes(0), str, cella1)
                sello = FromNodeToElement(Me.AdvTree1.SelectedNodes(1), str2, cella2)
            Case Else
                MsgBox("Seleziona una o due strutture", MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
        End Select

        ' With one node sello copies sell, so a single selection must also be a struttura.
        If sell = E_SELEZIONE.struttura AndAlso sello = E_SELEZIONE.struttura Then 'controlliamo comunque che siano entrambi struttura ,evitiamo problemi

            Dim comp As New PonteTermicoFEM
            Dim str0 As Archivi.Elementi.Opaca
            str0 = New Archivi.Elementi.Opaca
            str0.RetrieveFromId(ClGlobal.File_DB, cella1, False)
            ' Equal ids take the single-element path, even when two different nodes were selected.
            If cella1 = cella2 Then
                comp = PonteTermicoFEMHelper.Crea_AngoloInternoEsterno(interno, str0, 20.0, ClGlobal.prog.istanzaComune.Temperatura_MediaStagionale_RISC_2013)
            Else

                Dim str02 As Archivi.Elementi.Opaca
                str02 = New Archivi.Elementi.Opaca
                str02.RetrieveFromId(ClGlobal.File_DB, cella2, False)
                comp = PonteTermicoFEMHelper.Crea_AngoloPareteConPareteDiversa(1.0, 1.0, str0, str02, 20.0, ClGlobal.prog.istanzaComune.Temperatura_MediaStagionale_RISC_2013, interno)
            End If

            ' The model is written to ClGlobal.folderTemp under nomeDelPonte plus ".pntx" before
            ' the wizard opens; ShowDialog blocks until the wizard is closed.
            PonteTermicoFEMHelper.CreaFilePntX(ClGlobal.folderTemp, comp, nomeDelPonte & ".pntx")
            Dim pippo As New PONTITERMICI.frmWizard
            pippo.ShowDialog()

        Else
            MsgBox("Seleziona una o due strutture", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
End Class
