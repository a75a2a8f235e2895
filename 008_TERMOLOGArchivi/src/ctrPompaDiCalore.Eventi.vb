' Event handlers of a heat-pump data-entry control that keep its panels, Syncfusion grids and
' charts consistent with the combo, check box, lock and radio-button choices. Most handlers follow
' one path: adjust visibility or enabled state, then regenerate data only while
' dataListener.IsSospeso is false, then re-initialise the four performance grids and redraw the
' chart. The temperature table is created before InitGrid and Grafico so that the grids and chart
' read the regenerated data. The pApposta flag, pUltimoIndexcmbSorgenteFredda, lastActiveGrid and
' graficoMostrato are state shared between handlers. Edits in any grid set the modified flag
' through FlipModificato.
Imports TERMOLOG.Strumenti

Partial Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Metodo utilizzato in keypress per cambiare separatore decimale
    ''' </summary>
    Private Sub comTable_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridCopGue.CurrentCellKeyPress, gridPutile.CurrentCellKeyPress, gridPTU.CurrentCellKeyPress, gridAUX.CurrentCellKeyPress, gridEER.CurrentCellKeyPress, grid14825.CurrentCellKeyPress
        ' Errors are swallowed. If the renderer line fails, e.Handled is already True, so the key
        ' is consumed and nothing is appended.
        On Error Resume Next
        ' Every key press in these grids marks the data as modified, including keys that are later
        ' replaced or rejected.
        FlipModificato(True)
        ' Only the period and comma keys are intercepted. Every other key passes through
        ' unchanged.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' The typed character is compared with the trimmed configured separator. If they
            ' already match, the key is left to the grid.
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                Dim renderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                ' The separator is appended at the end of the text, not at the caret. For example,
                ' with Sep_Dec "," typing "." in "12" yields "12,".
                renderer.ControlText = renderer.ControlText + Programma.Sep_Dec
                ' The selection starts at the new text length, so the caret ends up after the
                ' appended separator.
                renderer.TextBox.SelectionStart = renderer.TextBox.TextLength
                renderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub


    ''' <summary>
    ''' The minimum-load panel and the 14825 calculation option are available only when Serve_solo_W
    ''' is false and the operation combo is at index 2. The tip label shows exactly when they are
    ''' not available.
    ''' </summary>
    Private Sub VisiblitaCaricoMinimoModulazione()
        On Error Resume Next
        Dim vis As Boolean = Not Serve_solo_W AndAlso cmbFunzionamentoPompa.SelectedIndex = 2

        PanelCaricoMinimoModulazione.Visible = vis
        RadioButtonCalcolo14825.Enabled = vis
        lblTipCalcolo14825.Visible = Not vis

        ' If the 14825 option is checked while it becomes unavailable, the choice falls back to
        ' the declared Cc option. This raises RadioButtonCc_CheckedChanged, which updates the
        ' editors.
        If RadioButtonCalcolo14825.Checked AndAlso Not vis Then
            RadioButtonCalcolo14825.Checked = False
            RadioButtonCcDichiarato.Checked = True
        End If

    End Sub

    Private Sub cmbFunzionamentoPompa_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFunzionamentoPompa.SelectedIndexChanged
        On Error Resume Next

        ' Visibility is updated even while the listener is suspended. Only the table rebuild is
        ' skipped.
        VisiblitaCaricoMinimoModulazione()
        If dataListener.IsSospeso Then Exit Sub

        CreaTabella_Cc_Cd()

    End Sub

    ''' <summary>
    ''' This handler has no error trap, so it checks for a missing dataListener before reading
    ''' IsSospeso. It runs for both the minimum-load field and the Cc field.
    ''' </summary>
    Private Sub txtCaricoMinimoMod_ValueChanged(sender As Object, e As EventArgs) Handles txtCaricoMinimoMod.ValueChanged, txtCc.ValueChanged
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

        CreaTabella_Cc_Cd()
    End Sub

    ''' <summary>
    ''' When forzaDefault is True, the simplified power and heating COP are reset from the nominal
    ''' values. In every case, both fields are editable only while the lock is open.
    ''' </summary>
    Private Sub Sistema_CalcoloSemplificato(ByVal forzaDefault As Boolean)
        On Error Resume Next

        If forzaDefault Then
            txtPsempl.Value = txtPnominale.TextBox.Value
            txtCOPRiscsempl.Value = txtCOPRisc.TextBox.Value
        End If
        txtPsempl.Enabled = Not chkSemplificatoLock.Locked
        txtCOPRiscsempl.Enabled = Not chkSemplificatoLock.Locked

    End Sub

    ''' <summary>
    ''' The temperature table is regenerated unconditionally, unlike the handlers that skip it while
    ''' the listener is suspended. The grids and chart are then refreshed from it.
    ''' </summary>
    Public Sub aggiornaTabellaTemperature()
        istanzaGeneratore.CreaTabellaTemperature()
        'Assegna alle griglie le tabelle opportune
        InitGrid(gridCopGue)
        InitGrid(gridPutile)
        InitGrid(gridPTU)
        InitGrid(gridAUX)

        Grafico()
    End Sub
    ''' <summary>
    ''' The hot-sink list is rebuilt from Fluido. Water gets two entries and air gets one. Any other
    ''' fluid leaves the list as it was.
    ''' </summary>
    Private Sub cmbTipologia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologia.SelectedIndexChanged
        On Error Resume Next

        With cmbTipoPozzoCaldo
            Select Case Fluido
                Case clPompaDiCalore.E_FluidoPompa.x_acqua
                    cmbTipoPozzoCaldo.Items.Clear()
                    cmbTipoPozzoCaldo.Items.Add("Con accumulo")
                    cmbTipoPozzoCaldo.Items.Add("Senza accumulo")
                    ' Clear leaves no selection, so setting index 0 raises
                    ' cmbTipoPozzoCaldo_SelectedIndexChanged, which runs initPanelRaff.
                    .SelectedIndex = 0
                Case clPompaDiCalore.E_FluidoPompa.x_aria
                    cmbTipoPozzoCaldo.Items.Clear()
                    cmbTipoPozzoCaldo.Items.Add("Condensatore ad espansione diretta")
                    .SelectedIndex = 0
                Case Else
            End Select
        End With

        CaricaSorgente()

        ' While suspended, energy and temperature data are not regenerated, but the grids below
        ' are still initialised from whatever tables the generator already holds.
        If Not dataListener.IsSospeso Then
            RegistraEnergia()
            istanzaGeneratore.CreaTabellaTemperature()
        End If

        'Assegna alle griglie le tabelle opportune
        InitGrid(gridCopGue)
        InitGrid(gridPutile)
        InitGrid(gridPTU)
        InitGrid(gridAUX)

        Grafico()

        initPanelRaff()

        ' The Cc/Cd controls follow the current lock state before the table rebuild, which runs
        ' only when not suspended.
        Sistema_Cc_Cd(chkCcLock.Locked)

        If dataListener.IsSospeso Then Exit Sub
        CreaTabella_Cc_Cd()

    End Sub
    ''' <summary>
    ''' When dataListener is not set, the handler exits before touching the Cc/Cd controls at all.
    ''' </summary>
    Private Sub chkCcLock_LockChanged(ByVal sender As System.Object, ByVal lock As Boolean) Handles chkCcLock.LockChanged
        On Error Resume Next
        If dataListener Is Nothing Then Exit Sub
        Sistema_Cc_Cd(chkCcLock.Locked)

        If dataListener.IsSospeso Then Exit Sub

        CreaTabella_Cc_Cd()

    End Sub

    ''' <summary>
    ''' Each of the three options shows its own editor: the Cc text field, the Cc grid or the 14825
    ''' grid. Because all three buttons share this handler, a switch can run it once for the button
    ''' being cleared and once for the one being set.
    ''' </summary>
    Private Sub RadioButtonCc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCalcolo14825.CheckedChanged, RadioButtonCcDichiarato.CheckedChanged, RadioButtonFCopDichiarato.CheckedChanged
        On Error Resume Next
        Me.PaneltxtCc.Visible = RadioButtonCcDichiarato.Checked
        Me.gridCc.Visible = RadioButtonFCopDichiarato.Checked
        Me.grid14825.Visible = RadioButtonCalcolo14825.Checked

        If RadioButtonCcDichiarato.Checked Then
            RadioButtonCcDichiarato.FlatAppearance.BorderSize = 1
        Else
            RadioButtonCcDichiarato.FlatAppearance.BorderSize = 0
        End If

        If RadioButtonFCopDichiarato.Checked Then
            RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 1
        Else
            RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 0
        End If

        If RadioButtonCalcolo14825.Checked Then
            RadioButtonCalcolo14825.FlatAppearance.BorderSize = 1
        Else
            RadioButtonCalcolo14825.FlatAppearance.BorderSize = 0
        End If

        ' Select Case True acts on the first checked button in the order declared Cc, declared COP
        ' factor, 14825. It gives that button a border of 1 and the others 0.
        Select Case True
            Case RadioButtonCcDichiarato.Checked
                Me.RadioButtonCcDichiarato.FlatAppearance.BorderSize = 1
                Me.RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 0
                Me.RadioButtonCalcolo14825.FlatAppearance.BorderSize = 0
            Case RadioButtonFCopDichiarato.Checked
                Me.RadioButtonCcDichiarato.FlatAppearance.BorderSize = 0
                Me.RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 1
                Me.RadioButtonCalcolo14825.FlatAppearance.BorderSize = 0
            Case RadioButtonCalcolo14825.Checked
                Me.RadioButtonCcDichiarato.FlatAppearance.BorderSize = 0
                Me.RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 0
                Me.RadioButtonCalcolo14825.FlatAppearance.BorderSize = 1
        End Select

        ' Without a listener, or while it is suspended, only the display is updated and the Cc/Cd
        ' table is not rebuilt.
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

        CreaTabella_Cc_Cd()

    End Sub
    ''' <summary>
    ''' Changing the cold source asks for confirmation, but only when not suspended, so loading data
    ''' raises no prompt.
    ''' </summary>
    Private Sub cmbSorgenteFredda_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSorgenteFredda.SelectedIndexChanged
        On Error Resume Next

        ' pApposta blocks re-entry. Restoring the old index programmatically re-raises this event,
        ' and that nested call must exit immediately instead of prompting again.
        If pApposta Then Exit Sub

        If Not dataListener.IsSospeso Then
            Dim s As String = ""

            With istanzaGeneratore
                ' Service C gets its own warning text. Every other service gets the general one.
                Select Case .Servizio
                    Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        s = My.Resources.La_modifica_della_tipologia_de
                    Case Else
                        s = My.Resources.Attenzione_Modificando_il_tipo
                End Select
            End With

            ' If the user answers No, the last accepted index is restored and nothing else is
            ' recalculated.
            If MsgBox(s, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then
                pApposta = True
                Me.cmbSorgenteFredda.SelectedIndex = pUltimoIndexcmbSorgenteFredda
                pApposta = False
                Exit Sub
            End If
        End If

        With Me
            ' Ground sources hide both panels. Air sources show the temperature panel unless the
            ' service is C. Other sources, outside service C, show the terrain panel when
            ' ClGlobal.prog.IsLombardia is true and the temperature panel otherwise. A missing
            ' prog counts as not Lombardia.
            Select Case Sorgente
                Case clPompaDiCalore.E_FonteEnergia.Terreno
                    Me.PanelTemperatureSorgenteFredda.Visible = False
                    Me.PanelTerreno.Visible = False
                Case clPompaDiCalore.E_FonteEnergia.AriaEsterna, clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima, clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima
                    Me.PanelTemperatureSorgenteFredda.Visible = Not (.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C)
                    Me.PanelTerreno.Visible = False
                Case Else
                    Me.PanelTemperatureSorgenteFredda.Visible = (.istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) AndAlso (ClGlobal.prog Is Nothing OrElse (Not ClGlobal.prog.IsLombardia))
                    Me.PanelTerreno.Visible = (.istanzaGeneratore.Servizio <> cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) AndAlso (ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.IsLombardia)
            End Select
        End With

        ' The lock is re-enabled first, so it stays disabled only in the case decided below.
        chkCcLock.Enabled = True

        Select Case Sorgente
            Case clPompaDiCalore.E_FonteEnergia.AriaEsterna, clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima, clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima
            Case Else
                ' For non-air sources with a compression pump, the Cc lock is forced locked and
                ' cannot be changed. Air sources keep the lock's current state and leave it
                ' editable.
                If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.Compressione Then
                    Me.chkCcLock.Locked = True
                    Me.chkCcLock.Enabled = False
                End If
        End Select

        ' The same regenerate-then-rebind order as the type handler. Data is regenerated only when
        ' not suspended, while the grids and chart are always refreshed.
        If Not dataListener.IsSospeso Then
            RegistraEnergia()
            istanzaGeneratore.CreaTabellaTemperature()
        End If

        'Assegna alle griglie le tabelle opportune
        InitGrid(gridCopGue)
        InitGrid(gridPutile)
        InitGrid(gridPTU)
        InitGrid(gridAUX)

        Grafico()

        ' The index is stored only after the change has been accepted and applied, so a later
        ' refusal reverts to it.
        pUltimoIndexcmbSorgenteFredda = cmbSorgenteFredda.SelectedIndex

        initPanelRaff()

    End Sub
    ''' <summary>
    ''' Copies the value of the first design cold-source temperature field into the eleven fields
    ''' numbered 1 to 11. This handler has no error trap.
    ''' </summary>
    Private Sub LinkCopiaT_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCopiaT.LinkClicked
        Dim tSorgentePrev As Double

        tSorgentePrev = txtTProgettoSorgenteFredda0.Value
        txtTProgettoSorgenteFredda1.Value = tSorgentePrev
        txtTProgettoSorgenteFredda2.Value = tSorgentePrev
        txtTProgettoSorgenteFredda3.Value = tSorgentePrev
        txtTProgettoSorgenteFredda4.Value = tSorgentePrev
        txtTProgettoSorgenteFredda5.Value = tSorgentePrev
        txtTProgettoSorgenteFredda6.Value = tSorgentePrev
        txtTProgettoSorgenteFredda7.Value = tSorgentePrev
        txtTProgettoSorgenteFredda8.Value = tSorgentePrev
        txtTProgettoSorgenteFredda9.Value = tSorgentePrev
        txtTProgettoSorgenteFredda10.Value = tSorgentePrev
        txtTProgettoSorgenteFredda11.Value = tSorgentePrev

    End Sub
    Private Sub chkEndotermico_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEndotermico.CheckedChanged
        On Error Resume Next
        ' The endothermic panel is enabled and shown only for the vapour-compression category with
        ' the check box ticked.
        Dim vis As Boolean = (istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) And chkEndotermico.Checked
        PanelSiEndotermico.Enabled = vis
        PanelSiEndotermico.Visible = vis

        ScriviCOPoGUE()
        CaricaCombustibiliNellaCombo()
        If Me.txtPercentualeRecuperabile.Tag IsNot Nothing Then
            ' Tag is used as a Boolean flag here. The recoverable-percentage field is enabled only
            ' when both it and the check box are true. Unticking the box leaves the field's state
            ' unchanged.
            If chkEndotermico.Checked And Me.txtPercentualeRecuperabile.Tag Then
                Me.txtPercentualeRecuperabile.Enabled = Me.chkEndotermico.Checked
            End If
        End If

        ' Attivare ingresso AUX solo per non endotermico
        Me.txtWAux.Enabled = Not Me.chkEndotermico.Checked
        ' For endothermic units the auxiliary power is forced to zero, in addition to being
        ' disabled.
        If Me.chkEndotermico.Checked Then
            Me.txtWAux.Value = 0
        End If
        Me.RadioButtonCalcoloSemplificato.Enabled = Not chkEndotermico.Checked
        ' The simplified calculation is unavailable for endothermic units, so the analytic option
        ' is forced on.
        If Me.chkEndotermico.Checked Then
            Me.RadioButtonCalcoloAnalitico.Checked = True
        End If

        TabControlEfficienzaPotenze_Tabs()
        TabControlCorrezione_Tabs()

    End Sub
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlPotenze.SelectedIndexChanged
        ' The tab index is shifted by one to reach the chart type. Tab 0 shows PUtile (1), tab 1
        ' shows PTermicaUtile, tab 2 shows AUX and tab 3 shows Nessuno. No tab maps to CopGue.
        Grafico(CType(Me.TabControlPotenze.SelectedIndex + 1, E_TIPO_GRAFICO))
    End Sub
    Private Sub cmbTipoPozzoCaldo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoPozzoCaldo.SelectedIndexChanged
        On Error Resume Next
        initPanelRaff()
    End Sub

    Private Sub butPU_CreazioneRapida_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPU_CreazioneRapida.Click
        CreazioneRapidaTabelle()
    End Sub

    ''' <summary>
    ''' Chart selector passed to Grafico. Its values line up with the tab offset above and with the
    ''' grid-to-chart mapping in the click and edit handlers.
    ''' </summary>
    Private Enum E_TIPO_GRAFICO
        CopGue = 0
        PUtile = 1
        PTermicaUtile = 2
        AUX = 3
        Nessuno = 4
    End Enum

    ''' <summary>
    ''' The Cc, Cd and endothermic grids only set the modified flag. They get no decimal-separator
    ''' remapping, unlike the performance grids.
    ''' </summary>
    Private Sub gridCCEndo_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridCCEndo.CurrentCellKeyPress, gridCc.CurrentCellKeyPress, gridCd.CurrentCellKeyPress
        On Error Resume Next
        FlipModificato(True)
    End Sub

    Private Sub gridCCEndo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCCEndo.LostFocus, gridCc.LostFocus, gridCd.LostFocus
        On Error Resume Next
        ' When focus leaves, any open cell edit is ended so the typed value is committed to the
        ' cell. Pending messages are then processed.
        Dim gr As Syncfusion.Windows.Forms.Grid.GridControl = CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)
        If Not gr.CurrentCell Is Nothing Then
            If gr.CurrentCell.IsEditing Then gr.CurrentCell.EndEdit()
        End If
        Application.DoEvents()
        gr = Nothing
    End Sub

    Private Sub gridCCEndo_QueryNextCurrentCellPosition(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridQueryNextCurrentCellPositionEventArgs) Handles gridCCEndo.QueryNextCurrentCellPosition, gridCc.QueryNextCurrentCellPosition, gridCd.QueryNextCurrentCellPosition
        On Error Resume Next
        Dim gr As Syncfusion.Windows.Forms.Grid.GridControl = CType(sender, Syncfusion.Windows.Forms.Grid.GridControl)
        ' Pending window messages are processed before the grid moves to its next cell.
        Application.DoEvents()
        gr = Nothing

    End Sub

    Private Sub gridCopGue_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles gridCopGue.Paint, gridPutile.Paint, gridPTU.Paint, gridAUX.Paint, gridCd.Paint, gridCc.Paint, gridCCEndo.Paint, grid14825.Paint
        ' Draws a one-pixel silver frame. Width-1 and height-1 keep the right and bottom edges
        ' inside the client area. sender is used late-bound.
        On Error Resume Next
        ' Draw your rectangle
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.width - 1, sender.height - 1)
    End Sub

    Private Sub cmbFunzionamentoPompa_RAFF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFunzionamentoPompa_RAFF.SelectedIndexChanged
        EER_Rispetto_Funzionamento()
    End Sub
    Private Sub chkImponiCdRaff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImponiCdRaff.CheckedChanged
        ' The imposed cooling Cd field is editable only while its check box is ticked.
        txtCdRaff.Enabled = chkImponiCdRaff.Checked
    End Sub
    Private Sub PictureBoxPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        ' Opens the cooling generators help PDF. Any failure is ignored.
        Supporto.HelpFast("Help_generatori_raffrescamento.pdf")
    End Sub
    Private Sub ctrPompaDiCalore_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        On Error Resume Next
        ' Each time the control becomes visible, the dependent controls, the performance chart and
        ' the EER chart are refreshed.
        If Me.Visible Then
            Controlli_Visibili()
            Grafico()
            RAFF_GraficoEER()
        End If
    End Sub
    Private Sub gridCd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridCd.KeyDown, gridPutile.KeyDown, gridPTU.KeyDown, gridAUX.KeyDown, gridCopGue.KeyDown, gridCCEndo.KeyDown, gridCc.KeyDown, grid14825.KeyDown
        On Error Resume Next
        ' Keys rejected by Griglia.IsKeyPermesso are consumed before the grid sees them.
        e.Handled = (Not Griglia.IsKeyPermesso(e.KeyCode))
    End Sub

    Private Sub gridCopGue_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCopGue.CurrentCellEditingComplete, gridPutile.CurrentCellEditingComplete, gridPTU.CurrentCellEditingComplete, gridAUX.CurrentCellEditingComplete
        On Error Resume Next
        ' After a cell edit is committed, the chart for the grid that was edited is redrawn.
        Select Case True
            Case sender Is gridCopGue
                Grafico(E_TIPO_GRAFICO.CopGue)
            Case sender Is gridPutile
                Grafico(E_TIPO_GRAFICO.PUtile)
            Case sender Is gridPTU
                Grafico(E_TIPO_GRAFICO.PTermicaUtile)
            Case sender Is gridAUX
                Grafico(E_TIPO_GRAFICO.AUX)
        End Select
    End Sub

    Private Sub gridCopGue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCopGue.Click, gridPutile.Click, gridPTU.Click, gridAUX.Click
        On Error Resume Next
        ' The clicked grid is remembered in lastActiveGrid. The CopGue chart is always redrawn,
        ' while the other three are redrawn only if graficoMostrato shows a different chart.
        lastActiveGrid = sender
        Select Case True
            Case sender Is gridCopGue
                Grafico(E_TIPO_GRAFICO.CopGue)
            Case sender Is gridPutile
                If graficoMostrato <> E_TIPO_GRAFICO.PUtile Then Grafico(E_TIPO_GRAFICO.PUtile)
            Case sender Is gridPTU
                If graficoMostrato <> E_TIPO_GRAFICO.PTermicaUtile Then Grafico(E_TIPO_GRAFICO.PTermicaUtile)
            Case sender Is gridAUX
                If graficoMostrato <> E_TIPO_GRAFICO.AUX Then Grafico(E_TIPO_GRAFICO.AUX)
        End Select

    End Sub

    Private Sub gridCopGue_CurrentCellControlKeyMessage(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellControlKeyMessageEventArgs) Handles gridCopGue.CurrentCellControlKeyMessage, gridPutile.CurrentCellControlKeyMessage, gridPTU.CurrentCellControlKeyMessage, gridAUX.CurrentCellControlKeyMessage
        On Error Resume Next
        ' Ctrl+V is taken over only when the clipboard yields a table with at least one row and
        ' one column. Otherwise the grid's own paste handling goes ahead.
        If Griglia.IsControlV(e.Msg) Then
            Dim dt As DataTable = Griglia.GetClipboardDataTable
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 AndAlso dt.Columns.Count > 0 Then
                IncollaDataTable(sender, dt)
                e.Handled = True
                e.Result = True
            End If
        End If
    End Sub

    Private Sub PanelCorrezione_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelCorrezione.Paint
        On Error Resume Next
        ' Draws a silver line along the bottom edge of the panel only.
        e.Graphics.DrawLine(Pens.Silver, 0, sender.height - 1, sender.width - 1, sender.height - 1)
    End Sub



