' These are the event handlers of a biomass generator editing control. They fill dependent fields
' whenever the user changes a combo box, a checkbox or a text box. Combo selections write fixed
' values into text boxes, while the fuel type and the typed power values drive derived minimum
' powers through chained TextChanged events. In the simplified method, one nominal power value,
' when its lock is engaged, sets the minimum, intermediate and auxiliary fields. Expandable panels
' resize to fit the frames they show. Most handlers use On Error Resume Next, so a failing
' statement is skipped and execution carries on with the next one.
Imports Termolog.Archivi.Edificio
Imports RensaTra.Controlli
Imports DevComponents.DotNetBar

Partial Public Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl

#Region "EventHANDLER del metodo di calcolo semplificato"
    ''' <summary>
    ''' Shared by the supply and return temperature boxes. The mean is written to lblTMediaProva,
    ''' whose own handler then picks the cmbF4 entry. For example, 70 and 50 give "60.0".
    ''' </summary>
    Private Sub txtTMandataRitornoProgetto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTMandataProgetto.TextChanged, txtTRitornoProgetto.TextChanged
        On Error Resume Next
        If (Not IsNumeric(txtTRitornoProgetto.Text)) Then Return
        lblTMediaProva.Text = Format(((CDbl(txtTMandataProgetto.TextBox.Value) + CDbl(txtTRitornoProgetto.TextBox.Value)) / 2), "0.0")
    End Sub

    ''' <summary>
    ''' Only under the simplified method, a mean above 65 selects cmbF4 index 0 and anything else
    ''' selects index 1. Both 60.0 and exactly 65 select 1.
    ''' </summary>
    Private Sub lblTMediaProva_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTMediaProva.TextChanged
        On Error Resume Next
        ' Without a loaded project the selection is left as it is.
        If progettoCorrente Is Nothing Then Exit Sub
        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.SEMPLIFICATO Then
            If lblTMediaProva.Text > 65 Then
                cmbF4.SelectedIndex = 0
            Else
                cmbF4.SelectedIndex = 1
            End If
        End If

    End Sub
#End Region

