' Event handlers for the combustion generator editing control. They react to the user's input,
' fill in derived fields, open the fuel, archive and circuit dialogs, and switch the calculation
' method. They share a few pieces of state. The generator being edited is istanzaGeneratore.
' Prospetto31_ACS drives SettaForm and the drop-down width. dataListener.IsSospeso, when set,
' makes most handlers return at once. The lock controls decide whether typing a nominal value
' fills its dependent fields. Most handlers use On Error Resume Next, so a failing statement is
' skipped and the next one runs.
Imports TERMOLOG.specializzazioni.XtraUserControls
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra.Controlli
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.UtilitaGeometria.clDimensioneAngolare
Imports DevComponents.DotNetBar.Controls
Imports TERMOLOG.DatiCalcolo
Imports RensaTra
Imports TERMOLOG.Archivi.ArchiviUI
Imports TERMOLOG.Archivi.UtilitaGeometria
Imports RensaTra.Controlli.LogicalLock
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.clImpianti

Partial Public Class ctrGEN_Combustione
    Inherits System.Windows.Forms.UserControl


    Private Sub txtB3_ficn_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtB3_ficn.TextChanged
        On Error Resume Next



        ' This reacts to the raw TextChanged of txtB3_ficn. The same box's Changed event is
        ' handled separately by txtB3_ficn_Changed, so one edit can run both handlers.
        Calcola_Fi_cn_min()
    End Sub

    ''' <summary>
    ''' Toggling modulation updates which power min/max panels and efficiency fields are visible.
    ''' </summary>
    Private Sub chkModulante_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkModulante.CheckedChanged
        On Error Resume Next

        PnMinMax_Semplificato_Visibile()
        EtaMinMax_Visibile()

    End Sub

    ''' <summary>
    ''' The drop-down width depends on the mode. With Prospetto31_ACS it is fixed at 700. In
    ''' Analitico_B2 it fills the space from the combo to the panel edge, minus 10. For example, a
    ''' panel width of 1200 with the combo at left 150 gives 1040; that is over 1000, so 850 is
    ''' used. A space of 100 or less leaves the width unchanged. With no generator loaded, nothing
    ''' changes.
    ''' </summary>
    Private Sub ctrGEN_Combustione_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        On Error Resume Next

        If Prospetto31_ACS = True Then
            Me.cmbTipoGeneratore.DropDownWidth = 700
        Else
            If Not istanzaGeneratore Is Nothing Then
                Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione
                    Case METODO_DI_CALCOLO.Analitico_B2
                        If PanelNome.Width - 10 - cmbTipoGeneratore.Left > 100 Then
                            Me.cmbTipoGeneratore.DropDownWidth = PanelNome.Width - 10 - cmbTipoGeneratore.Left
                        End If
                        If Me.cmbTipoGeneratore.DropDownWidth > 1000 Then
                            Me.cmbTipoGeneratore.DropDownWidth = 850
                        End If
                    Case METODO_DI_CALCOLO.Semplificato
                        Me.cmbTipoGeneratore.DropDownWidth = Me.cmbTipoGeneratore.Width
                    Case METODO_DI_CALCOLO.Analitico_B3
                        Me.cmbTipoGeneratore.DropDownWidth = Me.cmbTipoGeneratore.Width
                End Select
            End If
        End If
    End Sub

    Private Sub pctComb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctComb.Click
        On Error Resume Next

        ' The fuel dialog opens on the current fuel and project. Only on OK is the fuel list
        ' re-filtered for the generator type and the control marked as modified.
        Using frmcomb As New Archivi.frm_Combustibili(cmbTipoCombustibile.Text, progettoCorrente)
            If frmcomb.ShowDialog = DialogResult.OK Then
                CombustibiliRispettoTipoGeneratore()
                FlipModificato(True)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Unchecking only disables the imposed temperature box; its value stays.
    ''' </summary>
    Private Sub chkImponi_Teta_a_gn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImponi_Teta_a_gn.CheckedChanged

        Me.txtTeta_a_gn.Enabled = chkImponi_Teta_a_gn.Checked

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Click
        On Error Resume Next

        ' The control is flagged as modified before the dialog opens, so it stays flagged even if
        ' the dialog is cancelled.
        Me.FlipModificato(True)

        Using frmCircGen As New frmCircuitoGenerazioneAccumulo(Edificio, progettoCorrente, FolderTemp, istanzaGeneratore)
            If frmCircGen.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' On OK the edited generator is replaced by the object the dialog exposes.
                istanzaGeneratore = frmCircGen.gen_XML
            End If
        End Using
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCircuitoGeneratoreUTA.Click
        On Error Resume Next

        Me.FlipModificato(True)
        Using frmgenUta As New frmCircuitoGenerazioneUTA(Edificio, progettoCorrente, FolderTemp, istanzaGeneratore)
            If frmgenUta.ShowDialog = DialogResult.OK Then
                istanzaGeneratore = frmgenUta.generatore
            End If
        End Using
    End Sub




    Private Sub cmbB2AtmoAriaSoff_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbB2AtmoAriaSoff.SelectedIndexChanged
        On Error Resume Next
        ' Index 0 sets 0.5. Any other index, including -1 for no selection, sets 0.75.
        If Me.cmbB2AtmoAriaSoff.SelectedIndex = 0 Then
            txtP_gn_env.Value = 0.5
        Else
            txtP_gn_env.Value = 0.75
        End If
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArchivioGeneratori.Click
        On Error Resume Next

        Me.FlipModificato(True)
        SelezionaGeneratoreDaArchivio()

    End Sub
    ''' <summary>
    ''' Indexes 0, 1 and 2 map to Analitico_B2, Semplificato and Analitico_B3. Only B2 can turn
    ''' Prospetto31_ACS on: the ACS must be non-centralized, the service heating (H), and the owning
    ''' central's bool31 set. SettaForm then rebuilds the layout for the new state.
    ''' </summary>
    Private Sub cmbMetodoDiCalcolo_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMetodoDiCalcolo.SelectionChangeCommitted
        On Error Resume Next

        Select Case Me.cmbMetodoDiCalcolo.SelectedIndex
            Case 0
                Me.istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = METODO_DI_CALCOLO.Analitico_B2
                Prospetto31_ACS = (Not Edificio.CENTRALIZZATO_ACS) And istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H And Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).bool31
            Case 1
                Me.istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = METODO_DI_CALCOLO.Semplificato
                Prospetto31_ACS = False
            Case 2
                Me.istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = METODO_DI_CALCOLO.Analitico_B3
                Prospetto31_ACS = False
        End Select

        SettaForm()
    End Sub

    Private Sub chk31_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk31.CheckedChanged
        On Error Resume Next

        ' While the data listener is suspended, the checkbox change is ignored and nothing is
        ' written back.
        If dataListener.IsSospeso Then Exit Sub

        ' The flag is stored on the owning central, not on the generator, so every generator of
        ' that central sees it.
        Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).bool31 = chk31.Checked
        ' Prospetto31_ACS is recomputed only for heating generators; other services keep their
        ' current value.
        If Me.istanzaGeneratore.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
            Prospetto31_ACS = False
            If Not Edificio.CENTRALIZZATO_ACS AndAlso Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza) IsNot Nothing AndAlso Edificio.CentraliTermiche.Find(istanzaGeneratore.GUID_appartenenza).bool31 Then
                Prospetto31_ACS = True
            End If
        End If

        SettaForm()

        ' A visible, checked box forces method index 0 (Analitico B2) and locks the combo. Setting
        ' SelectedIndex in code does not raise SelectionChangeCommitted, so the handler above is
        ' not run by this line.
        If chk31.Visible = True AndAlso chk31.Checked Then
            cmbMetodoDiCalcolo.SelectedIndex = 0
            cmbMetodoDiCalcolo.Enabled = False
        Else
            cmbMetodoDiCalcolo.Enabled = True
        End If

    End Sub
    ''' <summary>
    ''' All eight expandable panels share this handler; any expand or collapse re-lays out the
    ''' panels.
    ''' </summary>
    Private Sub ExpandablePanelCaratteristicheGenerali_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) _
        Handles ExpandablePanelCaratteristicheGenerali.ExpandedChanged,
        ExpandablePanelPotenzaNominale.ExpandedChanged,
        ExpandablePanelPotenzaIntermedia.ExpandedChanged,
        ExpandablePanelPotenzeAusiliari.ExpandedChanged,
        ExpandablePanelRendimentiCondensazione.ExpandedChanged,
        ExpandablePanelDettagliTecnici.ExpandedChanged,
        ExpandablePanelInstallazione.ExpandedChanged,
        ExpandablePanelProspetto31.ExpandedChanged
        SistemaPannelli()
    End Sub

    Private Sub cmbCENED2_FunzionamentoFiamma_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCENED2_FunzionamentoFiamma.SelectedIndexChanged
        On Error Resume Next

        ' Index 0 means non-modulating flame. Any other index checks chkModulante, which fires its
        ' own handler.
        chkModulante.Checked = cmbCENED2_FunzionamentoFiamma.SelectedIndex <> 0

    End Sub

    Private Sub txtFi_gn_Pn_Semp_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFi_gn_Pn_Semp.Changed
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        ' Derived fields are filled only while the lock is engaged; unlocked, the user edits them
        ' by hand.
        If lockPn_Semp.Locked = False Then Exit Sub


        Dim val As Double = txtFi_gn_Pn_Semp.TextBox.Value

        ' The minimum is 30% of nominal, e.g. 24 becomes 7.2.
        txtFi_gn_Pn_SempMIN.TextBox.Value = val / 100 * 30
        txtFi_gn_Pn_SempW.TextBox.Value = val
        txtFi_gn_Pn_SempMINW.TextBox.Value = val / 100 * 30
        ' The value is val/1000*2+100, e.g. 24 gives 100.048.
        txtWgn_Po_Semp.Value = val / 1000 * (2) + 100
        val = Calcola_Waux_pn_Semplificato()
        ' A NaN or infinite result from the calculation is stored as 0 rather than shown.
        If Double.IsNaN(val) Then val = 0
        If Double.IsInfinity(val) Then val = 0
        txtWaux_Pn_Semp.Value = val
    End Sub

    Private Sub txtB3_ficn_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtB3_ficn.Changed
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        If lockB3_ficn.Locked = False Then Exit Sub


        Dim val As Double = txtB3_ficn.TextBox.Value

        ' The minimum is 30% of nominal, and the reference value equals the nominal. The three
        ' calculations run only after these boxes are filled. Each result falls back to 0 if NaN
        ' or infinite.
        txtB3_ficnmin.Value = val / 100 * 30
        txtB3_firef.Value = val
        txtB3_ficnW.TextBox.Value = val
        txtB3_ficnminW.Value = val / 100 * 30
        txtB3_firefW.Value = val
        val = Calcola_wbr()
        If Double.IsNaN(val) Then val = 0
        If Double.IsInfinity(val) Then val = 0
        txtB3_wbr.Value = val
        val = Calcola_wbr_min()
        If Double.IsNaN(val) Then val = 0
        If Double.IsInfinity(val) Then val = 0
        txtB3_wbrmin.Value = val
        val = Calcola_waf()
        If Double.IsNaN(val) Then val = 0
        If Double.IsInfinity(val) Then val = 0
        txtB3_waf.Value = val
    End Sub

    Private Sub txtB3_Eta30_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtB3_Eta30.Changed
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        If lockB3_Eta.Locked = False Then Exit Sub


        Dim val As Double = txtB3_Eta30.TextBox.Value

        ' The threshold is strict: 1.08 gives 5, while exactly 1.06 gives 20.
        If val > 1.06 Then
            txtB3_deltatwflmin.Value = 5
        Else
            txtB3_deltatwflmin.Value = 20
        End If
    End Sub

    Private Sub txtB3_Eta100_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtB3_Eta100.Changed
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        If lockB3_Eta.Locked = False Then Exit Sub

        Dim val As Double = txtB3_Eta100.TextBox.Value

        ' The threshold is strict: 1.03 gives 20, while 1.02 gives 60.
        If val > 1.02 Then
            txtB3_deltatwfl.Value = 20
        Else
            txtB3_deltatwfl.Value = 60
        End If
    End Sub

    Private Sub txtFi_gn_Pn_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFi_gn_Pn.Changed
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        If lockPn.Locked = False Then Exit Sub


        Dim val As Double = txtFi_gn_Pn.TextBox.Value

        ' The W copy mirrors the nominal value. Efficiency and auxiliary power are then computed
        ' in order for nominal, intermediate (30% of nominal) and zero load.
        txtFi_gn_PnW.TextBox.Value = val

        txtEta_gn_Pn.Value = Calcola_Eta_gn_Pn()

        txtW_aux_Pn.Value = Calcola_W_aux_Pn()

        txtFi_gn_Pint.Value = val / 100 * 30
        txtFi_gn_PintW.Value = val / 100 * 30
        txtEta_gn_Pint.Value = Calcola_Eta_gn_Pint()

        txtW_aux_Pint.Value = Calcola_W_aux_Pint()

        txtFi_gn_l_Po.Value = Calcola_Fi_gn_l_Po()

        txtW_aux_Po.Value = Calcola_W_aux_Po()

    End Sub

    ''' <summary>
    ''' When a lock is engaged, this re-runs the matching fill handler so the derived fields catch
    ''' up with the current value. Releasing a lock does nothing. The handlers are called with a
    ''' Nothing sender, which they do not read.
    ''' </summary>
    Private Sub lock_LockChanged(ByVal sender As Object, ByVal lock As Boolean) _
         Handles lockPn_Semp.LockChanged,
                  lockB3_ficn.LockChanged,
                  lockB3_Eta.LockChanged,
                  lockPn.LockChanged
        On Error Resume Next

        If dataListener.IsSospeso Then Exit Sub

        If lock = False Then Exit Sub

        ' Select Case True runs the first case whose test is true, i.e. the lock that raised the
        ' event. The B3 efficiency lock refreshes both the 30% and 100% temperature differences.
        Select Case True
            Case sender Is lockPn_Semp
                txtFi_gn_Pn_Semp_Changed(Nothing, EventArgs.Empty)
            Case sender Is lockPn
                txtFi_gn_Pn_Changed(Nothing, EventArgs.Empty)
            Case sender Is lockB3_ficn
                txtB3_ficn_Changed(Nothing, EventArgs.Empty)
            Case sender Is lockB3_Eta
                txtB3_Eta30_Changed(Nothing, EventArgs.Empty)
                txtB3_Eta100_Changed(Nothing, EventArgs.Empty)
        End Select

    End Sub

    Private Sub lockPn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lockPn.CheckedChanged
    End Sub

    ''' <summary>
    ''' A change in this panel's visibility shifts the layout, so the panels are re-arranged.
    ''' </summary>
    Private Sub PanelPnCasiPrioritaACS_SEMP_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PanelPnCasiPrioritaACS_SEMP.VisibleChanged
        SistemaPannelli()
    End Sub

    Private Sub cmbF2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbF2.SelectedIndexChanged
        On Error Resume Next

        ' The flag lets code set the combo without pushing the value onto the location field.
        If ignoraEventoChangedCombo Then Exit Sub

        ' Index 0 (inside) maps to location index 0, and index 1 (outside) maps to location index
        ' 2. Other indexes leave the location unchanged.
        Select Case cmbF2.SelectedIndex
            Case 0 'Interno al Volume Protetto
                CtrGEN_DatiAggiuntiviDocumenti1.cmbUbicazione.SelectedIndex = 0
            Case 1 'Esterno al Volume Protetto
                CtrGEN_DatiAggiuntiviDocumenti1.cmbUbicazione.SelectedIndex = 2
        End Select


    End Sub

    Private Sub PanelPnSempMinMax_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelPnSempMinMax.Paint
    End Sub

End Class
