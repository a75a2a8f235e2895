' Creates the editor controls hosted in PanelRight lazily, one per string key. It also holds this
' control's handlers for bills, the tree's column widths, decimal key input, the initial layout
' and node selection. VerificaEsistenza must run for a key before the matching field is used,
' because each field stays Nothing until its branch creates it. Bill controls raise events that
' come back to Bollette_Bulk and Bollette_ImportaExcel. Node selection goes through
' BeforeNodeSelect, which can veto the change through the owner form, and then AfterNodeSelect,
' which records the node name and calls MostraSelezione. The two selection handlers share the
' AntiLoop and pEsci flags.
Imports System.Data.SqlClient

Imports TERMOLOG.Strumenti.Programma
Imports DevComponents.Editors
Imports devDept.Eyeshot.Translators

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Creates at most one instance per key. A branch runs only when controllo matches its key and
    ''' the field is still Nothing, so a repeat call for an existing control adds no second control
    ''' and no second handler. An unknown key passes through every branch without effect. Most keys
    ''' equal the field names, but 'ctrBollette1' fills ctrBolletta, and the two solar keys fill
    ''' ctrSolareFoto1 and ctrSolareTermico1.
    ''' </summary>
    Private Sub VerificaEsistenza(ByVal controllo As String)
        ' With Resume Next, a failing statement is skipped and the next one runs. A branch can
        ' therefore leave a control only partly set up, and no error reaches the caller.
        On Error Resume Next
        If controllo = "ctrInventario1" AndAlso ctrInventario1 Is Nothing Then
            ctrInventario1 = New ctrInventarioEnergetico()
            ctrInventario1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(ctrInventario1)
        End If
        ' Handlers are attached only inside this creation branch. Each bill control is therefore
        ' subscribed once to Aggiorna, NuoveBollette and ImportaExcel.
        If controllo = "ctrBollette1" AndAlso ctrBolletta Is Nothing Then
            ctrBolletta = New ctrBollette
            ctrBolletta.Visible = False
            Me.ctrBolletta.ShowToolbar = True
            Me.PanelRight.Controls.Add(ctrBolletta)
            AddHandler ctrBolletta.Aggiorna, AddressOf ctrBolletta_Aggiorna
            AddHandler ctrBolletta.NuoveBollette, AddressOf Bollette_Bulk
            AddHandler ctrBolletta.ImportaExcel, AddressOf Bollette_ImportaExcel
        End If
        ' Both solar controls forward istanziaIG to the same handler, istanziaIG_. Both also
        ' switch on PanelRight's AutoScroll, and nothing in this method switches it back off.
        If controllo = "pSolareFoto20141" AndAlso ctrSolareFoto1 Is Nothing Then
            ctrSolareFoto1 = New ctrIntervento_SolareFotovoltaico
            ctrSolareFoto1.Visible = False
            Me.PanelRight.Controls.Add(ctrSolareFoto1)
            Me.PanelRight.AutoScroll = True
            AddHandler ctrSolareFoto1.istanziaIG, AddressOf istanziaIG_
        End If
        If controllo = "pSolareTermo20141" AndAlso ctrSolareTermico1 Is Nothing Then
            Me.ctrSolareTermico1 = New ctrIntervento_SolareTermico
            Me.ctrSolareTermico1.Visible = False
            Me.PanelRight.Controls.Add(Me.ctrSolareTermico1)
            Me.PanelRight.AutoScroll = True
            AddHandler ctrSolareTermico1.istanziaIG, AddressOf istanziaIG_
        End If

        ' Dock Fill makes the control fill PanelRight once it is added. The fixed Location and
        ' Size therefore have no visible effect on the final layout.
        If controllo = "CtrIMPIANTO_UTA1" AndAlso CtrIMPIANTO_UTA1 Is Nothing Then
            CtrIMPIANTO_UTA1 = New ctrIMPIANTO_UTA()
            Me.CtrIMPIANTO_UTA1.BackColor = System.Drawing.Color.White
            Me.CtrIMPIANTO_UTA1.Location = New System.Drawing.Point(300, 247)
            Me.CtrIMPIANTO_UTA1.Name = "CtrIMPIANTO_UTA1"
            Me.CtrIMPIANTO_UTA1.Size = New System.Drawing.Size(40, 36)
            Me.CtrIMPIANTO_UTA1.TabIndex = 12
            Me.CtrIMPIANTO_UTA1.Visible = False
            Me.CtrIMPIANTO_UTA1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrIMPIANTO_UTA1)
        End If
        If controllo = "CtrIMPIANTO_AccumuloRisc1" AndAlso CtrIMPIANTO_AccumuloRisc1 Is Nothing Then
            Me.CtrIMPIANTO_AccumuloRisc1 = New ctrIMPIANTO_AccumuloRisc()
            Me.CtrIMPIANTO_AccumuloRisc1.BackColor = System.Drawing.Color.White
            Me.CtrIMPIANTO_AccumuloRisc1.Location = New System.Drawing.Point(300, 247)
            Me.CtrIMPIANTO_AccumuloRisc1.Name = "CtrIMPIANTO_AccumuloRisc1"
            Me.CtrIMPIANTO_AccumuloRisc1.Size = New System.Drawing.Size(40, 36)
            Me.CtrIMPIANTO_AccumuloRisc1.TabIndex = 12
            Me.CtrIMPIANTO_AccumuloRisc1.Visible = False
            Me.CtrIMPIANTO_AccumuloRisc1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrIMPIANTO_AccumuloRisc1)
        End If

        If controllo = "CtrGEN_Elettrico1" AndAlso CtrGEN_Elettrico1 Is Nothing Then
            Me.CtrGEN_Elettrico1 = New ctrGEN_Elettrico
            Me.CtrGEN_Elettrico1.AutoScroll = True
            Me.CtrGEN_Elettrico1.BackColor = System.Drawing.Color.White
            Me.CtrGEN_Elettrico1.Font = fontNuovoPiccolo
            Me.CtrGEN_Elettrico1.Location = New System.Drawing.Point(553, 7)
            Me.CtrGEN_Elettrico1.Name = "CtrGEN_Elettrico1"
            Me.CtrGEN_Elettrico1.Size = New System.Drawing.Size(141, 117)
            Me.CtrGEN_Elettrico1.TabIndex = 18
            Me.CtrGEN_Elettrico1.Visible = False
            Me.CtrGEN_Elettrico1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrGEN_Elettrico1)
        End If
        If controllo = "CtrGEN_MiniEolico1" AndAlso CtrGEN_MiniEolico1 Is Nothing Then
            Me.CtrGEN_MiniEolico1 = New ctrGEN_MiniEolico
            Me.CtrGEN_MiniEolico1.AutoScroll = True
            Me.CtrGEN_MiniEolico1.BackColor = System.Drawing.Color.White
            Me.CtrGEN_MiniEolico1.Font = fontNuovoPiccolo
            Me.CtrGEN_MiniEolico1.Location = New System.Drawing.Point(553, 7)
            Me.CtrGEN_MiniEolico1.Name = "CtrGEN_MiniEolico1"
            Me.CtrGEN_MiniEolico1.Size = New System.Drawing.Size(141, 117)
            Me.CtrGEN_MiniEolico1.TabIndex = 18
            Me.CtrGEN_MiniEolico1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrGEN_MiniEolico1)
        End If
        If controllo = "CtrGEN_Cogeneratori1" AndAlso CtrGEN_Cogeneratori1 Is Nothing Then
            Me.CtrGEN_Cogeneratori1 = New ctrGEN_Cogeneratori
            Me.CtrGEN_Cogeneratori1.AutoScroll = True
            Me.CtrGEN_Cogeneratori1.BackColor = System.Drawing.Color.White
            Me.CtrGEN_Cogeneratori1.Font = fontNuovoPiccolo
            Me.CtrGEN_Cogeneratori1.Location = New System.Drawing.Point(513, 45)
            Me.CtrGEN_Cogeneratori1.Modificato = False
            Me.CtrGEN_Cogeneratori1.Name = "CtrGEN_Cogeneratori1"
            Me.CtrGEN_Cogeneratori1.Size = New System.Drawing.Size(106, 68)
            Me.CtrGEN_Cogeneratori1.TabIndex = 3
            Me.CtrGEN_Cogeneratori1.Visible = False
            Me.CtrGEN_Cogeneratori1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrGEN_Cogeneratori1)
        End If
        If controllo = "CtrGEN_Teleriscaldamento1" AndAlso CtrGEN_Teleriscaldamento1 Is Nothing Then
            Me.CtrGEN_Teleriscaldamento1 = New ctrGEN_Teleriscaldamento
            Me.CtrGEN_Teleriscaldamento1.AutoScroll = True
            Me.CtrGEN_Teleriscaldamento1.BackColor = System.Drawing.Color.White
            Me.CtrGEN_Teleriscaldamento1.Location = New System.Drawing.Point(499, 59)
            Me.CtrGEN_Teleriscaldamento1.Name = "CtrGEN_Teleriscaldamento1"
            Me.CtrGEN_Teleriscaldamento1.Size = New System.Drawing.Size(120, 104)
            Me.CtrGEN_Teleriscaldamento1.TabIndex = 9
            Me.CtrGEN_Teleriscaldamento1.Visible = False
            Me.CtrGEN_Teleriscaldamento1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrGEN_Teleriscaldamento1)
        End If
        If controllo = "CtrGEN_Biomassa1" AndAlso CtrGEN_Biomassa1 Is Nothing Then
            Me.CtrGEN_Biomassa1 = New ctrGEN_Biomassa
            Me.CtrGEN_Biomassa1.AutoScroll = True
            Me.CtrGEN_Biomassa1.BackColor = System.Drawing.Color.White
            Me.CtrGEN_Biomassa1.Font = fontNuovoPiccolo
            Me.CtrGEN_Biomassa1.Location = New System.Drawing.Point(535, 32)
            Me.CtrGEN_Biomassa1.Name = "CtrGEN_Biomassa1"
            Me.CtrGEN_Biomassa1.Size = New System.Drawing.Size(60, 48)
            Me.CtrGEN_Biomassa1.TabIndex = 10
            Me.CtrGEN_Biomassa1.Visible = False
            Me.CtrGEN_Biomassa1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrGEN_Biomassa1)
        End If
        If controllo = "CtrGEN_PompaCalore_ImpiantoCorrente1" AndAlso CtrGEN_PompaCalore_ImpiantoCorrente1 Is Nothing Then
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1 = New ctrGEN_PompaCalore_ImpiantoCorrente
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.AutoScroll = True
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.BackColor = System.Drawing.Color.White
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.Font = fontNuovoPiccolo
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.Location = New System.Drawing.Point(181, 218)
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.Name = "CtrGEN_PompaCalore_ImpiantoCorrente1"
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.Size = New System.Drawing.Size(372, 203)
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.TabIndex = 17
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.Visible = False
            Me.CtrGEN_PompaCalore_ImpiantoCorrente1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrGEN_PompaCalore_ImpiantoCorrente1)
        End If
        If controllo = "CtrGEN_PompaCalore_Raffrescamento" AndAlso CtrGEN_PompaCalore_Raffrescamento Is Nothing Then
            Me.CtrGEN_PompaCalore_Raffrescamento = New ctrGEN_PompaRaffrescamento
            Me.CtrGEN_PompaCalore_Raffrescamento.AutoScroll = True
            Me.CtrGEN_PompaCalore_Raffrescamento.BackColor = System.Drawing.Color.White
            Me.CtrGEN_PompaCalore_Raffrescamento.Font = fontNuovoPiccolo
            Me.CtrGEN_PompaCalore_Raffrescamento.Location = New System.Drawing.Point(181, 218)
            Me.CtrGEN_PompaCalore_Raffrescamento.Name = "CtrGEN_PompaCalore_Raffrescamento"
            Me.CtrGEN_PompaCalore_Raffrescamento.Size = New System.Drawing.Size(372, 203)
            Me.CtrGEN_PompaCalore_Raffrescamento.TabIndex = 17
            Me.CtrGEN_PompaCalore_Raffrescamento.Visible = False
            Me.CtrGEN_PompaCalore_Raffrescamento.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(Me.CtrGEN_PompaCalore_Raffrescamento)
        End If
        If controllo = "CtrGEN_Combustione1" AndAlso CtrGEN_Combustione1 Is Nothing Then
            Me.CtrGEN_Combustione1 = New ctrGEN_Combustione
            Me.CtrGEN_Combustione1.AutoScroll = True
            Me.CtrGEN_Combustione1.BackColor = System.Drawing.Color.White
            Me.CtrGEN_Combustione1.Font = fontNuovoPiccolo
            Me.CtrGEN_Combustione1.Location = New System.Drawing.Point(484, 76)
            Me.CtrGEN_Combustione1.Name = "CtrGEN_Combustione1"
            Me.CtrGEN_Combustione1.Size = New System.Drawing.Size(131, 96)
            Me.CtrGEN_Combustione1.TabIndex = 0
            Me.CtrGEN_Combustione1.Visible = False
            Me.CtrGEN_Combustione1.Dock = DockStyle.Fill
            Me.PanelRight.Controls.Add(CtrGEN_Combustione1)
        End If
    End Sub
    ''' <summary>
    ''' The local ctrBolletta hides the field of the same name. The control passed on is whichever
    ''' one raised the event, handed to the one-argument Bollette_Bulk overload.
    ''' </summary>
    Private Sub Bollette_Bulk(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim ctrBolletta As ctrBollette = CType(sender, ctrBollette)
        Bollette_Bulk(ctrBolletta)
    End Sub
    ''' <summary>
    ''' The import runs only if the dialog returns OK and the sender is a bill control.
    ''' Carica_Griglia(True) then runs after the rows from d.bollette have been handed to Importa.
    ''' </summary>
    Private Sub Bollette_ImportaExcel(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim d As New frmImportaBolletta
        Dim ctrBolletta As ctrBollette = CType(sender, ctrBollette)
        If d.ShowDialog = Windows.Forms.DialogResult.OK AndAlso ctrBolletta IsNot Nothing Then
            ctrBolletta.Importa(d.bollette)
            Carica_Griglia(True)
        End If
        ' A form shown with ShowDialog is not disposed when it closes. It is disposed here
        ' whatever the dialog result was.
        d.Dispose()
    End Sub
    ''' <summary>
    ''' Fits the two columns to the tree width. Both are autosized with floors of 250 and 150
    ''' pixels. Extra width goes to column 0, and a shortfall is taken from column 1 first, then
    ''' from column 0, with neither going below its minimum.
    ''' </summary>
    Private Sub AdvTree1_Resize(sender As Object, e As System.EventArgs) Handles AdvTree1.Resize
        On Error Resume Next
        Me.AdvTree1.Columns(0).MinimumWidth = 250
        Me.AdvTree1.Columns(1).MinimumWidth = 150
        Me.AdvTree1.Columns(0).AutoSize()
        Me.AdvTree1.Columns(1).AutoSize()
        ' The usable width leaves out the vertical scrollbar, so the columns still fit when it is
        ' shown. For example, a 500-pixel tree with a 17-pixel scrollbar leaves 483.
        Dim IntWidthAT As Integer = Me.AdvTree1.Width - SystemInformation.VerticalScrollBarWidth
        If IntWidthAT > Me.AdvTree1.Columns(0).Width.Absolute + Me.AdvTree1.Columns(1).Width.Absolute Then
            ' Column 0 takes all the slack. With 600 available and widths of 260 and 160, column 0
            ' becomes 440.
            Me.AdvTree1.Columns(0).Width.Absolute = IntWidthAT - Me.AdvTree1.Columns(1).Width.Absolute
        Else
            ' From here IntWidthAT holds the overflow instead of the available width. For example,
            ' 400 available with widths of 300 and 200 gives an overflow of 100.
            IntWidthAT = _
                (Me.AdvTree1.Columns(0).Width.Absolute + Me.AdvTree1.Columns(1).Width.Absolute) - IntWidthAT 'restituisco la differenza
            ' Column 1 gives up at most its width above the minimum. In the example it can give
            ' 50, so it drops to 150 and an overflow of 50 remains.
            If Me.AdvTree1.Columns(1).Width.Absolute > Me.AdvTree1.Columns(1).MinimumWidth Then 'posso ridurre la colonna 1
                If IntWidthAT > Me.AdvTree1.Columns(1).Width.Absolute - Me.AdvTree1.Columns(1).MinimumWidth Then
                    IntWidthAT = IntWidthAT - (Me.AdvTree1.Columns(1).Width.Absolute - Me.AdvTree1.Columns(1).MinimumWidth)
                    Me.AdvTree1.Columns(1).Width.Absolute = Me.AdvTree1.Columns(1).MinimumWidth
                Else
                    Me.AdvTree1.Columns(1).Width.Absolute = Me.AdvTree1.Columns(1).Width.Absolute - IntWidthAT
                    IntWidthAT = 0
                End If
            End If
            ' Column 0 then absorbs what is left, down to its own minimum: in the example 300
            ' falls to 250 and the overflow reaches 0. If both columns are already at their
            ' minimums, any remaining overflow is kept and the columns exceed the usable width.
            If IntWidthAT > 0 AndAlso Me.AdvTree1.Columns(0).Width.Absolute > Me.AdvTree1.Columns(0).MinimumWidth Then 'riduco la prima
                If IntWidthAT > Me.AdvTree1.Columns(0).Width.Absolute - Me.AdvTree1.Columns(0).MinimumWidth Then
                    IntWidthAT = IntWidthAT - (Me.AdvTree1.Columns(0).Width.Absolute - Me.AdvTree1.Columns(0).MinimumWidth)
                    Me.AdvTree1.Columns(0).Width.Absolute = Me.AdvTree1.Columns(0).MinimumWidth
                Else
                    Me.AdvTree1.Columns(0).Width.Absolute = Me.AdvTree1.Columns(0).Width.Absolute - IntWidthAT
                    IntWidthAT = 0
                End If
            End If
        End If
        Me.AdvTree1.Refresh()
    End Sub
    Private Sub ctrLeZone_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are the period and the comma. Either one is replaced by the
        ' first character of Sep_Dec unless it already matches, so both keys type the same decimal
        ' separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Sep_Dec) Then e.KeyChar = CChar(Sep_Dec)
        End If
    End Sub
    Private Sub ctrLeZone_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        Carica_Griglia(False)
        butREGISTRA.Anchor = AnchorStyles.Right
        butANNULLA.Anchor = AnchorStyles.Right
        ' The button panel is 10 pixels taller than butREGISTRA, and both buttons are centred
        ' vertically in it. A 30-pixel button gives a 40-pixel panel and a top of 5. CInt rounds a
        ' half-pixel result to the nearest even number.
        Panel_Registra_Annulla.Height = butREGISTRA.Height + 10
        butREGISTRA.Top = CInt((Panel_Registra_Annulla.Height / 2) - (butREGISTRA.Height / 2))
        butANNULLA.Top = CInt((Panel_Registra_Annulla.Height / 2) - (butANNULLA.Height / 2))
    End Sub
    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        ' While pEsci is set the handler does nothing, so no node name is recorded.
        If pEsci Then Exit Sub
        If e.Node Is Nothing Then Exit Sub
        ' Selections made by code skip DoEvents. For user actions, pending window messages are
        ' processed before the name is stored and MostraSelezione runs.
        If e.Action = DevComponents.AdvTree.eTreeAction.Code Then
        Else
            System.Windows.Forms.Application.DoEvents()
        End If
        ' The name is stored before MostraSelezione is called, so it already holds the new node
        ' during that call.
        ultimoNodoSelezionato = e.Node.Name
        Call MostraSelezione()
    End Sub
    Private Sub AdvTree1_BeforeNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next
        ' AntiLoop stops re-entry. Assigning SelectedNode below raises BeforeNodeSelect again, and
        ' the nested call returns at once while the flag is set.
        If pEsci Or AntiLoop Then Exit Sub
        If e.Node Is Nothing Then Exit Sub
        Dim objNodo As DevComponents.AdvTree.Node = e.Node
        ' The parent decides which check runs. Under ctrHOME_Centrali it is the owner form's
        ' RegistraAutomatico_CambioNodo_Centrali, otherwise
        ' RegistraAutomatico_CambioNodo_Zone_DatiBase. A False result cancels the change and keeps
        ' the current node.
        If TypeOf Me.Parent Is ctrHOME_Centrali Then
            If Not CType(owner, frmTermolog).RegistraAutomatico_CambioNodo_Centrali Then
                e.Cancel = True
            Else
                ' The node is looked up by name in AdvTree1 and selected directly while AntiLoop
                ' is set. If no node with that name is found, the change is cancelled.
                If AdvTree1.FindNodeByName(objNodo.Name) IsNot Nothing Then
                    AntiLoop = True
                    Me.AdvTree1.SelectedNode = AdvTree1.FindNodeByName(objNodo.Name)
                    AntiLoop = False
                Else
                    e.Cancel = True
                End If
                ' EnsureVisible scrolls the tree so the selected node is on screen after the
                ' change.
                If AdvTree1.SelectedNode IsNot Nothing Then
                    AdvTree1.SelectedNode.EnsureVisible()
                End If
            End If
        Else
            If Not CType(owner, frmTermolog).RegistraAutomatico_CambioNodo_Zone_DatiBase Then
                e.Cancel = True
            Else
                If AdvTree1.SelectedNode IsNot Nothing Then
                    AdvTree1.SelectedNode.EnsureVisible()
                End If
            End If
        End If
    End Sub
    Private Sub AdvTree1_DoubleClick(sender As Object, e As System.EventArgs) Handles AdvTree1.DoubleClick
        On Error Resume Next
        If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub
    End Sub
End Class
