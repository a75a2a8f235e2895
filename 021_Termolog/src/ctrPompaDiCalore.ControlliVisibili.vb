' Drives what the heat pump control shows and enables. Event handlers for combo boxes, radio
' buttons, lock boxes and Syncfusion grids react to user input by hiding or showing panels,
' rebuilding the performance grids and redrawing the charts. Many handlers follow one order:
' adjust the UI first, then do the heavier steps (RegistraEnergia, CreaTabellaTemperature,
' CreaTabella_Cc_Cd) only when dataListener exists and is not suspended. While it is suspended,
' only the layout changes. The handlers share the state held in istanzaGeneratore,
' pProgettoCorrente, lastActiveGrid, pApposta and pUltimoIndexcmbSorgenteFredda. Most handlers use
' On Error Resume Next, so a failing statement is skipped and the rest of the handler still runs.
Imports Termolog.Archivi.clGeneratoreBase_XML
Imports Termolog.Archivi.ThermoMathFunctionsNet
Imports WW.Math.Interpolation.LinearInterpolator
Imports TERMOLOG.Strumenti.Metriche
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.WinForms.Controls
Imports Syncfusion.Windows.Forms.Tools


Partial Public Class ctrPompaDiCalore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Recomputes panel visibility from the current generator and project. The first block runs
    ''' only when istanzaGeneratore is set. The circuits and UTA panels are then decided from the
    ''' fluid, the hot sink type and the owning centrale.
    ''' </summary>
    Private Sub Controlli_Visibili()
        'Effettua tuttu i controlli di visibilità
        On Error Resume Next
        If Not istanzaGeneratore Is Nothing Then
            PictureBoxPDF.Visible = istanzaGeneratore.Serve_C
            PanelFunzionamento.Visible = istanzaGeneratore.Serve_H
            ' All three conditions must hold: a Lombardia project, no cooling service, and the
            ' direct-fired absorption category. A direct-fired absorption pump that also serves
            ' cooling therefore hides the TGen panel.
            PanelTGen.Visible = pProgettoCorrente.IsLombardia AndAlso Not istanzaGeneratore.Serve_C AndAlso istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
            Me.PanelEndotermico.Visible = (Me.istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) AndAlso Not istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

            ' The W service hides both the TOL cut-off panel and the hot sink combo.
            ' VisibilitaTerreno treats the same service as the recovery case.
            PanelTOL_CutOff.Visible = Not istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
            cmbTipoPozzoCaldo.Visible = Not istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
            ' The minimum-load panel also depends on cmbFunzionamentoPompa, so it is refreshed
            ' here together with the panels that follow the generator.
            VisiblitaCaricoMinimoModulazione()

        End If
        ' The circuits panel is wanted only for a water fluid whose TipoPozzoCaldo is 0. Any other
        ' fluid, or a non-zero hot sink type, gives False.
        Dim vis As Boolean = Fluido = clPompaDiCalore.E_FluidoPompa.x_acqua AndAlso TipoPozzoCaldo = 0

        Dim utazispcheck As Boolean = False
        If Not pProgettoCorrente Is Nothing Then
            ' Looks up the centrale that owns this generator through its GUID_appartenenza and
            ' reads its boolUTA flag. If there is no project, the flag stays False.
            With pEdificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza)
                utazispcheck = .boolUTA
            End With
        End If
        ' The outer expandable panel is shown if either inner panel is. For example, water with
        ' TipoPozzoCaldo 0 and no UTA shows only PanelCircuiti, and air without UTA hides the
        ' whole group.
        ExpandablePanelCircuiti.Visible = If(vis, True, utazispcheck)

        PanelCircuiti.Visible = vis
        PanelUTA.Visible = utazispcheck
    End Sub

    ''' <summary>
    ''' Sizes TabControlEfficienza so that every row of gridCopGue fits without scrolling
    ''' vertically. For example, six rows of 20 px with a 17 px scroll bar give 120 + 17 + 55 = 192
    ''' px. Only gridCopGue is measured, so the other grids on the tab control get the same height.
    ''' </summary>
    Private Sub sistemaAltezzaPanelTabelle()
        'Adatta l'altezza delle tabelle fino all'ultima riga utile
        On Error Resume Next
        Dim add As Integer = 0

        For i As Integer = 0 To gridCopGue.RowCount - 1
            add += gridCopGue.RowHeights(i)
        Next
        TabControlEfficienza.Height = add + SystemInformation.HorizontalScrollBarHeight + 55
    End Sub

    ''' <summary>
    ''' The grids are repainted before the height is recomputed, so the new height uses the row
    ''' heights after the resize.
    ''' </summary>
    Private Sub ctrPompaDiCalore_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        Me.gridPTU.Refresh()
        Me.gridPutile.Refresh()
        Me.gridAUX.Refresh()
        Me.gridCopGue.Refresh()
        sistemaAltezzaPanelTabelle()
    End Sub

    ''' <summary>
    ''' Adds an entry to gridCopGue through NuovaFredda. The matching delete works on whichever grid
    ''' lastActiveGrid holds.
    ''' </summary>
    Private Sub btnPu_NuovaFredda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPU_NuovaFredda.Click
        NuovaFredda(gridCopGue)
    End Sub

    ''' <summary>
    ''' Deleting needs a grid remembered in lastActiveGrid. Without one, the user is asked to select
    ''' a row. The field is cleared afterwards in both cases, so every delete needs a new selection
    ''' first.
    ''' </summary>
    Private Sub btnPu_ELiminaFredda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPU_EliminaFredda.Click
        On Error Resume Next
        If lastActiveGrid Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_riga_da_eliminar, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else

            EliminaFredda(lastActiveGrid)
        End If
        lastActiveGrid = Nothing
    End Sub

    Private Sub btnPu_NuovaCalda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPU_NuovaCalda.Click
        NuovaCalda(gridCopGue)
    End Sub

    ''' <summary>
    ''' Same pattern as the row delete, but through EliminaCalda. The warning asks for a column
    ''' instead of a row.
    ''' </summary>
    Private Sub btnPu_ELiminaCalda_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPU_EliminaCalda.Click
        On Error Resume Next
        If lastActiveGrid Is Nothing Then
            MsgBox(My.Resources.Seleziona_una_colonna_da_elimi, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            EliminaCalda(lastActiveGrid)
        End If
        lastActiveGrid = Nothing
    End Sub

    ''' <summary>
    ''' Switches between the simplified and the analytic calculation panels and draws a 1 px border
    ''' on the selected button.
    ''' </summary>
    Private Sub RadioButtonCalcolo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCalcoloSemplificato.CheckedChanged, RadioButtonCalcoloAnalitico.CheckedChanged
        On Error Resume Next
        PanelPotenzaSemplificato.Visible = RadioButtonCalcoloSemplificato.Checked
        PanelEfficienzaPotenze.Visible = RadioButtonCalcoloAnalitico.Checked

        'Grafiche
        If RadioButtonCalcoloSemplificato.Checked Then RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 1 Else RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 0
        If RadioButtonCalcoloAnalitico.Checked Then RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 1 Else RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 0

        Select Case True
            Case RadioButtonCalcoloSemplificato.Checked
                RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 1
                RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 0
            Case RadioButtonCalcoloAnalitico.Checked
                RadioButtonCalcoloSemplificato.FlatAppearance.BorderSize = 0
                RadioButtonCalcoloAnalitico.FlatAppearance.BorderSize = 1
        End Select

        ' While the listener is missing or suspended, only the look changes. Values are copied
        ' only when the user makes the switch.
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

        ' Entering simplified mode seeds its fields from the nominal ones. For example, a nominal
        ' power of 12 with a COP of 3.5 gives 12 and 3.5 in the simplified boxes.
        If RadioButtonCalcoloSemplificato.Checked Then
            txtPsempl.Value = txtPnominale.TextBox.Value
            txtCOPRiscsempl.Value = txtCOPRisc.TextBox.Value
        End If
    End Sub

    ''' <summary>
    ''' Edits to the nominal power or COP reach the simplified fields only while simplified mode is
    ''' checked and the lock is closed. Otherwise the simplified values keep whatever the user
    ''' typed.
    ''' </summary>
    Private Sub txtCOPRisc_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPnominale.Changed, txtCOPRisc.Changed
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        If RadioButtonCalcoloSemplificato.Checked AndAlso chkSemplificatoLock.Locked Then Sistema_CalcoloSemplificato(True)
    End Sub

    ''' <summary>
    ''' Closing the lock copies the nominal values and disables the simplified boxes. Opening it
    ''' only re-enables them and leaves their values unchanged.
    ''' </summary>
    Private Sub chkSemplificatoLock_LockChanged(ByVal sender As System.Object, ByVal lock As Boolean) Handles chkSemplificatoLock.LockChanged
        On Error Resume Next
        If dataListener Is Nothing Then Exit Sub
        Sistema_CalcoloSemplificato(chkSemplificatoLock.Locked)
    End Sub

    ''' <summary>
    ''' Cancels activation of cells in column 0 and in rows 0 and 1. The exception is gridEER, where
    ''' row 1 may be activated in every column, column 0 included. For example, gridPTU row 1 col 3
    ''' is refused, while gridEER row 1 col 3 is allowed.
    ''' </summary>
    Private Sub gridCopGue_CurrentCellActivating(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles gridPutile.CurrentCellActivating, gridCopGue.CurrentCellActivating, gridPTU.CurrentCellActivating, gridEER.CurrentCellActivating
        If e.ColIndex = 0 Or e.RowIndex <= 1 Then
            If sender Is Me.gridEER And e.RowIndex = 1 Then
            Else
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The cursor may never move onto row 1 of these four grids. gridEER is not wired to this
    ''' handler.
    ''' </summary>
    Private Sub gridCopGue_CurrentCellMoving(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCurrentCellMovingEventArgs) Handles gridPutile.CurrentCellMoving, gridCopGue.CurrentCellMoving, gridPTU.CurrentCellMoving, gridAUX.CurrentCellMoving
        If e.RowIndex = 1 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Marks the data as modified on any key. If a dot or a comma is typed and it is not the
    ''' program's decimal separator, the key is swallowed and Sep_Dec is appended to the end of the
    ''' cell text instead. For example, with Sep_Dec "," typing "." after "3" gives "3,".
    ''' </summary>
    Private Sub comTable_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridAUX.CurrentCellKeyPress, gridEER.CurrentCellKeyPress, gridCopGue.CurrentCellKeyPress, gridPutile.CurrentCellKeyPress, gridPTU.CurrentCellKeyPress, grid14825.CurrentCellKeyPress
        On Error Resume Next
        FlipModificato(True)
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                Dim TextBox As GridTextBoxCellRenderer = sender.CurrentCell.Renderer
                TextBox.ControlText = TextBox.ControlText & TERMOLOG.Strumenti.Programma.Sep_Dec
                TextBox.TextBox.SelectionStart = TextBox.TextBox.TextLength
                TextBox.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' The minimum-load modulation panel and the 14825 option are allowed only when the pump is not
    ''' W-only and the operating mode combo is at index 2. The tip label is shown exactly when they
    ''' are not.
    ''' </summary>
    Private Sub VisiblitaCaricoMinimoModulazione()
        On Error Resume Next
        Dim _Visib As Boolean = Not Serve_solo_W AndAlso cmbFunzionamentoPompa.SelectedIndex = 2
        PanelCaricoMinimoModulazione.Visible = _Visib
        RadioButtonCalcolo14825.Enabled = _Visib
        lblTipCalcolo14825.Visible = Not _Visib
        ' If the 14825 method was chosen but is no longer allowed, the selection falls back to the
        ' declared Cc. This change raises RadioButtonCc_CheckedChanged, which swaps the visible Cc
        ' input.
        If RadioButtonCalcolo14825.Checked AndAlso Not _Visib Then
            RadioButtonCalcolo14825.Checked = False
            RadioButtonCcDichiarato.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Chooses between three layouts for the cold source inputs, depending on Sorgente. isRecupero
    ''' is True for the W service.
    ''' </summary>
    Private Sub VisibilitaTerreno()
        On Error Resume Next
        Dim isRecupero As Boolean = istanzaGeneratore.Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
        Select Case Sorgente
            ' For these sources, the ground chooser, the temperature panel and the ground panel
            ' are all hidden.
            Case clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato, clPompaDiCalore.E_FonteEnergia.AriaEsterna, clPompaDiCalore.E_FonteEnergia.AriaEsterna
                PanelTerrenoScelta.Visible = False
                PanelTemperatureSorgenteFredda.Visible = False
                PanelTerreno.Visible = False
            ' For indoor air and AcquaRisulta, only the temperature panel can appear, and only
            ' outside the W service.
            Case clPompaDiCalore.E_FonteEnergia.AriaInternaDipClima, clPompaDiCalore.E_FonteEnergia.AriaInternaIndipClima, clPompaDiCalore.E_FonteEnergia.AcquaRisulta
                PanelTerrenoScelta.Visible = False
                PanelTemperatureSorgenteFredda.Visible = Not isRecupero
                PanelTerreno.Visible = False
            ' For every other source, Lombardia projects skip the chooser and always show the
            ' ground panel. Elsewhere the chooser decides which panel appears. For example, a
            ' non-Lombardia project, not W, with RadioButtonTerreno checked shows the chooser and
            ' the ground panel and hides the temperatures.
            Case Else
                PanelTerrenoScelta.Visible = Not isRecupero AndAlso Not pProgettoCorrente.IsLombardia
                PanelTemperatureSorgenteFredda.Visible = Not isRecupero AndAlso Not pProgettoCorrente.IsLombardia AndAlso RadioButtonTemperatureSorgenteFredda.Checked
                PanelTerreno.Visible = Not isRecupero AndAlso (pProgettoCorrente.IsLombardia OrElse RadioButtonTerreno.Checked)
        End Select


    End Sub

    ''' <summary>
    ''' Visibility is updated on every change, but the Cc/Cd table is rebuilt only while the
    ''' listener is active.
    ''' </summary>
    Private Sub cmbFunzionamentoPompa_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFunzionamentoPompa.SelectedIndexChanged
        On Error Resume Next
        VisiblitaCaricoMinimoModulazione()
        If dataListener.IsSospeso Then Exit Sub
        CreaTabella_Cc_Cd()
    End Sub

    ''' <summary>
    ''' A new minimum load or Cc value changes the Cc/Cd table, so the table is rebuilt once the
    ''' listener is active.
    ''' </summary>
    Private Sub txtCaricoMinimoMod_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCaricoMinimoMod.ValueChanged, txtCc.ValueChanged
        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub
        CreaTabella_Cc_Cd()
    End Sub

    ''' <summary>
    ''' When forzaDefault is set, the nominal values are copied into the simplified fields. In every
    ''' case the enabled state follows the lock, so closed fields always mirror the nominal values.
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
    ''' Regenerates the generator's temperature table first, then reinitialises the four performance
    ''' grids and redraws the chart from them.
    ''' </summary>
    Public Sub aggiornaTabellaTemperature()
        istanzaGeneratore.CreaTabellaTemperature()
        initGrid(gridCopGue)
        initGrid(gridPutile)
        initGrid(gridPTU)
        initGrid(gridAUX)
        Grafico()
    End Sub
    ''' <summary>
    ''' Refills the hot sink choices for the fluid, with two entries for water and one for air, and
    ''' selects the first. For other Fluido values the list is left as it was.
    ''' </summary>
    Private Sub cmbTipologia_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipologia.SelectedIndexChanged
        On Error Resume Next

        Select Case Fluido
            Case clPompaDiCalore.E_FluidoPompa.x_acqua
                cmbTipoPozzoCaldo.Items.Clear()
                cmbTipoPozzoCaldo.Items.Add("Con accumulo")
                cmbTipoPozzoCaldo.Items.Add("Senza accumulo")
                cmbTipoPozzoCaldo.SelectedIndex = 0
            Case clPompaDiCalore.E_FluidoPompa.x_aria
                cmbTipoPozzoCaldo.Items.Clear()
                cmbTipoPozzoCaldo.Items.Add("Condensatore ad espansione diretta")
                cmbTipoPozzoCaldo.SelectedIndex = 0
        End Select

        ' While the listener is active, the energy data is reset through RegistraEnergia(True) and
        ' the temperature table is rebuilt before the grids are initialised.
        CaricaSorgente()
        If Not dataListener.IsSospeso Then
            RegistraEnergia(True)
            istanzaGeneratore.CreaTabellaTemperature()
        End If

        ' When isLogical is set, the grids are not reinitialised, but the chart, the cooling panel
        ' and the visibility are still refreshed.
        If Not TERMOLOG.Strumenti.Programma.isLogical Then
            initGrid(gridCopGue)
            initGrid(gridPutile)
            initGrid(gridPTU)
            initGrid(gridAUX)
        End If

        Grafico()
        initPanelRaff()
        Controlli_Visibili()
        ' The Cc/Cd controls follow the lock in every case. Only the table rebuild waits for an
        ' active listener.
        Sistema_Cc_Cd(chkCcLock.Locked)
        If dataListener.IsSospeso Then Exit Sub

        CreaTabella_Cc_Cd()
    End Sub
    ''' <summary>
    ''' Applies the new lock state to the Cc/Cd controls, then rebuilds the table if the listener is
    ''' active.
    ''' </summary>
    Private Sub chkCcLock_LockChanged(ByVal sender As Object, ByVal lock As Boolean) Handles chkCcLock.LockChanged
        On Error Resume Next
        If dataListener Is Nothing Then Exit Sub
        Sistema_Cc_Cd(chkCcLock.Locked)
        If dataListener.IsSospeso Then Exit Sub
        CreaTabella_Cc_Cd()

    End Sub

    ''' <summary>
    ''' Three-way choice for Cc: a declared value in a text box, a declared FCop grid, or the 14825
    ''' grid. Exactly the matching input is made visible.
    ''' </summary>
    Private Sub RadioButtonCc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCcDichiarato.CheckedChanged, RadioButtonFCopDichiarato.CheckedChanged, RadioButtonCalcolo14825.CheckedChanged
        On Error Resume Next
        PaneltxtCc.Visible = RadioButtonCcDichiarato.Checked
        gridCc.Visible = RadioButtonFCopDichiarato.Checked
        grid14825.Visible = RadioButtonCalcolo14825.Checked

        'Grafiche
        If RadioButtonCcDichiarato.Checked Then RadioButtonCcDichiarato.FlatAppearance.BorderSize = 1 Else RadioButtonCcDichiarato.FlatAppearance.BorderSize = 0
        If RadioButtonFCopDichiarato.Checked Then RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 1 Else RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 0
        If RadioButtonCalcolo14825.Checked Then RadioButtonCalcolo14825.FlatAppearance.BorderSize = 1 Else RadioButtonCalcolo14825.FlatAppearance.BorderSize = 0

        Select Case True
            Case RadioButtonCcDichiarato.Checked
                RadioButtonCcDichiarato.FlatAppearance.BorderSize = 1
                RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 0
                RadioButtonCalcolo14825.FlatAppearance.BorderSize = 0
            Case RadioButtonFCopDichiarato.Checked
                RadioButtonCcDichiarato.FlatAppearance.BorderSize = 0
                RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 1
                RadioButtonCalcolo14825.FlatAppearance.BorderSize = 0
            Case RadioButtonCalcolo14825.Checked
                RadioButtonCcDichiarato.FlatAppearance.BorderSize = 0
                RadioButtonFCopDichiarato.FlatAppearance.BorderSize = 0
                RadioButtonCalcolo14825.FlatAppearance.BorderSize = 1
        End Select


        If dataListener Is Nothing OrElse dataListener.IsSospeso Then Exit Sub

        CreaTabella_Cc_Cd()


    End Sub

    ''' <summary>
    ''' pApposta marks a change made by this handler while it restores the previous index, so the
    ''' event raised by that restore exits at once.
    ''' </summary>
    Private Sub cmbSorgenteFredda_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSorgenteFredda.SelectedIndexChanged
        On Error Resume Next
        If pApposta Then Exit Sub

        ' Only user changes made while the listener is active ask for confirmation. The message
        ' differs for the W service.
        If Not dataListener.IsSospeso Then
            Dim mess As String = ""
            Select Case istanzaGeneratore.Servizio
                Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    mess = My.Resources.La_modifica_della_tipologia_de

                Case Else

                    mess = My.Resources.Attenzione_Modificando_il_tipo
            End Select
            ' In isLogical mode no prompt is shown and the change goes ahead. On No, the combo
            ' returns to the last accepted index and the handler stops before any data is reset.
            If Not TERMOLOG.Strumenti.Programma.isLogical AndAlso MsgBox(mess, MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then
                pApposta = True
                cmbSorgenteFredda.SelectedIndex = pUltimoIndexcmbSorgenteFredda
                pApposta = False
                Exit Sub
            End If
        End If

        VisibilitaTerreno()
        chkCcLock.Enabled = True

        ' The lock is first re-enabled. Then, for sources other than ground-perturbed and outside
        ' air, a water-type pump outside Lombardia has it forced closed and disabled.
        Select Case Sorgente
            Case clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato
                'no_lock
            Case clPompaDiCalore.E_FonteEnergia.AriaEsterna
                'no_lock
            Case clPompaDiCalore.E_FonteEnergia.AriaEsterna
            Case Else
                If istanzaGeneratore.TipoPompa = clPompaDiCalore.E_TipoPompa.ACQUA AndAlso Not pProgettoCorrente.IsLombardia Then 'Se è pompa acqua-acqua Cc bloccato, cioè lavora sulle colonne
                    chkCcLock.Locked = True
                    chkCcLock.Enabled = False
                End If
        End Select

        'faccio l'azzeramento ecc. solo se non sono all'avvio del programma
        If Not dataListener.IsSospeso Then
            ' The new source invalidates the energy data, which is reset, and the temperature
            ' table is regenerated.
            RegistraEnergia(True)
            istanzaGeneratore.CreaTabellaTemperature()
        End If


        If Not TERMOLOG.Strumenti.Programma.isLogical Then
            initGrid(gridCopGue)
            initGrid(gridPutile)
            initGrid(gridPTU)
            initGrid(gridAUX)
        End If

        Grafico()
        ' Stored only after the change is accepted, so a later No reverts to this index.
        pUltimoIndexcmbSorgenteFredda = cmbSorgenteFredda.SelectedIndex

        initPanelRaff()
    End Sub

    ''' <summary>
    ''' Copies the value of field 0 into fields 1 to 11, so all twelve fields hold the same
    ''' temperature. For example, 10 in field 0 gives 10 in every field.
    ''' </summary>
    Private Sub LinkCopiaT_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCopiaT.LinkClicked
        Dim tMedia As Double = txtTProgettoSorgenteFredda0.Value
        txtTProgettoSorgenteFredda1.Value = tMedia
        txtTProgettoSorgenteFredda2.Value = tMedia
        txtTProgettoSorgenteFredda3.Value = tMedia
        txtTProgettoSorgenteFredda4.Value = tMedia
        txtTProgettoSorgenteFredda5.Value = tMedia
        txtTProgettoSorgenteFredda6.Value = tMedia
        txtTProgettoSorgenteFredda7.Value = tMedia
        txtTProgettoSorgenteFredda8.Value = tMedia
        txtTProgettoSorgenteFredda9.Value = tMedia
        txtTProgettoSorgenteFredda10.Value = tMedia
        txtTProgettoSorgenteFredda11.Value = tMedia
    End Sub

    ''' <summary>
    ''' Only machine type 0 lets the user edit TGen. The value is reset from GetThetaGenIn on every
    ''' type change, so a manual value is overwritten even when switching back to type 0.
    ''' </summary>
    Private Sub cmbTipoMacchina_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoMacchina.SelectedIndexChanged
        On Error Resume Next
        txtTGen.Enabled = cmbTipoMacchina.SelectedIndex = 0
        txtTGen.Value = clPompaDiCalore.GetThetaGenIn(cmbTipoMacchina.SelectedIndex)
    End Sub

    ''' <summary>
    ''' The endothermic panel appears only for the direct-fired absorption category with the box
    ''' checked. Checking it in any other category keeps the panel hidden.
    ''' </summary>
    Private Sub chkEndotermico_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEndotermico.CheckedChanged
        On Error Resume Next
        Dim isendo As Boolean = (istanzaGeneratore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO And chkEndotermico.Checked)
        PanelSiEndotermico.Enabled = isendo
        PanelSiEndotermico.Visible = isendo


        ScriviCOPoGUE()
        CaricaCombustibiliNellaCombo()
        ' The recoverable percentage is enabled only when the box is checked and the Tag converts
        ' to True. Unchecking does not disable it here.
        If txtPercentualeRecuperabile.Tag IsNot Nothing Then
            If chkEndotermico.Checked And txtPercentualeRecuperabile.Tag Then txtPercentualeRecuperabile.Enabled = chkEndotermico.Checked
        End If

        'forzo sempre i W_aux a zero nel caso di generatore endo
        txtWAux.Enabled = Not chkEndotermico.Checked
        '29/06/2015
        'la prassi è quella che alla fine il cliente proceda con il check del CEE
        If chkEndotermico.Checked Then txtWAux.Value = 0

        ' Endothermic generators cannot use the simplified calculation. Checking the box forces
        ' analytic mode, which raises RadioButtonCalcolo_CheckedChanged and swaps the panels.
        RadioButtonCalcoloSemplificato.Enabled = Not chkEndotermico.Checked

        If chkEndotermico.Checked Then RadioButtonCalcoloAnalitico.Checked = True
        TabControlEfficienzaPotenze_Tabs()
        TabControlCorrezione_Tabs()
    End Sub

    ''' <summary>
    ''' Updates the border of the selected button, then recomputes the cold source panels from the
    ''' new choice.
    ''' </summary>
    Private Sub RadioButtonTerreno_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTemperatureSorgenteFredda.CheckedChanged, RadioButtonTerreno.CheckedChanged
        On Error Resume Next
        '04/11/2013 RADIO BUTTON
        'selettore pompa di calore: temperature o linee di scambio 
        If RadioButtonTemperatureSorgenteFredda.Checked Then RadioButtonTemperatureSorgenteFredda.FlatAppearance.BorderSize = 1 Else RadioButtonTemperatureSorgenteFredda.FlatAppearance.BorderSize = 0
        If RadioButtonTerreno.Checked Then RadioButtonTerreno.FlatAppearance.BorderSize = 1 Else RadioButtonTerreno.FlatAppearance.BorderSize = 0
        Select Case True
            Case RadioButtonTemperatureSorgenteFredda.Checked
                RadioButtonTemperatureSorgenteFredda.FlatAppearance.BorderSize = 1
                RadioButtonTerreno.FlatAppearance.BorderSize = 0
            Case RadioButtonTerreno.Checked
                RadioButtonTemperatureSorgenteFredda.FlatAppearance.BorderSize = 0
                RadioButtonTerreno.FlatAppearance.BorderSize = 1
        End Select

        VisibilitaTerreno()
    End Sub
    ''' <summary>
    ''' The chart number is the tab index plus one, so the first tab draws chart 1.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlPotenze.SelectedIndexChanged
        Grafico(TabControlPotenze.SelectedIndex + 1)
    End Sub

    ''' <summary>
    ''' A new hot sink type changes the cooling panel and the circuit visibility. Accumulo_Cambiato
    ''' tells the container about the change.
    ''' </summary>
    Private Sub cmbTipoPozzoCaldo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoPozzoCaldo.SelectedIndexChanged
        On Error Resume Next

        initPanelRaff()
        Controlli_Visibili()
        RaiseEvent Accumulo_Cambiato()
    End Sub


    Private Sub butPU_CreazioneRapida_Click(sender As System.Object, e As System.EventArgs) Handles butPU_CreazioneRapida.Click
        CreazioneRapidaTabelle()
    End Sub

    Private Sub gridCCEndo_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridCd.CurrentCellKeyPress, gridCCEndo.CurrentCellKeyPress, gridCc.CurrentCellKeyPress

        On Error Resume Next

        'Modificato grid 'modificator'
        FlipModificato(True)
    End Sub

    ''' <summary>
    ''' EndEdit commits the value still in the editor, so leaving the grid straight from a cell
    ''' keeps what was typed.
    ''' </summary>
    Private Sub gridCCEndo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridCd.LostFocus, gridCCEndo.LostFocus, gridCc.LostFocus
        'se l'ultima cella ha il focus non perdo il dato
        On Error Resume Next
        Dim gr As GridControl = sender
        If Not gr.CurrentCell Is Nothing Then
            If gr.CurrentCell.IsEditing Then gr.CurrentCell.EndEdit()
        End If
        gr = Nothing
    End Sub
    Private Sub gridCCEndo_QueryNextCurrentCellPosition(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridQueryNextCurrentCellPositionEventArgs) Handles gridCd.QueryNextCurrentCellPosition, gridCCEndo.QueryNextCurrentCellPosition, gridCc.QueryNextCurrentCellPosition
        On Error Resume Next
    End Sub


    ''' <summary>
    ''' Draws a 1 px silver frame inside the control. Width and height minus one keep the right and
    ''' bottom edges within the painted area.
    ''' </summary>
    Private Sub gridCopGue_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles gridCopGue.Paint, gridAUX.Paint, gridPutile.Paint, gridCc.Paint, gridPTU.Paint, gridCCEndo.Paint, grid14825.Paint, gridCd.Paint
        'rettangolazzo
        On Error Resume Next
        e.Graphics.DrawRectangle(System.Drawing.Pens.Silver, 0, 0, sender.width - 1, sender.height - 1)
    End Sub

    Private Sub cmbFunzionamentoPompa_RAFF_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbFunzionamentoPompa_RAFF.SelectedIndexChanged
        EER_Rispetto_Funzionamento()
    End Sub

    Private Sub chkImponiCdRaff_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkImponiCdRaff.CheckedChanged
        txtCdRaff.Enabled = chkImponiCdRaff.Checked
    End Sub

    Private Sub PictureBoxPDF_Click(sender As System.Object, e As System.EventArgs) Handles PictureBoxPDF.Click
        On Error Resume Next
        TERMOLOG.Strumenti.Supporto.HelpFast("Help_generatori_raffrescamento.pdf")
    End Sub

    Private Sub ctrPompaDiCalore_VisibleChanged(sender As System.Object, e As System.EventArgs) Handles Me.VisibleChanged
        On Error Resume Next

        'evito di fare due volte 
        If TypeOf (ParentForm) Is frmPompaDiCalore Then Exit Sub
        ' The visibility and both charts are refreshed when the control becomes visible. Hiding it
        ' does nothing.
        If Me.Visible Then
            Controlli_Visibili()
            Grafico()
            RAFF_GraficoEER()
        End If
    End Sub

    ''' <summary>
    ''' Keys rejected by IsKeyPermesso are marked handled for every grid wired to this handler.
    ''' </summary>
    Private Sub gridCd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridCd.KeyDown, gridCCEndo.KeyDown, gridCc.KeyDown, gridAUX.KeyDown, gridCopGue.KeyDown, gridPTU.KeyDown, grid14825.KeyDown, gridPutile.KeyDown
        On Error Resume Next
        e.Handled = Not TERMOLOG.Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    ''' <summary>
    ''' On OK, the dialog's gen_XML replaces istanzaGeneratore, the control is marked modified and
    ''' Accumulo_Cambiato is raised. On any other result none of these steps run.
    ''' </summary>
    Private Sub btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo_Click(sender As System.Object, e As System.EventArgs) Handles btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Click
        On Error Resume Next

        Using form As New frmCircuitoGenerazioneAccumulo(pEdificio, pProgettoCorrente, pFolderTemp, istanzaGeneratore)
            If form.ShowDialog() = DialogResult.OK Then
                istanzaGeneratore = form.gen_XML
                FlipModificato(True)
                RaiseEvent Accumulo_Cambiato()
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Same flow as the button above, but for istanzaGeneratoreRev.
    ''' </summary>
    Private Sub btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev_Click(sender As System.Object, e As System.EventArgs) Handles btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.Click
        On Error Resume Next

        Using form As New frmCircuitoGenerazioneAccumulo(pEdificio, pProgettoCorrente, pFolderTemp, istanzaGeneratoreRev)
            If form.ShowDialog() = DialogResult.OK Then
                istanzaGeneratoreRev = form.gen_XML
                FlipModificato(True)
                RaiseEvent Accumulo_Cambiato()
            End If
        End Using
    End Sub


    ''' <summary>
    ''' On OK, the dialog's generator replaces istanzaGeneratore and the control is marked modified.
    ''' Unlike the storage buttons, no Accumulo_Cambiato event is raised.
    ''' </summary>
    Private Sub btnCircuitoGeneratoreUTA_Click(sender As System.Object, e As System.EventArgs) Handles btnCircuitoGeneratoreUTA.Click
        On Error Resume Next
        Using form As New frmCircuitoGenerazioneUTA(pEdificio, pProgettoCorrente, pFolderTemp, istanzaGeneratore)
            form.HoCircuito = My.Resources.È_presente_il_circuito_fra_gen
            If form.ShowDialog = DialogResult.OK Then
                istanzaGeneratore = form.generatore
                FlipModificato(True)
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Redraws only the chart that matches the edited grid. An edit in any other grid redraws
    ''' nothing.
    ''' </summary>
    Private Sub gridCopGue_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridCopGue.CurrentCellEditingComplete, gridPutile.CurrentCellEditingComplete, gridPTU.CurrentCellEditingComplete, gridAUX.CurrentCellEditingComplete
        On Error Resume Next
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
End Class