#Region " - AUMENTO EFFICIENZA "
    ''' <summary>
    ''' Each efficiency-increase check box enables its own label and input. The same pattern repeats
    ''' for the cooling options below.
    ''' </summary>
    Private Sub chkD_1_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD_1_2.CheckedChanged
        lblD_1_2.Enabled = chkD_1_2.Checked
        txt_D_1_2.Enabled = chkD_1_2.Checked
    End Sub
    Private Sub chkD_1_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD_1_3.CheckedChanged
        lblD_1_3.Enabled = chkD_1_3.Checked
        txt_D_1_3.Enabled = chkD_1_3.Checked
    End Sub
    Private Sub chkD_1_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD_1_4.CheckedChanged
        lblD_1_4.Enabled = chkD_1_4.Checked
        txt_D_1_4.Enabled = chkD_1_4.Checked
    End Sub
    Private Sub gridEER_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridEER.CurrentCellEditingComplete
        RAFF_GraficoEER()
    End Sub

    Private Sub pctArchivio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctArchivioComb.Click
        On Error Resume Next

        ' The fuel archive is opened modally with the current fuel name and is disposed when the
        ' block ends.
        Using frm As New frm_Combustibili(Me.cmbTipoCombustibile.Text, Nothing)

            frm.ShowDialog()

            ' After the dialog closes, the fuel combo is reloaded with the compression fuel set
            ' for the vapour-compression category and with the absorption set otherwise. This
            ' picks up any archive changes.
            If istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                clCombustibile.CaricaCombustibiliNellaCombo(Me.cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.POMPACALORE_COMPRESSIONE)
            Else
                clCombustibile.CaricaCombustibiliNellaCombo(Me.cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.POMPACALORE_ASSORBIMENTO)
            End If
        End Using
    End Sub

