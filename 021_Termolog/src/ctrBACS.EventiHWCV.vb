' Keeps the class labels on this user control in step with its option combo boxes, and lets check
' boxes switch single combo boxes on or off. The controls fall into groups by prefix: H, W, C and
' V. For H, W and C, a SelectedIndexChanged handler turns the chosen index into a value of the
' matching BACS_H, BACS_W or BACS_C enum. It passes that value to the group's ToClasse function
' and shows the result as text in the paired label. The CheckedChanged handlers for W, C and V
' copy each box's Checked state into the Enabled state of its paired combo. A combo with no
' selection, or one disabled when its selection changes, shows an empty label.
Imports Termolog.Archivi.BACS

Partial Public Class ctrBACS
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One handler is wired through Handles to all eleven H combo boxes. Identity of the sender
    ''' picks which label is rewritten, so adding a combo means adding it both to this Handles list
    ''' and to the Select below.
    ''' </summary>
    Private Sub cmbH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbH_ControlloEmissione.SelectedIndexChanged, cmbH_ControlloTABS.SelectedIndexChanged, _
                                                                                        cmbH_RegolazioneAcqua.SelectedIndexChanged, cmbH_ControlloCircolazione.SelectedIndexChanged, cmbH_DistribuzioneBilanciamento.SelectedIndexChanged, _
                                                                                        cmbH_ControlloIntermittente.SelectedIndexChanged, cmbH_GenerazioneCaldaie.SelectedIndexChanged, cmbH_GenerazionePDC.SelectedIndexChanged, _
                                                                                        cmbH_GenerazioneUnita.SelectedIndexChanged, cmbH_GestioneSequenziale.SelectedIndexChanged, cmbH_TES.SelectedIndexChanged

        ' Any exception is swallowed and execution continues with the next statement. This covers
        ' a failed cast or a mapping function throwing for an unexpected value. If the failure
        ' happens while the label text is being computed, the assignment never runs and the label
        ' keeps its previous text.
        On Error Resume Next
        ' The cast assumes every wired sender is a ComboBoxEx. The raw sender is still used below,
        ' because the branches compare object references.
        Dim ctrl As DevComponents.DotNetBar.Controls.ComboBoxEx : ctrl = CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx)

        ' Select Case True runs the first Case whose expression is True, which is the branch whose
        ' control is the very object that raised the event. A sender matching no branch changes
        ' nothing.
        Select Case True
            Case sender Is cmbH_ControlloEmissione
                ' Every branch follows the same rule. SelectedIndex -1 (nothing chosen) or a
                ' disabled combo clears the label. Otherwise the index is cast straight to the
                ' enum, so the item order in the combo must line up with the enum's numeric
                ' values. For example, choosing the third item (index 2) passes the member whose
                ' value is 2. This mapping also receives chkH_inerzia.Checked, so the same index
                ' can yield a different class depending on that box.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseControlloEmissione.Text = String.Empty Else lblH_ClasseControlloEmissione.Text = BACS_H.CONTROLLO_EMISSIONE_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_CONTROLLO_EMISSIONE_H), chkH_inerzia.Checked).ToString
            Case sender Is cmbH_ControlloTABS
                ' No extra flag here: the class depends on the selected index alone.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseControlloTABS.Text = String.Empty Else lblH_ClasseControlloTABS.Text = BACS_H.CONTROLLO_EMISSIONE_TABS_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_CONTROLLO_EMISSIONE_TABS_H)).ToString
            Case sender Is cmbH_RegolazioneAcqua
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseRegolazioneAcqua.Text = String.Empty Else lblH_ClasseRegolazioneAcqua.Text = BACS_H.REGOLAZIONE_T_ACQUA_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_REGOLAZIONE_T_ACQUA_H)).ToString
            Case sender Is cmbH_ControlloCircolazione
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseControlloCircolazione.Text = String.Empty Else lblH_ClasseControlloCircolazione.Text = BACS_H.CONTROLLO_POMPE_CIRCOLAZIONE_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_CONTROLLO_POMPE_CIRCOLAZIONE_H)).ToString
            Case sender Is cmbH_DistribuzioneBilanciamento
                ' The balancing mapping also receives chkResidenziale.Checked. The C balancing
                ' branch reads the same check box, so both groups use one setting.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseDistribuzioneBilanciamento.Text = String.Empty Else lblH_ClasseDistribuzioneBilanciamento.Text = BACS_H.DISTRIBUZIONE_BILANCIAMENTO_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_DISTRIBUZIONE_BILANCIAMENTO), chkResidenziale.Checked).ToString
            Case sender Is cmbH_ControlloIntermittente
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseControlloIntermittente.Text = String.Empty Else lblH_ClasseControlloIntermittente.Text = BACS_H.CONTROLLO_INTERMITTENTE_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_CONTROLLO_INTERMITTENTE_H)).ToString
            Case sender Is cmbH_GenerazioneCaldaie
                ' The generation branches (boilers, heat pumps, units) each cast to their own
                ' enum. Those enum names carry no _H suffix, unlike most others in this group.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseGenerazioneCaldaie.Text = String.Empty Else lblH_ClasseGenerazioneCaldaie.Text = BACS_H.GENERAZIONE_CALDAIE_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_GENERAZIONE_CALDAIE)).ToString
            Case sender Is cmbH_GenerazionePDC
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseGenerazionePDC.Text = String.Empty Else lblH_ClasseGenerazionePDC.Text = BACS_H.GENERAZIONE_PDC_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_GENERAZIONE_PDC)).ToString
            Case sender Is cmbH_GenerazioneUnita
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseGenerazioneUnita.Text = String.Empty Else lblH_ClasseGenerazioneUnita.Text = BACS_H.GENERAZIONE_UNITA_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_GENERAZIONE_UNITA)).ToString
            Case sender Is cmbH_GestioneSequenziale
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseGestioneSequenziale.Text = String.Empty Else lblH_ClasseGestioneSequenziale.Text = BACS_H.GESTIONE_GENERATORI_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_GESTIONE_GENERATORI_H)).ToString
            Case sender Is cmbH_TES
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblH_ClasseTES.Text = String.Empty Else lblH_ClasseTES.Text = BACS_H.CONTROLLO_TES_ToClasse(CType(ctrl.SelectedIndex, BACS_H.E_CONTROLLO_TES)).ToString
        End Select
        ' Clears only the local reference; the combo itself is not affected.
        ctrl = Nothing
    End Sub

    ''' <summary>
    ''' Handles the four W check boxes. Each box controls exactly one W combo.
    ''' </summary>
    Private Sub chkW_CheckedChanged(sender As Object, e As EventArgs) Handles chkW_ControlloCircolazione.CheckedChanged, chkW_ControlloPDC.CheckedChanged, _
                                                                                chkW_ControlloGeneratore.CheckedChanged, chkW_ControlloCollettore.CheckedChanged

        On Error Resume Next
        Dim ctrl As DevComponents.DotNetBar.Controls.CheckBoxX : ctrl = CType(sender, DevComponents.DotNetBar.Controls.CheckBoxX)

        ' Enabled mirrors Checked: ticking a box enables its combo, and unticking disables it.
        ' Only Enabled is written here; the selection and the class label are left as they are.
        Select Case True
            Case sender Is chkW_ControlloPDC : cmbW_ControlloPDC.Enabled = ctrl.Checked
            Case sender Is chkW_ControlloGeneratore : cmbW_ControlloGeneratore.Enabled = ctrl.Checked
            Case sender Is chkW_ControlloCollettore : cmbW_ControlloCollettore.Enabled = ctrl.Checked
            Case sender Is chkW_ControlloCircolazione : cmbW_ControlloCircolazione.Enabled = ctrl.Checked
        End Select
        ctrl = Nothing
    End Sub

    ''' <summary>
    ''' W counterpart of the H handler, using the BACS_W enums and mappings. None of these four
    ''' mappings takes an extra flag.
    ''' </summary>
    Private Sub cmbW_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbW_ControlloPDC.SelectedIndexChanged, cmbW_ControlloGeneratore.SelectedIndexChanged, _
                                                                                     cmbW_ControlloCollettore.SelectedIndexChanged, cmbW_ControlloCircolazione.SelectedIndexChanged

        On Error Resume Next
        ' Same cast assumption as the H handler; the Select still matches on the sender reference.
        Dim ctrl As DevComponents.DotNetBar.Controls.ComboBoxEx : ctrl = CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx)

        Select Case True
            Case sender Is cmbW_ControlloPDC
                ' Same rule as the H branches: an empty label for no selection or a disabled
                ' combo. Otherwise the index is cast to the BACS_W enum, so item order must follow
                ' that enum's numeric values.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblW_ClasseControlloPDC.Text = String.Empty Else lblW_ClasseControlloPDC.Text = BACS_W.CONTROLLO_T_PDC_ToClasse(CType(ctrl.SelectedIndex, BACS_W.E_CONTROLLO_T_PDC)).ToString
            Case sender Is cmbW_ControlloGeneratore
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblW_ClasseControlloGeneratore.Text = String.Empty Else lblW_ClasseControlloGeneratore.Text = BACS_W.CONTROLLO_T_GENERATORE_ToClasse(CType(ctrl.SelectedIndex, BACS_W.E_CONTROLLO_T_GENERATORE)).ToString
            Case sender Is cmbW_ControlloCollettore
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblW_ClasseControlloCollettore.Text = String.Empty Else lblW_ClasseControlloCollettore.Text = BACS_W.CONTROLLO_T_COLLETTORE_ToClasse(CType(ctrl.SelectedIndex, BACS_W.E_CONTROLLO_T_COLLETTORE)).ToString
            Case sender Is cmbW_ControlloCircolazione
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblW_ClasseControlloCircolazione.Text = String.Empty Else lblW_ClasseControlloCircolazione.Text = BACS_W.CONTROLLO_POMPE_CIRCOLAZIONE_ToClasse(CType(ctrl.SelectedIndex, BACS_W.E_CONTROLLO_POMPE_CIRCOLAZIONE_W)).ToString
        End Select
        ctrl = Nothing
    End Sub

    ''' <summary>
    ''' Handles the ten C check boxes. Each one gates the C combo of the same suffix.
    ''' </summary>
    Private Sub chkC_CheckedChanged(sender As Object, e As EventArgs) Handles chkC_ControlloEmissione.CheckedChanged, chkC_ControlloTABS.CheckedChanged, _
                                                                               chkC_RegolazioneAcqua.CheckedChanged, chkC_ControlloDistribuzione.CheckedChanged, chkC_DistribuzioneBilanciamento.CheckedChanged, _
                                                                               chkC_ControlloIntermittente.CheckedChanged, chkC_Interlock.CheckedChanged, chkC_ControlloGeneratori.CheckedChanged, _
                                                                               chkC_GestioneSequenziale.CheckedChanged, chkC_TES.CheckedChanged

        On Error Resume Next
        Dim ctrl As DevComponents.DotNetBar.Controls.CheckBoxX : ctrl = CType(sender, DevComponents.DotNetBar.Controls.CheckBoxX)

        ' Each branch copies Checked into Enabled for one combo, so the C combos start usable or
        ' not according to their boxes' state. Selections and labels are left unchanged.
        Select Case True
            Case sender Is chkC_ControlloEmissione : cmbC_ControlloEmissione.Enabled = ctrl.Checked
            Case sender Is chkC_ControlloTABS : cmbC_ControlloTABS.Enabled = ctrl.Checked
            Case sender Is chkC_RegolazioneAcqua : cmbC_RegolazioneAcqua.Enabled = ctrl.Checked
            Case sender Is chkC_ControlloDistribuzione : cmbC_ControlloDistribuzione.Enabled = ctrl.Checked
            Case sender Is chkC_DistribuzioneBilanciamento : cmbC_DistribuzioneBilanciamento.Enabled = ctrl.Checked
            Case sender Is chkC_ControlloIntermittente : cmbC_ControlloIntermittente.Enabled = ctrl.Checked
            Case sender Is chkC_Interlock : cmbC_Interlock.Enabled = ctrl.Checked
            Case sender Is chkC_ControlloGeneratori : cmbC_ControlloGeneratori.Enabled = ctrl.Checked
            Case sender Is chkC_GestioneSequenziale : cmbC_GestioneSequenziale.Enabled = ctrl.Checked
            Case sender Is chkC_TES : cmbC_TES.Enabled = ctrl.Checked
        End Select
        ctrl = Nothing
    End Sub

    ''' <summary>
    ''' C counterpart of the H handler over ten combos. It shares emission, TABS, water regulation,
    ''' intermittent control, sequencing and TES branches with H. It replaces H's circulation and
    ''' generation branches with distribution, interlock and generator-control branches.
    ''' </summary>
    Private Sub cmbC_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbC_ControlloEmissione.SelectedIndexChanged, cmbC_ControlloTABS.SelectedIndexChanged, _
                                                                                    cmbC_RegolazioneAcqua.SelectedIndexChanged, cmbC_ControlloDistribuzione.SelectedIndexChanged, cmbC_DistribuzioneBilanciamento.SelectedIndexChanged, _
                                                                                    cmbC_ControlloIntermittente.SelectedIndexChanged, cmbC_Interlock.SelectedIndexChanged, cmbC_ControlloGeneratori.SelectedIndexChanged, _
                                                                                    cmbC_GestioneSequenziale.SelectedIndexChanged, cmbC_TES.SelectedIndexChanged

        On Error Resume Next
        ' A sender that is not a ComboBoxEx would fail here. Under Resume Next, ctrl is then left
        ' as Nothing and the branch's reads of it fail too, so nothing is written.
        Dim ctrl As DevComponents.DotNetBar.Controls.ComboBoxEx : ctrl = CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx)

        Select Case True
            Case sender Is cmbC_ControlloEmissione
                ' Uses chkC_inerzia rather than the H group's box, so each group's emission class
                ' follows its own setting.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseControlloEmissione.Text = String.Empty Else lblC_ClasseControlloEmissione.Text = BACS_C.CONTROLLO_EMISSIONE_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_CONTROLLO_EMISSIONE_C), chkC_inerzia.Checked).ToString
            Case sender Is cmbC_ControlloTABS
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseControlloTABS.Text = String.Empty Else lblC_ClasseControlloTABS.Text = BACS_C.CONTROLLO_EMISSIONE_TABS_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_CONTROLLO_EMISSIONE_TABS_C)).ToString
            Case sender Is cmbC_RegolazioneAcqua
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseRegolazioneAcqua.Text = String.Empty Else lblC_ClasseRegolazioneAcqua.Text = BACS_C.REGOLAZIONE_T_ACQUA_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_REGOLAZIONE_T_ACQUA_C)).ToString
            Case sender Is cmbC_ControlloDistribuzione
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseControlloDistribuzione.Text = String.Empty Else lblC_ClasseControlloDistribuzione.Text = BACS_C.CONTROLLO_POMPE_DISTRIBUZIONE_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_CONTROLLO_POMPE_DISTRIBUZIONE)).ToString
            Case sender Is cmbC_DistribuzioneBilanciamento
                ' Reads the same chkResidenziale box as the H balancing branch, passing its
                ' Checked state as the second argument.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseDistribuzioneBilanciamento.Text = String.Empty Else lblC_ClasseDistribuzioneBilanciamento.Text = BACS_C.DISTRIBUZIONE_BILANCIAMENTO_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_DISTRIBUZIONE_BILANCIAMENTO_C), chkResidenziale.Checked).ToString
            Case sender Is cmbC_ControlloIntermittente
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseControlloIntermittente.Text = String.Empty Else lblC_ClasseControlloIntermittente.Text = BACS_C.CONTROLLO_INTERMITTENTE_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_CONTROLLO_INTERMITTENTE_C)).ToString
            Case sender Is cmbC_Interlock
                ' The interlock mapping receives only the cast index. As everywhere, a disabled
                ' combo empties the label even when an item is selected.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseInterlock.Text = String.Empty Else lblC_ClasseInterlock.Text = BACS_C.INTERLOCK_SISTEMI_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_INTERLOCK_SISTEMI)).ToString
            Case sender Is cmbC_ControlloGeneratori
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseControlloGeneratori.Text = String.Empty Else lblC_ClasseControlloGeneratori.Text = BACS_C.CONTOLLO_GENERATORI_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_CONTOLLO_GENERATORI)).ToString
            Case sender Is cmbC_GestioneSequenziale
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseGestioneSequenziale.Text = String.Empty Else lblC_ClasseGestioneSequenziale.Text = BACS_C.GESTIONE_GENERATORI_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_GESTIONE_GENERATORI_C)).ToString
            Case sender Is cmbC_TES
                ' Last C branch. A sender outside these ten matches nothing and leaves every label
                ' untouched.
                If ctrl.SelectedIndex < 0 OrElse Not ctrl.Enabled Then lblC_ClasseTES.Text = String.Empty Else lblC_ClasseTES.Text = BACS_C.CONTROLLO_TES_ToClasse(CType(ctrl.SelectedIndex, BACS_C.E_CONTROLLO_TES_C)).ToString
        End Select
        ctrl = Nothing
    End Sub

    ''' <summary>
    ''' Handles the ten V check boxes. As with W and C, each box controls one combo of the same
    ''' suffix.
    ''' </summary>
    Private Sub chkV_CheckedChanged(sender As Object, e As EventArgs) Handles chkV_Portata.CheckedChanged, chkV_Tuttaria.CheckedChanged, chkV_Misto.CheckedChanged, _
                                                                              chkV_PortataEsterna.CheckedChanged, chkV_Uta.CheckedChanged, chkV_Antighiaccio.CheckedChanged, chkV_Recuperatore.CheckedChanged, _
                                                                              chkV_Freecooling.CheckedChanged, chkV_Taria.CheckedChanged, chkV_Umidita.CheckedChanged

        On Error Resume Next
        Dim ctrl As DevComponents.DotNetBar.Controls.CheckBoxX : ctrl = CType(sender, DevComponents.DotNetBar.Controls.CheckBoxX)

        ' Enabled follows Checked for the matching V combo. This handler touches no label, and no
        ' BACS mapping is called for the V group here.
        Select Case True
            Case sender Is chkV_Portata : cmbV_Portata.Enabled = ctrl.Checked
            Case sender Is chkV_Tuttaria : cmbV_Tuttaria.Enabled = ctrl.Checked
            Case sender Is chkV_Misto : cmbV_Misto.Enabled = ctrl.Checked
            Case sender Is chkV_PortataEsterna : cmbV_PortataEsterna.Enabled = ctrl.Checked
            Case sender Is chkV_Uta : cmbV_Uta.Enabled = ctrl.Checked
            Case sender Is chkV_Antighiaccio : cmbV_Antighiaccio.Enabled = ctrl.Checked
            Case sender Is chkV_Recuperatore : cmbV_Recuperatore.Enabled = ctrl.Checked
            Case sender Is chkV_Freecooling : cmbV_Freecooling.Enabled = ctrl.Checked
            Case sender Is chkV_Taria : cmbV_Taria.Enabled = ctrl.Checked
            ' Last branch; a sender outside the ten listed boxes leaves every combo's Enabled
            ' state unchanged.
            Case sender Is chkV_Umidita : cmbV_Umidita.Enabled = ctrl.Checked
        End Select
        ctrl = Nothing
    End Sub
End Class
