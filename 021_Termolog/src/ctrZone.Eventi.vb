' Event handlers for the zone editor control: they keep the zone tree, its detail panels and the
' hourly temperature, lighting-hours and central-plant grids in step with the user's input.
' Choosing a tree node first calls Registra, then brings forward the panel for the node's Tag
' prefix; building summaries are created lazily the first time their expandable panel opens. Grid
' edits and checkbox changes are normalised and copied across the selection, then CalcolaTPesata
' recomputes the weighted temperature and the heating or cooling chart is redrawn. Tag values of
' "A" on the tree and on chkTempiCentrale make their handlers return at once, so changes made from
' code are not handled a second time.
Option Strict Off
Option Explicit On

Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports LibraryEvidenzia
Imports Syncfusion.GridHelperClasses
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports TERMOLOG_WS.Turni
Imports TERMOLOG.Archivi

Imports Microsoft.Web.WebView2.WinForms
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class ctrZone
    Inherits System.Windows.Forms.UserControl

#Region "Varie"

    Private Sub gridLetture_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridLetture.CurrentCellEditingComplete
        'Gestione grafici letture
        'if l'evento è scaturito da richiesta di uscita dalla cella selezionata
        'VISUALIZZA GRAFICO LETTURE
        On Error Resume Next

        With gridLetture.CurrentCell
            ' IsInDeactivate is true only while the current cell is losing focus, so the readings
            ' chart is redrawn when the user leaves a cell and not on every keystroke.
            If .IsInDeactivate Then
                'ogni spostamento su una cella con cui perdo il fuoco
                VisualizzaGraficoLetture(False)
            End If
        End With

    End Sub
#End Region

#Region "MODELLO"


#End Region

#Region "SCHEDA GEO UI"
#End Region