#End Region
#Region " - PANEL raffrescamento "
    Private Sub chkD_2_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD_2_2.CheckedChanged
        txt_D_2_2.Enabled = chkD_2_2.Checked
        lbl_D_2_2.Enabled = chkD_2_2.Checked
    End Sub
    Private Sub chkD_2_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD_2_3.CheckedChanged
        txt_D_2_3.Enabled = chkD_2_3.Checked
        lbl_D_2_3.Enabled = chkD_2_3.Checked
    End Sub
    Private Sub chkD_2_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD_2_4.CheckedChanged
        txt_D_2_4.Enabled = chkD_2_4.Checked
        txt_D_2_4b.Enabled = chkD_2_4.Checked
        lbl_D_2_4.Enabled = chkD_2_4.Checked
        lbl_D_2_4b.Enabled = chkD_2_4.Checked
    End Sub
    Private Sub chkD_2_5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkD_2_5.CheckedChanged
        txt_D_2_5.Enabled = chkD_2_5.Checked
        lbl_D_2_5.Enabled = chkD_2_5.Checked
    End Sub
    Private Sub chk_D_3_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_3_1.CheckedChanged
        txt_D_3_1.Enabled = chk_D_3_1.Checked
        txt_D_3_1b.Enabled = chk_D_3_1.Checked
        lbl_D_3_1.Enabled = chk_D_3_1.Checked
        lbl_D_3_1b.Enabled = chk_D_3_1.Checked
    End Sub
    Private Sub chk_D_3_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_3_2.CheckedChanged
        txt_D_3_2.Enabled = chk_D_3_2.Checked
        lbl_D_3_2.Enabled = chk_D_3_2.Checked
    End Sub
    Private Sub chk_D_3_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_3_3.CheckedChanged
        txt_D_3_3.Enabled = chk_D_3_3.Checked
        lbl_D_3_3.Enabled = chk_D_3_3.Checked
    End Sub
    Private Sub chk_D_3_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_3_4.CheckedChanged
        txt_D_3_4.Enabled = chk_D_3_4.Checked
        lbl_D_3_4.Enabled = chk_D_3_4.Checked
    End Sub
    Private Sub chk_D_4_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_4_1.CheckedChanged
        txt_D_4_1.Enabled = chk_D_4_1.Checked
        txt_D_4_1b.Enabled = chk_D_4_1.Checked
        lbl_D_4_1.Enabled = chk_D_4_1.Checked
        lbl_D_4_1b.Enabled = chk_D_4_1.Checked
    End Sub
    Private Sub chk_D_4_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_4_2.CheckedChanged
        txt_D_4_2.Enabled = chk_D_4_2.Checked
        lbl_D_4_2.Enabled = chk_D_4_2.Checked
    End Sub
    Private Sub chk_D_4_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_4_3.CheckedChanged
        txt_D_4_3.Enabled = chk_D_4_3.Checked
        txt_D_4_3b.Enabled = chk_D_4_3.Checked
        lbl_D_4_3.Enabled = chk_D_4_3.Checked
        lbl_D_4_3b.Enabled = chk_D_4_3.Checked
    End Sub
    Private Sub chk_D_4_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_D_4_4.CheckedChanged
        txt_D_4_4.Enabled = chk_D_4_4.Checked
        lbl_D_4_4b.Enabled = chk_D_4_4.Checked
    End Sub

    ''' <summary>
    ''' At most one cooling panel is shown, the one matching TipoFunz. Any other value hides all
    ''' four.
    ''' </summary>
    Private Sub initPanelRaff()
        On Error Resume Next
        With TipoFunz
            PanelD1.Visible = .Equals(clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Aria)
            PanelD2.Visible = .Equals(clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Aria)
            PanelD3.Visible = .Equals(clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Acqua)
            PanelD4.Visible = .Equals(clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Acqua)
        End With
    End Sub