#Region "EVENT HANDLER moduli metodo precisao"
    ''' <summary>
    ''' Each index writes a fixed pair into txtB3_pchon and txtB3_PchonMin. Any other index,
    ''' including -1 when the combo is cleared, leaves both fields unchanged.
    ''' </summary>
    Private Sub cmbB3_B12_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbB3_B12.SelectedIndexChanged
        On Error Resume Next
        Select Case cmbB3_B12.SelectedIndex
            Case 0
                txtB3_pchon.Text = "12"
                txtB3_PchonMin.Text = "15"
            Case 1
                txtB3_pchon.Text = "10"
                txtB3_PchonMin.Text = "12"
            Case 2
                txtB3_pchon.Text = "10"
                txtB3_PchonMin.Text = "8"
            Case 3
                txtB3_pchon.Text = "10"
                txtB3_PchonMin.Text = "10"
        End Select
    End Sub

    ''' <summary>
    ''' Indices 0 and 1 share 0.2, and 3 and 4 share 1.2. The "0.0" format shows index 2 as "1.0".
    ''' Any other index leaves the field as it is.
    ''' </summary>
    Private Sub cmbB3_B17_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbB3_B17.SelectedIndexChanged
        On Error Resume Next
        Select Case cmbB3_B17.SelectedIndex
            Case 0
                txtB3_Pchoff.Text = Format(0.2, "0.0")
            Case 1
                txtB3_Pchoff.Text = Format(0.2, "0.0")
            Case 2
                txtB3_Pchoff.Text = Format(1, "0.0")
            Case 3
                txtB3_Pchoff.Text = Format(1.2, "0.0")
            Case 4
                txtB3_Pchoff.Text = Format(1.2, "0.0")
            Case 5
                txtB3_Pchoff.Text = Format(1.6, "0.0")
        End Select
    End Sub

    ''' <summary>
    ''' The minimum is half of txtB3_ficnW when the fuel name contains "Gasolio", compared
    ''' case-insensitively, and three tenths otherwise. For example, 20 gives 10.00 or 6.00.
    ''' </summary>
    Private Sub Calcola_Fi_cn_minW()
        On Error Resume Next
        ' If the text does not convert, the error is skipped and the variable keeps its default 0,
        ' so the result written is "0.00".
        Dim fi_cnW As Double = txtB3_ficnW.Text
        If cmbTipoCombustibile.Text.ToUpper.Contains("Gasolio".ToUpper) Then
            txtB3_ficnminW.Text = Format((fi_cnW * 5 / 10), "0.00")
        Else
            txtB3_ficnminW.Text = Format((fi_cnW * 3 / 10), "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Same rule applied to txtB3_ficn. Its result is read by cmbB3_Wbr_min's handler, but that
    ''' only recomputes txtB3_wbrmin when that combo's selection changes.
    ''' </summary>
    Private Sub Calcola_Fi_cn_min()
        On Error Resume Next
        Dim fi_cn As Double = txtB3_ficn.Text
        If cmbTipoCombustibile.Text.ToUpper.Contains("Gasolio".ToUpper) Then
            txtB3_ficnmin.Text = Format((fi_cn * 5 / 10), "0.00")
        Else
            txtB3_ficnmin.Text = Format((fi_cn * 3 / 10), "0.00")
        End If
    End Sub

    ''' <summary>
    ''' txtB3_wbr is aB + bB * Fi_cn ^ eB. With index 0 this is 40 + 0.148 * Fi_cn, so 100 gives
    ''' 54.80. With index 1 it is 45 * Fi_cn ^ 0.48. Any other index leaves all coefficients at 0,
    ''' giving "0.00".
    ''' </summary>
    Private Sub cmbB3_B18_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbB3_B18.SelectedIndexChanged
        On Error Resume Next
        Dim eB, aB, bB, Fi_cn As Single
        Fi_cn = txtB3_ficn.Text
        ' Multiplying by 1000 here is undone by the division inside the formula, so the
        ' coefficients act on the value as typed.
        Fi_cn *= 1000
        Select Case cmbB3_B18.SelectedIndex
            Case 0
                eB = 1
                aB = 40
                bB = 0.148
                txtB3_wbr.Text = Format(aB + (bB * (Fi_cn / 1000) ^ eB), "0.00")
            Case 1
                eB = 0.48
                aB = 0
                bB = 45
        End Select
        txtB3_wbr.Text = Format(aB + (bB * (Fi_cn / 1000) ^ eB), "0.00")
    End Sub

    ''' <summary>
    ''' The minimum is scaled by 2, 3, 4 or 20 according to the index. For example, 1.5 at index 3
    ''' gives 30.00.
    ''' </summary>
    Private Sub cmbB3_Wbr_min_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbB3_Wbr_min.SelectedIndexChanged
        On Error Resume Next
        Dim Fi_Cnmin As Double = txtB3_ficnmin.Text
        Select Case cmbB3_Wbr_min.SelectedIndex
            Case 0
                txtB3_wbrmin.Text = Format((Fi_Cnmin * 2), "0.00")
            Case 1
                txtB3_wbrmin.Text = Format((Fi_Cnmin * 3), "0.00")
            Case 2
                txtB3_wbrmin.Text = Format((Fi_Cnmin * 4), "0.00")
            Case 3
                txtB3_wbrmin.Text = Format((Fi_Cnmin * 20), "0.00")
        End Select
    End Sub

    ''' <summary>
    ''' Index 0 writes 6.00 and index 1 writes 15.00. Any other index leaves the field alone.
    ''' </summary>
    Private Sub cmbB3_O2_Pm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbB3_O2_Pm.SelectedIndexChanged
        On Error Resume Next
        Select Case cmbB3_O2_Pm.SelectedIndex
            Case 0
                txtB3_o2fldrymin.Text = Format(6, "0.00")
            Case 1
                txtB3_o2fldrymin.Text = Format(15, "0.00")
        End Select
    End Sub

    ''' <summary>
    ''' Both minimum powers depend on the fuel, so they are recomputed here, but only under the
    ''' Analitico_B2 method. The coherence check runs whatever the method.
    ''' </summary>
    Private Sub cmbTipoCombustibile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoCombustibile.SelectedIndexChanged
        On Error Resume Next

        If (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2) Then


            Calcola_Fi_cn_min()
            Calcola_Fi_cn_minW()

        End If

        CheckCoerenzaCombustibile()
    End Sub

    ''' <summary>
    ''' Keeps the W minimum in step with each edit of its source value.
    ''' </summary>
    Private Sub txtB3_ficnW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtB3_ficnW.TextChanged
        On Error Resume Next
        Calcola_Fi_cn_minW()
    End Sub

    ''' <summary>
    ''' Keeps txtB3_ficnmin in step with each edit of txtB3_ficn.
    ''' </summary>
    Private Sub txtB3_ficn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtB3_ficn.TextChanged
        On Error Resume Next
        Calcola_Fi_cn_min()
    End Sub
#End Region

#Region "EVENT HANDLER metodo semplificato"
    ''' <summary>
    ''' Min/max field visibility in the simplified method follows the modulating checkbox.
    ''' </summary>
    Private Sub chkModulante_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkModulante.CheckedChanged
        On Error Resume Next
        PnMinMax_Semplificato_Visibile()
        Return
    End Sub

    ''' <summary>
    ''' The manufacturer-declared base value can be edited only while the box is checked, and the
    ''' base value is refreshed either way.
    ''' </summary>
    Private Sub chkValoreBaseDichiaratoFabbricante_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkValoreBaseDichiaratoFabbricante.CheckedChanged
        On Error Resume Next
        txtValoreBase.Enabled = chkValoreBaseDichiaratoFabbricante.Checked
        AggiornaValoreBase_Semplificato()
    End Sub

    ''' <summary>
    ''' Marks the control modified, then sets the intermediate power to 30% of txtFi_gn_PnW. For
    ''' example, 25 gives 7.50.
    ''' </summary>
    Private Sub butFi_gn_PintW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butFi_gn_PintW.Click
        On Error Resume Next
        FlipModificato(True)
        txtFi_gn_PintW.Text = Format(txtFi_gn_PnW.Text * 0.3, "0.00")
    End Sub

    ''' <summary>
    ''' This handler has no error trap, so any exception from the calculation reaches the caller.
    ''' </summary>
    Private Sub cmbCalcoladeltatwfl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCalcoladeltatwfl.Click
        CalcolaDeltatwfl()
    End Sub

    Private Sub cmbCalcoladeltatwflmin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCalcoladeltatwflmin.Click
        CalcolaDeltatwflMin()
    End Sub

    ''' <summary>
    ''' The temperature field is editable only while its value is imposed.
    ''' </summary>
    Private Sub chkImponi_Teta_a_gn_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImponi_Teta_a_gn.CheckedChanged
        txtTeta_a_gn.Enabled = chkImponi_Teta_a_gn.Checked
    End Sub

    ''' <summary>
    ''' After the modal fuel archive closes, the combo is reloaded with biomass fuels so that any
    ''' additions or edits show up.
    ''' </summary>
    Private Sub pctComb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctComb.Click
        On Error Resume Next
        FlipModificato(True)
        Using frm As New Archivi.frm_Combustibili(cmbTipoCombustibile.Text, progettoCorrente)
            frm.ShowDialog()
            Archivi.clCombustibile.CaricaCombustibiliNellaCombo(cmbTipoCombustibile, Archivi.clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.BIOMASSA)
        End Using
    End Sub
#End Region


    ''' <summary>
    ''' The modified flag is set before the dialog opens, so it stays set even on cancel. The
    ''' generator instance is replaced only when the dialog returns OK.
    ''' </summary>
    Private Sub btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Click
        On Error Resume Next
        FlipModificato(True)
        Using form As New Archivi.frmCircuitoGenerazioneAccumulo(Edificio, progettoCorrente, FolderTemp, istanzaGeneratore)
            If form.ShowDialog = DialogResult.OK Then
                Me.istanzaGeneratore = form.gen_XML
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Same pattern as above, for the air handling unit circuit form, whose result is read from its
    ''' generatore property.
    ''' </summary>
    Private Sub btnCircuitoGeneratoreUTA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCircuitoGeneratoreUTA.Click
        On Error Resume Next
        FlipModificato(True)
        Using form As New Archivi.frmCircuitoGenerazioneUTA(Edificio, progettoCorrente, FolderTemp, istanzaGeneratore)
            If form.ShowDialog = DialogResult.OK Then
                Me.istanzaGeneratore = form.generatore
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The control is marked modified before the archive selection starts.
    ''' </summary>
    Private Sub btnArchivioGeneratori_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioGeneratori.Click
        FlipModificato(True)
        SelezionaGeneratoreDaArchivio()
    End Sub


#Region "Help Pannelli Espandibili"
    ''' <summary>
    ''' Any of the three panels expanding or collapsing triggers a full relayout.
    ''' </summary>
    Private Sub ExpandablePanel_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelArchivio.ExpandedChanged, ExpandablePanelCaratteristiche.ExpandedChanged, ExpandablePanelDettagliSemplificato.ExpandedChanged
        SistemaPannelli()
    End Sub

    ''' <summary>
    ''' Layout is suspended while heights change so the control redraws once. Collapsed panels keep
    ''' their current height.
    ''' </summary>
    Private Sub SistemaPannelli()
        On Error Resume Next

        Me.SuspendLayout()

        If ExpandablePanelArchivio.Expanded Then
            FrameTMandata_Ritorno.Visible = FrameTMandata_Ritorno_Visible
            FrameTACS_B2_B3.Visible = FrameTACS_B2_B3_Visible

            ' The archive panel ends 10 pixels below whichever frame is lowest when visible.
            If FrameTACS_B2_B3_Visible Then
                ExpandablePanelArchivio.Height = FrameTACS_B2_B3.Bottom + 10
            Else
                ExpandablePanelArchivio.Height = FrameTMandata_Ritorno.Bottom + 10
            End If
        End If

        If ExpandablePanelCaratteristiche.Expanded Then
            ' Which button bounds the panel depends on the boolUTA flag of the central that owns
            ' this generator. The panel extends 40 pixels below that button.
            If Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).boolUTA Then
                ExpandablePanelCaratteristiche.Height = btnCircuitoGeneratoreUTA.Bottom + 40
                PanelCaratteristicheGenerali.Height = btnCircuitoGeneratoreUTA.Bottom + 40
            Else
                ExpandablePanelCaratteristiche.Height = btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Bottom + 40
                PanelCaratteristicheGenerali.Height = btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Bottom + 40
            End If
        End If

        If ExpandablePanelDettagliSemplificato.Expanded Then
            ' The height adds the title height to the offset of PanelPnSempW_Eta and the bottom of
            ' Label10.
            ExpandablePanelDettagliSemplificato.Height = ExpandablePanelDettagliSemplificato.TitleHeight + PanelPnSempW_Eta.Top + Label10.Bottom + 10
        End If

        Me.ResumeLayout()

    End Sub
#End Region

#Region "Help Calcolo Pn Semp/inv"

    ''' <summary>
    ''' Runs only when the data listener is not suspended and the lock is engaged. Minimum powers
    ''' are set to 30% of the nominal value. For example, 100 gives 30.
    ''' </summary>
    Private Sub txtFi_gn_Pn_Semp_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFi_gn_Pn_Semp.Changed

        On Error Resume Next
        If dataListener.IsSospeso Then Exit Sub
        If lockPn_Semp.Locked = False Then Exit Sub

        Dim pn As Double = txtFi_gn_Pn_Semp.TextBox.Value
        txtFi_gn_Pn_SempMIN.TextBox.Value = pn / 100.0 * 30
        txtFi_gn_Pn_SempW.TextBox.Value = pn
        txtFi_gn_Pn_SempMINW.TextBox.Value = pn / 100.0 * 30

        ' Generator types 0, 1 and 4 take 70% of the nominal power as intermediate, and the others
        ' take 30%. For example, 100 gives 70 or 30.
        If cmbTipoGeneratore.SelectedIndex = 0 Or cmbTipoGeneratore.SelectedIndex = 1 Or cmbTipoGeneratore.SelectedIndex = 4 Then
            txtFi_gn_Pint_Semp.Value = pn / 100.0 * 70
            txtFi_gn_Pint_SempW.Value = pn / 100.0 * 70
        Else
            txtFi_gn_Pint_Semp.Value = pn / 100.0 * 30
            txtFi_gn_Pint_SempW.Value = pn / 100.0 * 30
        End If

        ' pn is reused for each auxiliary result. NaN or infinite results are written as 0 so the
        ' fields always show a number.
        pn = Calcola_Waux_Pn_Semplificato()
        If Double.IsNaN(pn) Then pn = 0
        If Double.IsInfinity(pn) Then pn = 0
        txtWaux_Pn_Semp.Value = pn

        pn = Calcola_Waux_Pint_Semplificato()
        If Double.IsNaN(pn) Then pn = 0
        If Double.IsInfinity(pn) Then pn = 0
        txtWaux_Pint_Semp.Value = pn

        pn = Calcola_Waux_P0_Semplificato()
        If Double.IsNaN(pn) Then pn = 0
        If Double.IsInfinity(pn) Then pn = 0
        txtWaux_P0_Semp.Value = pn

        ' The base value is refreshed last, after all derived powers are in place.
        AggiornaValoreBase_Semplificato()

    End Sub

    ''' <summary>
    ''' Engaging the lock reruns the derivation from the current nominal power. Releasing it does
    ''' nothing, so manually typed values are kept.
    ''' </summary>
    Private Sub lock_LockChanged(ByVal sender As Object, ByVal lock As Boolean) Handles lockPn_Semp.LockChanged

        On Error Resume Next
        If dataListener.IsSospeso Then Exit Sub
        If lock = False Then Exit Sub
        txtFi_gn_Pn_Semp_Changed(Nothing, EventArgs.Empty)

    End Sub
#End Region

#Region "Polivalente"
    ''' <summary>
    ''' The polivalent type and storage selections are editable only while the polivalent box is
    ''' checked.
    ''' </summary>
    Private Sub chkPolivalente_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPolivalente.CheckedChanged
        lblTipologiaPolivalente.Enabled = chkPolivalente.Checked
        cmbTipologiaPolivalente.Enabled = chkPolivalente.Checked
        cmbAccumuloPolivalente.Enabled = chkPolivalente.Checked
    End Sub

#End Region
End Class