#Region "SCHEDA GEO"
    Private Sub ExpandablePanelGeo_ExpandedChanged(sender As System.Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelGeo.ExpandedChanged
        'caricamento riepilogo edifici fisico
        On Error Resume Next
        ' Collapsing the panel also raises this event; only expanding it loads the summary.
        If e.NewExpandedValue = False Then
            Exit Sub
        End If
        ' The summary control is created and docked on the first expand only; later expands reuse
        ' it and just reload its table. DoEvents lets pending layout and paint messages run before
        ' the table is filled.
        If CtrRiepilogoEdifici2 Is Nothing Then
            CtrRiepilogoEdifici2 = New ctrRiepilogoEdifici
            CtrRiepilogoEdifici2.Dock = DockStyle.Fill
            PanelGeo.Controls.Add(CtrRiepilogoEdifici2)
            Application.DoEvents()
        End If
        ' An empty GUID is passed here, while the UI panel below passes GUIDUI, the name of the
        ' selected U node.
        CtrRiepilogoEdifici2.mostraTabellaRiepilogo("")
    End Sub

    Private Sub ExpandablePanelGeoUI_ExpandedChanged(sender As System.Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelGeoUI.ExpandedChanged
        'caricamento riepilogo edifici ui
        On Error Resume Next
        If e.NewExpandedValue = False Then
            Exit Sub
        End If
        If CtrRiepilogoEdifici1 Is Nothing Then
            CtrRiepilogoEdifici1 = New ctrRiepilogoEdifici
            CtrRiepilogoEdifici1.Dock = DockStyle.Fill
            PanelGeoUI.Controls.Add(CtrRiepilogoEdifici1)
            Application.DoEvents()
        End If
        ' GUIDUI must already be set when this runs; trvZone_AfterNodeSelect assigns it before
        ' setting Expanded, which raises this handler.
        CtrRiepilogoEdifici1.mostraTabellaRiepilogo(GUIDUI)
    End Sub
#End Region

#Region "ALBERO"

    Private Sub grid_LostFocus(sender As Object, e As EventArgs) Handles gridOreL.LostFocus, gridTempInt2_Raff.LostFocus, gridTempInt_Raff.LostFocus, gridTempInt2.LostFocus, gridTempInt.LostFocus
        'forza la validazione prima di perdere il focus
        On Error Resume Next
        ' sender is late-bound, which works because Option Strict is Off. Ending an open edit
        ' makes the grid validate and commit the typed value before focus moves away.
        If sender.CurrentCell.IsEditing Then
            sender.CurrentCell.EndEdit()
        End If
    End Sub

    Private Sub grid_KeyDown(sender As Object, e As KeyEventArgs) Handles gridOreL.KeyDown, gridTempInt2_Raff.KeyDown, gridTempInt_Raff.KeyDown, gridTempInt2.KeyDown, gridTempInt.KeyDown
        ' Any key that Strumenti.Griglia.IsKeyPermesso rejects is marked handled, so the grid
        ' never receives it.
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    Private Sub gridTempInt_CurrentCellValidated(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridOreL.CurrentCellValidated, gridTempInt2_Raff.CurrentCellValidated, gridTempInt_Raff.CurrentCellValidated, gridTempInt2.CurrentCellEditingComplete, gridTempInt.CurrentCellEditingComplete

        'quando viene uscita la cella viene validato il valore modificato
        On Error Resume Next
        ' gridTempInt and gridTempInt2 reach this handler through CurrentCellEditingComplete, and
        ' the other three grids through CurrentCellValidated.
        Dim cella As Syncfusion.Windows.Forms.Grid.GridCurrentCell = CType(sender.CurrentCell, Syncfusion.Windows.Forms.Grid.GridCurrentCell)
        With cella
            ' Row 2 is the daily checkbox row, so it holds no temperature to normalise.
            If .RowIndex = 2 Then Exit Sub
            Dim Valore As Double
            If Not cella Is Nothing Then
                Valore = 0
                ' Text that is not numeric becomes 0. A numeric value is stored back as text with
                ' one decimal: 20.46 is written as 20.5 in the current culture's format.
                If IsNumeric(.Renderer.ControlText) Then Valore = .Renderer.ControlText
                sender(.RowIndex, .ColIndex).CellValue = Valore.ToString("N1")

                ' The normalised value is then spread to the rest of the user's selection, so one
                ' edit can fill a range of hours.
                CopiaValoreNellaSelezione(Valore, sender)
            End If
            ' Only the four temperature grids trigger a recalculation. gridOreL matches neither
            ' case, so its edits change no chart.
            Select Case True
                Case sender Is gridTempInt, sender Is gridTempInt2
                    CalcolaTPesata()
                    VisualizzaGraficoRisc(True)
                Case sender Is gridTempInt_Raff, sender Is gridTempInt2_Raff
                    CalcolaTPesata()
                    VisualizzaGraficoRaff(True)
            End Select
        End With
    End Sub

    Private Sub grid_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles gridOreL.CurrentCellKeyPress, gridTempInt_Raff.CurrentCellKeyPress, gridTempInt2_Raff.CurrentCellKeyPress, gridTempInt.CurrentCellKeyPress, gridTempInt2.CurrentCellKeyPress
        On Error Resume Next
        ' Both the point and the comma are caught. If the key is not the program's decimal
        ' separator Sep_Dec, the keystroke is swallowed and Sep_Dec is appended instead. On an
        ' Italian setup, typing "." after 20 gives "20,".
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not (Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec))) Then
                e.Handled = True
                With CType(sender.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    .ControlText = .ControlText & Strumenti.Programma.Sep_Dec
                    ' The caret is moved to the end of the text, after the appended separator, so
                    ' typing continues there.
                    .TextBox.SelectionStart = .TextBox.TextLength
                    .TextBox.SelectionLength = 1
                End With
            End If
        End If
    End Sub
#End Region

    Private Sub trvZone_BeforeNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles trvZone.BeforeNodeSelect
        ' This runs before the tree changes its selection, while the previously selected node is
        ' still current.
        Registra()
    End Sub
    Private Sub trvZone_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles trvZone.AfterNodeSelect
        'rende visibile il giusto pannello in base al tipo di nodo selezionato
        'localizza la zona o edificio o cronoprogramma seleziona il giusto usercontrol e visualizza
        On Error Resume Next
        ' GUIDUI is cleared on every selection, so it holds a GUID only while a U node is
        ' selected.
        GUIDUI = ""
        ' A tree Tag of "A" makes the handler ignore the selection entirely.
        If trvZone.Tag = "A" Then Exit Sub

        ' The first letter of the node's Tag chooses the panel: C climate, K boiler times, Z zone,
        ' E building, U unit. Any other prefix changes nothing.
        If Not e.Node Is Nothing AndAlso e.Node.Tag.ToString.StartsWith("C") Then
            If PanelClima.Visible = False Then
                PanelClima.Visible = True
            End If
            PanelClima.BringToFront()


        ElseIf Not e.Node Is Nothing AndAlso e.Node.Tag.ToString.StartsWith("K") Then
            If PanelTempiCaldaia.Visible = False Then
                PanelTempiCaldaia.Visible = True
            End If
            PanelTempiCaldaia.BringToFront()

        ElseIf Not e.Node Is Nothing AndAlso e.Node.Tag.ToString.StartsWith("Z") Then
            PanelZona.BringToFront()
            ' For zones, the node's Name is the key passed to MostraZona.
            MostraZona(e.Node.Name, True)

            'If nodo selezionato contiene E...allora abilito tab geo e passo in visualizzazione tab geo
        ElseIf Not e.Node Is Nothing AndAlso e.Node.Tag.ToString.StartsWith("E") Then
            If PanelEdificio.Visible = False Then
                PanelEdificio.Visible = True
            End If
            PanelEdificio.BringToFront()

            ' If the building summary does not exist yet, expanding the panel raises
            ' ExpandablePanelGeo_ExpandedChanged, which creates and fills it. Once it exists,
            ' selecting another building does not reload it.
            If CtrRiepilogoEdifici2 Is Nothing Then
                Application.DoEvents()
                ExpandablePanelGeo.Expanded = True
            End If
        ElseIf Not e.Node Is Nothing AndAlso e.Node.Tag.ToString.StartsWith("U") Then
            If PanelUI.Visible = False Then
                PanelUI.Visible = True
            End If
            PanelUI.BringToFront()
            ' GUIDUI is set before Expanded changes, because the expand handler reads it. When the
            ' control already exists, its table is simply reloaded for this unit.
            GUIDUI = e.Node.Name
            If CtrRiepilogoEdifici1 Is Nothing Then
                Application.DoEvents()
                ExpandablePanelGeoUI.Expanded = True

            Else
                CtrRiepilogoEdifici1.mostraTabellaRiepilogo(GUIDUI)
            End If
        End If
    End Sub
#Region "ArtGeo"

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRicambiAria.CheckedChanged, chkTint.CheckedChanged, chkApportiInterni.CheckedChanged
        'abilitazione controlli in base alle scelte, sopra il pannellino orange Geometria
        On Error Resume Next

        ' Every dependent control is recomputed from the current check states, so the same handler
        ' can serve all three checkboxes whichever one changed.
        LinkCopiaRicambi.Enabled = chkRicambiAria.Checked
        LinkCopiaApporti.Enabled = chkApportiInterni.Checked
        LinkCopiaFabb.Enabled = chkQHW_ACS.Checked
        Panel3.Visible = chkTint.Checked
        btnApportiInterni.Enabled = chkApportiInterni.Checked
        chkDoppioProfilo.Enabled = chkTint.Checked
        ' The double-profile combo and its label are enabled only when both chkDoppioProfilo and
        ' chkTint are checked.
        cmbDoppioProfilo.Enabled = (chkDoppioProfilo.Checked And chkTint.Checked)
        Label3.Enabled = (chkDoppioProfilo.Checked And chkTint.Checked)
        LinkZonaH.Enabled = chkTint.Checked
        LinkCopiaH.Enabled = chkTint.Checked
        LinkZonaH.Visible = chkTint.Checked
        LinkCopiaH.Visible = chkTint.Checked
        txtQintInterni.Enabled = chkApportiInterni.Checked
        cmbQintInterni.Enabled = txtQintInterni.Enabled
        ' A manual air-change value can be typed only when air changes are on and the last entry
        ' of cmbNAria is chosen. The calculation button follows the same rule.
        txtVentAria.Enabled = chkRicambiAria.Checked And cmbNAria.SelectedIndex = cmbNAria.Items.Count - 1
        btnCalcolaRicambiAria.Enabled = txtVentAria.Enabled
        cmbNAria.Enabled = chkRicambiAria.Checked


        Mostra_AggiornaZone()
    End Sub

    Private Sub cmbN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNAria.SelectedIndexChanged
        On Error Resume Next

        ' The same enabling rule as in CheckBox1_CheckedChanged is reapplied when the choice
        ' changes.
        txtVentAria.Enabled = chkRicambiAria.Checked And cmbNAria.SelectedIndex = cmbNAria.Items.Count - 1
        btnCalcolaRicambiAria.Enabled = txtVentAria.Enabled
        If txtVentAria.Enabled Then txtVentAria.Focus()
        ' Indexes 0, 1 and 2 load preset values of 0.5, 0.3 and 0.1. Any other index keeps the
        ' current value for manual entry.
        Select Case cmbNAria.SelectedIndex
            Case 0
                txtVentAria.Value = 0.5
            Case 1
                txtVentAria.Value = 0.3
            Case 2
                txtVentAria.Value = 0.1
        End Select
    End Sub

    Private Sub cmbQint_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbQintInterni.SelectedIndexChanged
        'Pictinfo = informazione su metodo più preciso in M2
        On Error Resume Next
        ' The unit label follows the input mode: index 0 is a power in [W], index 1 an area in
        ' [m²].
        Select Case cmbQintInterni.SelectedIndex
            Case 0
                lblUMQint.Text = "[W]"
            Case 1
                lblUMQint.Text = "[m²]"
        End Select
        ' The info picture and the max-surface label appear only in the area mode, index 1.
        pctInfoApporti.Visible = cmbQintInterni.SelectedIndex = 1
        lblMaxSup.Visible = cmbQintInterni.SelectedIndex = 1
    End Sub
#End Region

#Region "Nuovo Annuale"
    Private Sub LinkZonaH_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkZonaH.LinkClicked
        'inserisce nella colonna corrente sottostante un valore per tutte le caselle 
        On Error Resume Next
        ' GetTZona(False) gives the zone's heating temperature, and LinkZonaC_LinkClicked passes
        ' True for cooling. The value fills all 24 hourly columns of row 1.
        Dim t1 As Double = GetTZona(False)
        For i As Integer = 1 To 24
            gridTempInt(1, i).CellValue = t1
            ' The second profile is filled only while the double profile is active, so a hidden
            ' second grid keeps its values.
            If chkDoppioProfilo.Checked Then gridTempInt2(1, i).CellValue = t1
        Next

        CalcolaTPesata()
        VisualizzaGraficoRisc(True)
    End Sub

    Private Sub chkQHW_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQHW_ACS.CheckedChanged
        On Error Resume Next
        LinkCopiaFabb.Enabled = chkQHW_ACS.Checked
        btnFabbisognoACS.Enabled = chkQHW_ACS.Checked
        txtQHW_ACS.Enabled = chkQHW_ACS.Checked
        If chkQHW_ACS.Checked Then txtQHW_ACS.Focus()
        ' Mostra_AggiornaZone is called after the controls are updated, so it sees the new check
        ' state.
        Mostra_AggiornaZone()
    End Sub

    Private Sub pctInfoApporti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pctInfoApporti.Click
        MsgBox(My.Resources.Nel_calcolo_degli_apporti_inte, MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub

#End Region

#Region "Nuovo Raffrescamento"
    Private Sub chkDoppioProfilo_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDoppioProfilo.CheckedChanged
        On Error Resume Next
        ' The second heating grid shows only with the double profile. The combo and label also
        ' require chkTint, as in CheckBox1_CheckedChanged.
        gridTempInt2.Visible = chkDoppioProfilo.Checked
        cmbDoppioProfilo.Visible = (chkDoppioProfilo.Checked And chkTint.Checked)
        Label3.Visible = (chkDoppioProfilo.Checked And chkTint.Checked)
        cmbDoppioProfilo.Enabled = (chkDoppioProfilo.Checked And chkTint.Checked)
        Label3.Enabled = (chkDoppioProfilo.Checked And chkTint.Checked)

        CalcolaTPesata()
        VisualizzaGraficoRisc(True)
    End Sub

    Private Sub cmbDoppioProfilo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDoppioProfilo.SelectedIndexChanged
        ' Changing the combo recalculates only while both profile checkboxes are active; otherwise
        ' the choice has no effect on the result.
        If chkDoppioProfilo.Checked And chkTint.Checked Then
            CalcolaTPesata()
            VisualizzaGraficoRisc(True)
        End If
    End Sub


#End Region

#Region "Nuovo apporti interni"

    Private Sub btnApportiInterni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApportiInterni.Click
        On Error Resume Next
        Using frmDiagnosi_ApportiInterni As New frmDiagnosi_Qint
            ' The dialog receives the classification of the zone whose Name matches the selected
            ' tree node.
            frmDiagnosi_ApportiInterni.Classificazione = ProgettoCorrente.IstanzaProprieta.RecuperaZonaR(trvZone.SelectedNode.Name, False).Classificazione
            If frmDiagnosi_ApportiInterni.ShowDialog() = DialogResult.OK Then
                ' The dialog returns a power, so the combo is switched to index 0 first. That
                ' raises cmbQint_SelectedIndexChanged, which sets the unit label to [W].
                cmbQintInterni.SelectedIndex = 0
                txtQintInterni.Value = frmDiagnosi_ApportiInterni.Qint
            End If
        End Using

    End Sub

#End Region

#Region "Nuovo Climatizzazione zona"

    Private Sub chkTint_Raff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTint_Raff.CheckedChanged
        On Error Resume Next
        ' The cooling controls mirror the heating ones in CheckBox1_CheckedChanged, keyed on
        ' chkTint_Raff and chkDoppioProfilo_Raff.
        Panel6.Visible = chkTint_Raff.Checked
        chkDoppioProfilo_Raff.Enabled = chkTint_Raff.Checked
        cmbDoppioProfilo_Raff.Enabled = (chkDoppioProfilo_Raff.Checked And chkTint_Raff.Checked)
        Label4.Enabled = (chkDoppioProfilo_Raff.Checked And chkTint_Raff.Checked)
        LinkZonaC.Enabled = chkTint_Raff.Checked
        LinkCopiaC.Enabled = chkTint_Raff.Checked
        LinkZonaC.Visible = chkTint_Raff.Checked
        LinkCopiaC.Visible = chkTint_Raff.Checked
        Mostra_AggiornaZone()
    End Sub

    Private Sub chkOreL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOreL.CheckedChanged
        On Error Resume Next
        Panel17.Visible = chkOreL.Checked
        LinkZonaL.Enabled = chkOreL.Checked
        LinkCopiaL.Enabled = chkOreL.Checked
        Mostra_AggiornaZone()
    End Sub

    Private Sub chkDoppioProfilo_Raff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDoppioProfilo_Raff.CheckedChanged
        On Error Resume Next
        ' Unlike the heating version, toggling the cooling double profile does not recalculate or
        ' redraw.
        gridTempInt2_Raff.Visible = chkDoppioProfilo_Raff.Checked
        cmbDoppioProfilo_Raff.Enabled = (chkDoppioProfilo_Raff.Checked And chkTint_Raff.Checked)
        Label4.Enabled = (chkDoppioProfilo_Raff.Checked And chkTint_Raff.Checked)
        cmbDoppioProfilo_Raff.Visible = (chkDoppioProfilo_Raff.Checked And chkTint_Raff.Checked)
        Label4.Visible = (chkDoppioProfilo_Raff.Checked And chkTint_Raff.Checked)
    End Sub

    Private Sub cmbDoppioProfilo_Raff_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDoppioProfilo_Raff.SelectedIndexChanged
        If chkDoppioProfilo_Raff.Checked And chkTint_Raff.Checked Then
            CalcolaTPesata()
            VisualizzaGraficoRaff(True)
        End If
    End Sub

    Private Sub LinkZonaC_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkZonaC.LinkClicked
        On Error Resume Next
        ' True selects the cooling temperature, which is written into every hour of row 1 of the
        ' cooling grids.
        Dim t1 As Double = GetTZona(True)

        For i As Integer = 1 To 24
            gridTempInt_Raff(1, i).CellValue = t1
            If chkDoppioProfilo_Raff.Checked Then gridTempInt2_Raff(1, i).CellValue = t1
        Next

        CalcolaTPesata()
        VisualizzaGraficoRaff(True)
    End Sub
#End Region

#Region "Nuovo Ricambi aria"
    Private Sub btnCalcolaRicambiAria_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcolaRicambiAria.Click
        On Error Resume Next
        Using frmDiagnosi_nAir As New frmDiagnosi_n
            If frmDiagnosi_nAir.ShowDialog() = DialogResult.OK Then
                ' On OK, the air-change value computed in the dialog replaces the typed one; on
                ' cancel the field is left as it was.
                txtVentAria.Value = frmDiagnosi_nAir.nAir
            End If
        End Using
    End Sub
#End Region

#Region "Fabbisogno ACS"
    Private Sub btnFabbisognoACS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFabbisognoACS.Click
        On Error Resume Next
        Using frm As New frmDiagnosi_ACS
            If frm.ShowDialog() = DialogResult.OK Then
                ' On OK, the dialog's result is written into the hot-water demand field.
                txtQHW_ACS.Value = frm.Qint
            End If
        End Using
    End Sub

#End Region


#Region "Fabbisogno ACS"
    Private Sub LinkProfilo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCopiaC.LinkClicked, LinkCopiaH.LinkClicked
        ' Exactly one of the first two flags is true, chosen by which link was clicked; the other
        ' four categories are off.
        CopiaProfilo(sender Is LinkCopiaH, sender Is LinkCopiaC, False, False, False, False)
    End Sub


    Private Sub LinkCopia_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkCopiaApporti.LinkClicked, LinkCopiaRicambi.LinkClicked, LinkCopiaFabb.LinkClicked, LinkCopiaL.LinkClicked
        ' Apporti, ricambi, fabbisogno ACS and ore di luce each set their own flag, so a click
        ' copies only that one category.
        CopiaProfilo(False, False, sender Is LinkCopiaApporti, sender Is LinkCopiaRicambi, sender Is LinkCopiaFabb, sender Is LinkCopiaL)
    End Sub

    Private Sub LinkZonaL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkZonaL.LinkClicked
        On Error Resume Next
        ' The twelve columns 1 to 12 of row 1 of gridOreL are all set to 8 hours.
        For i As Integer = 0 To 11
            gridOreL(1, i + 1).CellValue = 8.0#
        Next i
    End Sub

#End Region

#Region "FILTRO NODES"

    Private Sub LogicalToolStrip1_ComprimiTutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogicalToolStrip1.ComprimiTutto
        trvZone.CollapseAll()
    End Sub

    Private Sub LogicalToolStrip1_EspandiComprimiSelezione(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogicalToolStrip1.EspandiComprimiSelezione
        On Error Resume Next
        ' Without a selected node there is nothing to toggle. Otherwise the node and all its
        ' descendants expand, or the node collapses, and it is scrolled into view.
        If trvZone.SelectedNode Is Nothing Then Exit Sub
        If Not trvZone.SelectedNode.Expanded Then
            trvZone.SelectedNode.ExpandAll()
            trvZone.SelectedNode.EnsureVisible()
        Else
            trvZone.SelectedNode.Collapse()
            trvZone.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub LogicalToolStrip1_EspandiTutto(ByVal sender As Object, ByVal e As System.EventArgs) Handles LogicalToolStrip1.EspandiTutto
        trvZone.ExpandAll()
    End Sub


    Private Sub LogicalToolStrip1_Ricerca(ByVal testoRicerca As String) Handles LogicalToolStrip1.Ricerca
        ' The search text is passed straight to Mostra.
        Mostra(testoRicerca)
    End Sub

#End Region


#Region "Temperature invernali"

    Private Sub chkH52016_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkH52016.CheckedChanged
        On Error Resume Next
        Label9.Visible = chkH52016.Checked
        Label10.Visible = chkH52016.Checked

        cmbDa.Visible = chkH52016.Checked
        cmbA.Visible = chkH52016.Checked
        ' Row 2 holds the daily checkboxes; it is hidden in both profiles whenever chkH52016 is
        ' unchecked. The cells are then recoloured and the temperatures reorganised for the new
        ' mode.
        gridTempInt.HideRows(2) = Not chkH52016.Checked  'nasconde riga giornaliera
        gridTempInt2.HideRows(2) = Not chkH52016.Checked  'nasconde riga giornaliera
        ColoraCelle(-1)
        SistemaTemperature()

    End Sub

    Private Sub gridTempInt_CheckBoxClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridTempInt2.CheckBoxClick, gridTempInt.CheckBoxClick
        'se clicco sulla riga giornaliera tutte le caselle corrispondenti alle ore in check giornaliero saranno checked
        'colora anche lo gradiente!!!!
        On Error Resume Next
        ' Row 2 is the only row handled. The checkbox is toggled here by hand, and e.Cancel at the
        ' end stops the grid from toggling it a second time.
        Dim grid As Syncfusion.Windows.Forms.Grid.GridControl = sender
        If e.RowIndex = 2 Then
            If grid(e.RowIndex, e.ColIndex).CellValue Then
                grid(e.RowIndex, e.ColIndex).CellValue = False
            Else
                grid(e.RowIndex, e.ColIndex).CellValue = True
            End If

            ' Column c stands for hour c-1, and the range from cmbDa to cmbA is inclusive. With
            ' da=8 and a=17, columns 9 to 18 are inside it.
            Dim in_intervallo As Boolean = (e.ColIndex - 1 >= CInt(cmbDa.Text) AndAlso e.ColIndex - 1 <= CInt(cmbA.Text))

            'copia il valore appena inserito a tutte le caselle selezionate
            'se cella cliccata è chiaro
            If Not in_intervallo Then
                'se cella cliccata scura
                grid.BeginUpdate()
                ' A click outside the range copies the new state to every other column outside the
                ' range. With da=8 and a=17, clicking column 3 sets columns 1 to 8 and 19 to 24
                ' alike.
                For i As Integer = 1 To 24
                    'se cella corrente non fa parte dell'intervallo salta
                    in_intervallo = (i - 1 >= CInt(cmbDa.Text) AndAlso i - 1 <= CInt(cmbA.Text))
                    If Not in_intervallo Then
                        ' The clicked column already holds the new value, so it is skipped.
                        If i = e.ColIndex Then Continue For 'vai a i successivo
                        grid(e.RowIndex, i).CellValue = grid(e.RowIndex, e.ColIndex).CellValue
                    End If
                Next
                grid.EndUpdate()
                ColoraCelle(-1)
            Else
                'la cella rientra nell'intervallo se ancora scura
                ColoraCelle(e.ColIndex)
            End If
            ' The click is cancelled, then the grid is redrawn, the weighted temperature
            ' recomputed and the heating chart refreshed.
            e.Cancel = True
            grid.Refresh()
            CalcolaTPesata()
            VisualizzaGraficoRisc(True)
        End If
    End Sub


    Private Sub gridTempInt_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles gridTempInt2.CellClick, gridTempInt.CellClick
        'grid temperature annuali
        'click sulla prima riga 00-01 seleziona l'intero intervallo dalle 00 alle 01
        'se grid è gridtempint(il primo è prima della curva giornaliera) attivo proprio l'editing su questa cella
        On Error Resume Next
        Dim grid As Syncfusion.Windows.Forms.Grid.GridControl = sender

        'on cellclick solo riga giornaliera
        If e.ColIndex = 0 AndAlso e.RowIndex = 2 Then
            grid.BeginUpdate()
            Dim cmd As Boolean
            For i As Integer = 1 To 24
                If grid(2, i).CellValue Then
                    cmd = True
                    Exit For
                End If
            Next
            cmd = Not cmd
            For i As Integer = 1 To 24
                grid(2, i).CellValue = cmd
            Next
            grid.EndUpdate()
            ColoraCelle(-1)
            grid.Refresh()
            CalcolaTPesata()
            VisualizzaGraficoRisc(True)
            Exit Sub
        End If
        'Se sender è gridtempint di dove passo davanti alla curva giornaliera colora celle selezionate di giallo 
        'e visualizza textbox con inserimento temperatura selezionata
        If sender Is gridTempInt AndAlso e.ColIndex > 0 AndAlso chkH52016.Checked AndAlso chkH52016.Checked Then
            On Error Resume Next
            grid.BeginUpdate()

            Dim da As Integer = cmbDa.Text
            Dim a As Integer = cmbA.Text
            Dim i1 As Integer
            Dim i2 As Integer

            ' With da=8 and a=17, a header click on column 12 selects columns 9 to 18. A click on
            ' column 3 selects 1 to 8 and 19 to 24.
            If e.ColIndex >= da + 1 AndAlso e.ColIndex <= a + 1 Then
                If e.RowIndex = 0 Then
                    'valido la prima riga
                    'se true
                    i1 = da + 1
                    i2 = a + 1
                    grid.Selections.Add(GridRangeInfo.Cells(1, i1, 1, i2))
                End If
            Else
                i1 = da
                i2 = a + 2

                grid.Selections.Add(GridRangeInfo.Cells(1, 1, 1, i1))
                grid.Selections.Add(GridRangeInfo.Cells(1, i2, 1, 24))


            End If
            ' A click on header row 0 also moves the current cell to row 1 of the same column, so
            ' the temperature can be typed at once.
            If e.RowIndex = 0 Then
                'attiva editing oltre il colore in celle
                grid.CurrentCell.MoveTo(1, e.ColIndex, GridSetCurrentCellOptions.None) 'saltare cella a tempo zero
            End If
            grid.EndUpdate()
            grid.Refresh()
            e.Cancel = True
        End If
    End Sub

#End Region

#Region "Temperature centrale"
    Private Sub chkTempiCentrale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTempiCentrale.CheckedChanged

        'se true attiva solo label cambioT2 che poi attiva tutto il resto
        'se false libera tutto e passa sotto calcolotpesata
        On Error Resume Next
        ' Tag "A" marks a change made from code. Setting Checked to False below raises this
        ' handler again, and the guard makes that second call return at once.
        If chkTempiCentrale.Tag = "A" Then Exit Sub
        ' Central-plant times can be switched on only when okDiagnosi is set. Otherwise a message
        ' is shown and the box is unchecked again.
        If chkTempiCentrale.Checked AndAlso Not okDiagnosi Then
            'variabili globali non procedo 
            'funzionalità attivabile solo su progetti del diagnosi!
            MsgBox(My.Resources.Questa_funzione_è_disponibile_0, MsgBoxStyle.Information, My.Resources.Attenzione)
            chkTempiCentrale.Tag = "A"
            chkTempiCentrale.Checked = False
            chkTempiCentrale.Tag = ""
            Exit Sub
        End If
        gridTempiCentrale.Visible = chkTempiCentrale.Checked
        LinkLabelTempiStandard.Visible = chkTempiCentrale.Checked
        If chkTempiCentrale.Checked Then
            'se non ho temperature precedenti le inserisco standard
            'controllo se non c'è almeno un valore
            Dim somma_temp As Double
            ' Rows 1 and 2 of the twelve columns are summed, counting only numeric text. A sum of
            ' 0, as when every cell is empty, loads the standard times.
            For i As Integer = 1 To 12
                If IsNumeric(gridTempiCentrale(1, i).Text) Then somma_temp += gridTempiCentrale(1, i).CellValue
                If IsNumeric(gridTempiCentrale(2, i).Text) Then somma_temp += gridTempiCentrale(2, i).CellValue
            Next
            If somma_temp = 0 Then
                'se valori precal nulli allora inserisci standard predefinite
                SettaTempiStandard()
            End If
            gridTempiCentrale.Focus()
            ' The first data cell becomes current without starting an edit.
            gridTempiCentrale.CurrentCell.SetCurrentCellNoActivate(1, 1)
        End If

        Mostra_AggiornaCentrale()

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelTempiStandard.LinkClicked
        SettaTempiStandard()
    End Sub
    Private Sub cmbDa_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbDa.SelectionChangeCommitted, cmbA.SelectionChangeCommitted
        ' A new range changes which hours count as inside, so the cells are recoloured and the
        ' weighted temperature recomputed.
        ColoraCelle(-1)
        gridTempInt.Refresh()
        CalcolaTPesata()
    End Sub

#End Region

    Private Sub cmbCambiaT_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCambiaT.SelectionChangeCommitted
        On Error Resume Next
        ' Index 2 requires okDiagnosi. Setting SelectedIndex from code does not raise
        ' SelectionChangeCommitted, so resetting to 0 does not run this handler again.
        If cmbCambiaT.SelectedIndex = 2 AndAlso Not okDiagnosi Then
            MsgBox(My.Resources.Questa_funzione_è_disponibile_0, MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbCambiaT.SelectedIndex = 0
        Else
            ' For allowed choices, the label is updated first, then the cells are recoloured, the
            ' weighted temperature recomputed and the heating chart redrawn.
            AggiornaLabelCalcoloTemperaturaInvernale()
            ColoraCelle(-1)
            CalcolaTPesata()
            Application.DoEvents()
            VisualizzaGraficoRisc(True)
        End If
    End Sub

End Class