#End Region
#Region " GRAFICO EER Raffrescamento "
    Private Sub RAFF_GraficoEER()
        On Error Resume Next
        ' The chart is cleared first, so every call redraws it from the current grid content.
        Me.CtrChartEER.SvuotaGrafico()

        Dim Indipendente As String = ""
        ' The integer labels 100, 75, 50 and 25 are converted to strings and serve as the x-axis
        ' categories.
        Dim listaVariabili As System.Collections.Generic.List(Of String) = New System.Collections.Generic.List(Of String)(New String() {100, 75, 50, 25})
        Dim listaFunzioni As System.Collections.Generic.Dictionary(Of String, System.Collections.Generic.List(Of Double)) = New System.Collections.Generic.Dictionary(Of String, System.Collections.Generic.List(Of Double))
        listaFunzioni.Add("EER", New System.Collections.Generic.List(Of Double))
        ' Reads column 2 of every grid row from 1 to RowCount. Text that IsNumeric rejects is
        ' plotted as 0. For example, a row reading "n.d." gives a point at 0.
        For riga As Integer = 1 To Me.gridEER.RowCount
            If IsNumeric(gridEER(riga, 2).Text) Then
                listaFunzioni("EER").Add(gridEER(riga, 2).CellValue)
            Else
                listaFunzioni("EER").Add(0)
            End If
        Next

        ' The series dictionary has a single key, "EER", built above.
        Me.CtrChartEER.SetGrafico_PompeDiCalore(Indipendente, listaVariabili.ToArray, listaFunzioni, False)
        Me.CtrChartEER.CaricaGrafico(False, "", 0.0F)

        listaVariabili.Clear()
        listaVariabili = Nothing
        listaFunzioni.Clear()
        listaFunzioni = Nothing
    End Sub
#End Region
#Region " EER API XML riga BLU "
    ''' <summary>
    ''' Activation is cancelled for the header column and rows 0 and 1. gridEER is the exception:
    ''' its row 1 stays editable. For example, gridPutile row 1 column 3 is blocked, gridEER row 1
    ''' column 2 is allowed, and gridEER row 0 is blocked.
    ''' </summary>
    Private Sub gridCopGue_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridCopGue.CurrentCellActivating, gridPutile.CurrentCellActivating, gridPTU.CurrentCellActivating, gridEER.CurrentCellActivating
        If e.ColIndex = 0 Or e.RowIndex <= 1 Then
            If sender Is gridEER And e.RowIndex = 1 Then
                ' ok
            Else
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

End Class
