' Event handlers for the scenario-comparison user control: they react to tab changes, toolbar and
' menu clicks, and tree selection, and pass the work on to the control's scenario, result and
' calculation routines. The AdvTree1 tree and the cmbMostraUnoScenario combo are kept in step by
' index, so picking a scenario in one selects it in the other. The arrow buttons move through the
' combo and then call its commit handler by hand. The floating SymbolBox6 and SymbolBox7 buttons
' are placed over the selected tree row on each node click, and hidden whenever scrolling, the
' mouse wheel or a resize could move the rows under them. Calculation requests go out to the host
' form as events.
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

    'eventi al main form
    Public Delegate Sub CalcolaConfrontaConfrontaEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Chooses what to calculate: 0 is only the selected scenario, 1 is every scenario for Legge90.
    ''' </summary>
    Public Enum E_COSA_CALCOLO
        Scenario_selezionato = 0
        Tutti_gli_scenari_Legge90 = 1
    End Enum
    ''' <summary>
    ''' Matches the sender and EventArgs passed wherever CalcolaLoScenarioSelezionato is raised in
    ''' this file.
    ''' </summary>
    Public Delegate Sub CalcolaLoScenarioSelezionatoEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' ByRef lets a handler replace the cl11300 instance the caller holds, not only change its
    ''' contents.
    ''' </summary>
    Public Delegate Sub SettaDiagnosiTailoredEventHandler(ByRef istanza11300 As cl11300)


    ''' <summary>
    ''' One shared scenario-picker panel follows the user from tab to tab. Each tab also triggers
    ''' its own refresh.
    ''' </summary>
    Private Sub TabControlAdvCONFRONTA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControlAdvCONFRONTA.SelectedIndexChanged
        SymbolBox5.Visible = False
        Select Case True
            ' Select Case True runs only the first case that is true. Is binds tighter than And,
            ' so this case matches the scenarios tab only when Diagnosi is also set; otherwise the
            ' next case catches that tab.
            Case TabControlAdvCONFRONTA.SelectedTab Is TabScenari And Diagnosi
                MostraDash()
            Case TabControlAdvCONFRONTA.SelectedTab Is TabScenari
                ' Leaving here on the plain scenarios tab skips the panel move below, so the
                ' picker stays on the tab it was on before.
                Exit Sub
            Case TabControlAdvCONFRONTA.SelectedTab Is TabConfronta
                SymbolBox5.Visible = True
                aggiornacomboscenari()
            Case TabControlAdvCONFRONTA.SelectedTab Is TabErrori
                Resize_Pannello_Errori_Riscontrati()
            Case TabControlAdvCONFRONTA.SelectedTab Is TabVAN
                MostraVAN()
            Case TabControlAdvCONFRONTA.SelectedTab Is TabAPEconvenevlarix
                MostraAPEconvenevlarix()
            Case TabControlAdvCONFRONTA.SelectedTab Is TabRisparmioEP
                ' Opening this tab acts as a click on the analytic-savings link, so the analytic
                ' view is the one shown by default.
                LinkLabel2_LinkClicked(Me, Nothing)
        End Select

        ' Adding the panel to the selected tab's Controls takes it out of its previous parent, so
        ' the one panel moves to whichever tab is open. SendToBack keeps the tab's other controls
        ' drawn above it.
        TabControlAdvCONFRONTA.SelectedTab.Controls.Add(PanelSceltaScenario)
        PanelSceltaScenario.SendToBack()

    End Sub


    Private Sub btnCalcola_Click(sender As Object, e As EventArgs) Handles btnCalcola.Click
        On Error Resume Next
        ' Copies the values from the second input set into the primary fields, because
        ' Calcola_Val15459 is then called with no arguments. With Resume Next, a value that fails
        ' to copy does not stop the calculation.
        txtR.Value = txtR2.Value
        txtRi.Value = txtRi2.Value
        txtPeriodo.Value = txtPeriodo2.Value
        txtPayback.Value = txtPayback2.Value
        Calcola_Val15459()
    End Sub

    Private Sub Panel15459_2_Paint(sender As Object, e As PaintEventArgs) Handles Panel15459_2.Paint
        On Error Resume Next
        ' Vertical separator on the left edge. It uses Height - 1 so the line ends on the last
        ' visible pixel row.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Panel15459_2.Height - 1)
    End Sub

    Private Sub Panel15459_Paint(sender As Object, e As PaintEventArgs) Handles Panel15459.Paint
        On Error Resume Next
        If PanelGUID_UI_EI.Visible Then
            ' The top border is drawn only while PanelGUID_UI_EI is visible above this panel.
            e.Graphics.DrawLine(Pens.Silver, 0, 0, Panel15459.Width, 0)
        End If
    End Sub

    Private Sub PanelSceltaScenario_Paint(sender As Object, e As PaintEventArgs) Handles PanelGUID_UI_EI.Paint, PanelSceltaScenario.Paint
        On Error Resume Next
        ' Shared by two panels. The late-bound sender gives each panel its own bottom line at
        ' Height - 1.
        e.Graphics.DrawLine(Pens.Silver, 0, sender.Height - 1, sender.Width, sender.Height - 1)
    End Sub

    Private Sub NuovoScenarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoScenarioToolStripMenuItem.Click
        ' Starts a new scenario with no type assigned and no replacement.
        Scenari_NuovoScenario(Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.NESSUNO)
    End Sub

    Private Sub ModificaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem.Click
        ModificaElementoSelezionato()
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        Scenari_Duplica()
    End Sub


    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        Scenari_Elimina(True)
    End Sub

    Private Sub PictureBoxEscludiW_Click(sender As Object, e As EventArgs)
        ' The explanation shown depends on the project's SuperBonus flag. String.Format puts a
        ' line break into the resource text.
        If ClGlobal.prog.SuperBonus Then
            MsgBox("Il calcolo del SuperBonus viene svolto solo su interventi eseguiti sull'intero edificio", MsgBoxStyle.Information, My.Resources.Resources.Confronto_di_scenari)
        Else
            MsgBox(String.Format(My.Resources.Resources.L_attestato_di_prestazione_ene, vbCrLf), MsgBoxStyle.Information, My.Resources.Resources.Confronto_di_scenari)
        End If
    End Sub

    Private Sub NuovoScenarioDiInsiemeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoScenarioDiInsiemeToolStripMenuItem.Click
        Scenari_NuovoScenarioInsieme()
    End Sub

    Public Sub Wizard()
        On Error Resume Next
        ' The wizard is modal and is disposed by Using. Ricarica then reloads so changes made in
        ' the wizard appear. With Resume Next, Ricarica still runs if the wizard raises an error.
        Using frm = New frmWizard_Confronta(GUID_Selezionata)
            frm.ShowDialog()
        End Using
        Ricarica()
    End Sub

    Private Sub BtnMostraNascondiComputo_Click(sender As Object, e As EventArgs) Handles BtnMostraNascondiComputo.Click
        ' Toggles the cost-estimate pane. The late-bound sender gets ">" while the pane is shown,
        ' and hiding it collapses Panel2 of SplitContainer2.
        pMostraComputo = Not pMostraComputo
        If pMostraComputo Then
            sender.text = ">"
            sender.tooltip = "Nascondi il computo metrico"
            mostraComputo()
        Else
            sender.text = "<"
            sender.tooltip = "Mostra il computo metrico"
            SplitContainer2.Panel2Collapsed = True
        End If
    End Sub

    Private Sub cmbOrdina_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbOrdina.SelectionChangeCommitted
        On Error Resume Next
        Scenari_Mostra(True)
    End Sub

    Private Sub btnEspandi_Tutto_Click(sender As Object, e As EventArgs) Handles btnEspandi_Tutto.Click
        ' BeginUpdate/EndUpdate hold back repainting while every node changes. Espanso is then
        ' stored as 1 (expanded) on each scenario so the state survives a redraw.
        AlberoCorrente.BeginUpdate()
        AlberoCorrente.ExpandAll()
        AlberoCorrente.EndUpdate()
        pScenari.ForEach(Sub(p As Certificazione.Scenario)
                             p.Espanso = 1
                         End Sub)
    End Sub

    Private Sub btnContraiTutto_Click(sender As Object, e As EventArgs) Handles btnContraiTutto.Click
        AlberoCorrente.BeginUpdate()
        AlberoCorrente.CollapseAll()
        AlberoCorrente.EndUpdate()
        ' Espanso = 2 marks each scenario as collapsed, the same code btnInverti writes for a
        ' collapsed node.
        pScenari.ForEach(Sub(p As Certificazione.Scenario)
                             p.Espanso = 2
                         End Sub)
    End Sub

    Private Sub btnInverti_Click(sender As Object, e As EventArgs) Handles btnInverti.Click
        On Error Resume Next
        ' A child selection is first moved up one level to its parent, so the flip works on a
        ' top-level node.
        If AlberoCorrente.SelectedNode.Parent IsNot Nothing Then
            AlberoCorrente.SelectedNode = AlberoCorrente.SelectedNode.Parent
        End If
        AlberoCorrente.BeginUpdate()
        Dim IsExp As Boolean = AlberoCorrente.SelectedNode.Expanded
        ' Every top-level node takes the selected node's current state, then the selected node
        ' alone is flipped. Example: if the selected node is collapsed, all nodes collapse and
        ' only it expands.
        For i As Integer = 0 To AlberoCorrente.Nodes.Count - 1
            AlberoCorrente.Nodes(i).Expanded = IsExp
        Next
        AlberoCorrente.SelectedNode.Expanded = Not IsExp
        AlberoCorrente.SelectedNode.EnsureVisible()
        AlberoCorrente.EndUpdate()
        For i As Integer = 0 To AlberoCorrente.Nodes.Count - 1
            ' Each top-level node's Tag is used as an index into pScenari, so the expanded state
            ' is written back as Espanso 1 or 2 for the matching scenario.
            Dim indice As Integer = AlberoCorrente.Nodes.Item(i).Tag
            pScenari.Item(indice).Espanso = IIf(AlberoCorrente.Nodes.Item(i).Expanded, 1, 2)
        Next
    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        ' The bold font marks which savings view is active. Both result controls are hidden first,
        ' so if no analytic savings exist the area stays empty.
        LinkLabel2.Font = Programma.fontNuovoBold
        LinkLabel3.Font = Programma.fontNuovo
        CtrRisultati_RisparmioEP1.Visible = False
        CtrRisultati_RisparmioSemplificato1.Visible = False
        If RisparmioAnalitico_Esiste() Then
            RisparmioAnalitico_Mostra()
            CtrRisultati_RisparmioEP1.Visible = True
        End If
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next
        ' Same pattern as the analytic link, for the simplified savings. The bold font moves to
        ' this link.
        LinkLabel3.Font = Programma.fontNuovoBold
        LinkLabel2.Font = Programma.fontNuovo
        CtrRisultati_RisparmioEP1.Visible = False
        CtrRisultati_RisparmioSemplificato1.Visible = False
        If RisparmioSemplificato_Esiste() Then
            RisparmioSemplificato_Mostra()
            CtrRisultati_RisparmioSemplificato1.Visible = True
        End If
    End Sub

    Private Sub cmbMostraUnoScenario_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbMostraUnoScenario.SelectionChangeCommitted
        On Error Resume Next
        ' Combo items and AdvTree1 root nodes share the same index, so the combo index picks the
        ' node directly. The VAN view is redrawn only when its tab is open.
        AdvTree1.SelectedNode = AdvTree1.Nodes(cmbMostraUnoScenario.SelectedIndex)    'AdvTree1_SelectionChanged scatta se è cambiato lo scenario e quindi sposta il combobox
        If TabControlAdvCONFRONTA.SelectedTab Is TabVAN Then MostraVAN()
    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        On Error Resume Next
        ' Steps to the next scenario and wraps around. Example: with 3 items, index 2 goes back to
        ' 0; with no selection, the first item is chosen if there is one.
        If cmbMostraUnoScenario.SelectedIndex = -1 Then
            If cmbMostraUnoScenario.Items.Count > 0 Then cmbMostraUnoScenario.SelectedIndex = 0
        Else
            If cmbMostraUnoScenario.SelectedIndex = cmbMostraUnoScenario.Items.Count - 1 Then
                cmbMostraUnoScenario.SelectedIndex = 0
            Else
                cmbMostraUnoScenario.SelectedIndex += 1
            End If
        End If
        ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so the handler
        ' is called directly to sync the tree.
        cmbMostraUnoScenario_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub SymbolBox2_Click(sender As Object, e As EventArgs) Handles SymbolBox2.Click
        On Error Resume Next
        ' Steps to the previous scenario and wraps around. Example: with 3 items, index 0 goes to
        ' 2.
        If cmbMostraUnoScenario.SelectedIndex = -1 Then
            If cmbMostraUnoScenario.Items.Count > 0 Then cmbMostraUnoScenario.SelectedIndex = 0
        Else
            If cmbMostraUnoScenario.SelectedIndex = 0 Then
                cmbMostraUnoScenario.SelectedIndex = cmbMostraUnoScenario.Items.Count - 1
            Else
                cmbMostraUnoScenario.SelectedIndex -= 1
            End If
        End If
        cmbMostraUnoScenario_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub SymbolBox4_Click(sender As Object, e As EventArgs) Handles SymbolBox4.Click
        On Error Resume Next
        ' Jumps to the first scenario when the list is not empty.
        If cmbMostraUnoScenario.Items.Count > 0 Then cmbMostraUnoScenario.SelectedIndex = 0
        cmbMostraUnoScenario_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub SymbolBox3_Click(sender As Object, e As EventArgs) Handles SymbolBox3.Click
        On Error Resume Next
        Dim scenario As Certificazione.Scenario
        ' Acts on the scenario last calculated, found by its GUID.
        scenario = pScenari.Find(pGUIDScenarioCalcolato)
        ' For SuperBonus projects the user must confirm, and the host form is asked to
        ' recalculate. Otherwise the scenario's IncludiAPE90 flag is just toggled.
        If pProgettoCorrente.SuperBonus Then
            If MsgBox("Ricalcolo necessario: procedo?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
            RaiseEvent CalcolaLoScenarioSelezionato(Me, New EventArgs)
        Else
            scenario.ScenarioScelto192_IncludiAPE90 = Not scenario.ScenarioScelto192_IncludiAPE90
        End If
        ' Saving, refreshing the icons and re-syncing the view run in both branches, unless the
        ' user answered No.
        Scenari_Salva(True)
        Scenari_SistemaIconcine()
        cmbMostraUnoScenario_SelectionChangeCommitted(Nothing, Nothing)
    End Sub

    Private Sub SymbolBox2_MouseEnter(sender As Object, e As EventArgs) Handles SymbolBox2.MouseEnter, SymbolBox1.MouseEnter, SymbolBox4.MouseEnter, SymbolBox3.MouseEnter, SymbolBox5.MouseEnter, SymbolBox6.MouseEnter, SymbolBox7.MouseEnter
        On Error Resume Next
        ' Hover effect: black while the pointer is over the symbol.
        CType(sender, DevComponents.DotNetBar.Controls.SymbolBox).SymbolColor = Color.Black
    End Sub

    Private Sub SymbolBox2_MouseLeave(sender As Object, e As EventArgs) Handles SymbolBox2.MouseLeave, SymbolBox1.MouseLeave, SymbolBox4.MouseLeave, SymbolBox3.MouseLeave, SymbolBox5.MouseLeave, SymbolBox6.MouseLeave, SymbolBox7.MouseLeave
        On Error Resume Next
        CType(sender, DevComponents.DotNetBar.Controls.SymbolBox).SymbolColor = Color.Silver
    End Sub

    ''' <summary>
    ''' SymbolBox6 and SymbolBox7 are also listed in the Silver MouseLeave handler above, so both
    ''' handlers run when the pointer leaves them.
    ''' </summary>
    Private Sub SymbolBox6_MouseLeave(sender As Object, e As EventArgs) Handles SymbolBox6.MouseLeave, SymbolBox7.MouseLeave
        On Error Resume Next
        CType(sender, DevComponents.DotNetBar.Controls.SymbolBox).SymbolColor = Color.DarkGray
    End Sub

    Private Sub Buttonx1_MouseLeave(sender As Object, e As EventArgs) Handles ButtonX1.MouseLeave
        On Error Resume Next
        CType(sender, ButtonX).SymbolColor = Color.Silver
    End Sub

    Private Sub Buttonx1_MouseEnter(sender As Object, e As EventArgs) Handles ButtonX1.MouseEnter
        On Error Resume Next
        CType(sender, ButtonX).SymbolColor = Color.Black
    End Sub

    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        ' PerformClick reuses the existing expand button's handler, so the behavior lives in one
        ' place.
        btnEspandiTutto.PerformClick()
    End Sub

    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        btnComprimiTutto.PerformClick()
    End Sub

    Private Sub ButtonItem3_Click(sender As Object, e As EventArgs) Handles ButtonItem3.Click
        btnEspandiSoloSelezione.PerformClick()
    End Sub

    Private Sub ButtonItem5_Click(sender As Object, e As EventArgs) Handles ButtonItem4.Click, ButtonItem5.Click, ButtonItem6.Click, ButtonItem7.Click, ButtonItem8.Click, ButtonItem9.Click, ButtonItem10.Click, ButtonItem11.Click, ButtonItem13.Click, ButtonItem14.Click, ButtonItem15.Click, ButtonItem16.Click
        On Error Resume Next
        ' Each sort menu item stores its cmbOrdina index in Tag. The list is then redrawn in that
        ' order.
        cmbOrdina.SelectedIndex = CType(sender, ButtonItem).Tag
        Scenari_Mostra(True)
    End Sub

    Private Sub ButtonItem12_Click(sender As Object, e As EventArgs) Handles ButtonItem12.Click
        ' Same toggle as BtnMostraNascondiComputo, but only the tooltip changes here, not the
        ' button text.
        pMostraComputo = Not pMostraComputo
        If pMostraComputo Then
            sender.tooltip = "Nascondi il computo metrico"
            mostraComputo()
        Else
            sender.tooltip = "Mostra il computo metrico"
            SplitContainer2.Panel2Collapsed = True
        End If
    End Sub

    Private Sub SymbolBox5_Click(sender As Object, e As EventArgs) Handles SymbolBox5.Click
        ' Printing is allowed only once the results control reports it can print, which in
        ' practice means after a calculation.
        If CtrRisultatiConfronta1.PossoStampare Then
            CtrRisultatiConfronta1.Stampa()
        Else
            MsgBox("Prima di stampare è necessario calcolare lo scenario", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If
    End Sub

    Private Sub CalcolaLoScenarioSelezionatoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CalcolaLoScenarioSelezionatoToolStripMenuItem.Click
        RaiseEvent CalcolaLoScenarioSelezionato(Me, New EventArgs)
    End Sub

    Private Sub SymbolBox6_Click(sender As Object, e As EventArgs) Handles SymbolBox6.Click, SymbolBox7.Click
        ' The floating buttons click the context-menu items, so they follow the same calculate and
        ' delete paths as the menu.
        Select Case True
            Case sender Is SymbolBox6
                CalcolaLoScenarioSelezionatoToolStripMenuItem.PerformClick()
            Case sender Is SymbolBox7
                EliminaToolStripMenuItem.PerformClick()
        End Select
    End Sub

    Private Sub AdvTree1_SelectionChanged(sender As Object, e As EventArgs) Handles AdvTree1.SelectionChanged
        On Error Resume Next
        Dim n As Node = AdvTree1.SelectedNode
        If n Is Nothing Then Exit Sub
        ' Keeps the combo on the same index as the selected node. IndexOf searches only the root
        ' nodes, so a child selection gives -1 and clears the combo.
        cmbMostraUnoScenario.SelectedIndex = AdvTree1.Nodes.IndexOf(n)
    End Sub

    Private Sub MostraPulsantiFloat()
        On Error Resume Next
        Dim n As Node = AdvTree1.SelectedNode
        Dim c As Color
        ' With nothing selected, both floating buttons are hidden.
        If n Is Nothing Then
            SymbolBox6.Visible = False
            SymbolBox7.Visible = False
            Exit Sub
        End If
        ' For a child node, SymbolBox6 sits on the parent's row and takes the parent's background
        ' color. SymbolBox7 stays on the selected row.
        If AdvTree1.SelectedNode.Parent IsNot Nothing Then
            n = AdvTree1.SelectedNode.Parent
            c = n.Style.BackColor
        Else
            c = CostantiColori.VERDE_CHIARO
        End If
        SymbolBox6.BackColor = c
        ' X is the right end of the first column (node X + expand button width + column width)
        ' minus the button width. Y is centered on the row: with Bounds Y 40, row height 20 and
        ' button height 16, Y = 40 + 10 - 8 = 42.
        SymbolBox6.Location = New Point(n.Bounds.Location.X + AdvTree1.ExpandButtonSize.Width + AdvTree1.Columns(0).Width.Absolute - SymbolBox6.Width, n.Bounds.Location.Y + n.Bounds.Height / 2 - SymbolBox6.Height / 2)
        If SymbolBox6.Visible = False Then SymbolBox6.Visible = True
        SymbolBox7.BackColor = CostantiColori.VERDE_CHIARO
        ' SymbolBox7 is placed 2 pixels to the left of SymbolBox6, centered on the selected node's
        ' own row.
        SymbolBox7.Location = New Point(SymbolBox6.Left - SymbolBox7.Width - 2, AdvTree1.SelectedNode.Bounds.Location.Y + AdvTree1.SelectedNode.Bounds.Height / 2 - SymbolBox7.Height / 2)
        If SymbolBox7.Visible = False Then SymbolBox7.Visible = True
    End Sub

    Private Sub AdvTree1_Scroll(sender As Object, e As ScrollEventArgs) Handles AdvTree1.Scroll
        ' The buttons have fixed coordinates, so they are hidden once rows can move under them.
        ' The next node click shows them again.
        SymbolBox6.Visible = False
        SymbolBox7.Visible = False
    End Sub

    Private Sub AdvTree1_ColumnHeaderMouseUp(sender As Object, e As MouseEventArgs) Handles AdvTree1.ColumnHeaderMouseUp
        On Error Resume Next
        Select Case True
            Case sender Is ColumnHeader5
            Case sender Is ColumnHeader6
            Case sender Is ColumnHeader7
            Case sender Is ColumnHeader8
            Case Else
        End Select
    End Sub

    Private Sub AdvTree1_MouseWheel(sender As Object, e As MouseEventArgs) Handles AdvTree1.MouseWheel
        SymbolBox6.Visible = False
        SymbolBox7.Visible = False
    End Sub

    Private Sub AdvTree1_Resize(sender As Object, e As EventArgs) Handles AdvTree1.Resize
        SymbolBox6.Visible = False
        SymbolBox7.Visible = False
    End Sub

    Private Sub AdvTree1_NodeClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        MostraPulsantiFloat()
    End Sub

    Private Sub CtrConfrontaConfronta1_CalcolaConfronta() Handles CtrConfrontaConfronta1.CalcolaConfronta
        ' In Diagnosi mode the host form is told first. Its handlers run before Confronta
        ' continues here.
        If Diagnosi Then
            RaiseEvent CalcolaConfrontaConfronta(Me, New EventArgs)
        End If
        Confronta()
    End Sub

    Private Sub mostraProgressThread()
        ' Shows a status dialog with a marquee bar and cancel disabled. ShowDialog blocks the
        ' calling thread until the form closes, and Using disposes it after that.
        Using form2 As New frmStatus
            form2.Stato = "Stampa in corso..."
            form2.StatoVisibile = True
            form2.AnnullaAbilitato = False
            form2.RendiMarquee()
            form2.BringToFront()
            form2.ShowDialog()
        End Using
    End Sub


End Class
