' Handles the window form's events for three areas: the list of schedulings, the sub-panels and
' dividers of the frame geometry, and the glass, transmittance and mobile shading fields.
' Scheduling handlers edit the pSchedTot collection and keep lstSchedule in step with it. Geometry
' handlers show or hide their fields, fill in defaults and then call
' DaFormAIstanza_e_Calcola_Geometria. Transmittance and shading handlers push values into
' istanzaFinestra or CtrFinestraSchermature1 and copy results into the schedule fields. Most paths
' set pModificato, and with Option Compare Text every string comparison below, including the Tag =
' "A" guards and the combo name search, ignores case.
Option Compare Text
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    Private Sub btnScheduleElimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScheduleElimina.Click
        ' With On Error Resume Next, a failing line is skipped and the handler carries on to the
        ' next one.
        On Error Resume Next
        If lstSchedule.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Seleziona_uno_scheduling, 64, My.Resources.Attenzione)
            Exit Sub
        End If
        ' The item's Tag is converted to the position of its scheduling in pSchedTot, and RemoveAt
        ' uses that position.
        Dim Indice As Integer = lstSchedule.SelectedItems(0).Tag
        pSchedTot.RemoveAt(Indice)
        ' After RemoveAt, every later entry in pSchedTot moves down one place, so the list is
        ' rebuilt from the collection before any item is read again; the first remaining item is
        ' then selected.
        Call Schedule_MostraTutti()
        If lstSchedule.Items.Count > 0 Then
            lstSchedule.Items(0).Selected = True
        End If
        pModificato = True
    End Sub

    Private Sub btnScheduleDuplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScheduleDuplica.Click
        On Error Resume Next
        If lstSchedule.SelectedItems.Count = 0 Then
            MsgBox(My.Resources.Seleziona_uno_scheduling, 64, My.Resources.Attenzione)
            Exit Sub
        End If
        Dim Indice As Integer = lstSchedule.SelectedItems(0).Tag
        ' Takes a clone of the selected scheduling and gives it a new GUID, so the copy can be
        ' told apart from its source before it is appended at the end of pSchedTot.
        Dim NewScheduling As clScheduling = pSchedTot.Item(Indice).Clone
        Dim newguid As String
        newguid = Guid.NewGuid().ToString
        NewScheduling.GUID = newguid
        pSchedTot.Add(NewScheduling)
        Call Schedule_MostraTutti()
        ' The copy is found again by its GUID used as the item key. If no item carries that key,
        ' indexing (0) fails, the selection is skipped under On Error Resume Next, and the form is
        ' still flagged as modified.
        lstSchedule.Items.Find(newguid, True)(0).Selected = True
        pModificato = True
    End Sub

    Private Sub txtSchedule_Nome_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSchedule_Nome.TextChanged
        On Error Resume Next
        If lstSchedule.SelectedItems.Count > 0 Then
            ' Only the displayed name of the selected item follows the text box; pSchedTot is not
            ' touched here.
            lstSchedule.SelectedItems(0).Text = txtSchedule_Nome.Text
        End If
    End Sub

    Private Sub lstSchedule_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSchedule.SelectedIndexChanged
        ' The bottom panel can be used only while some scheduling is selected.
        PanelSchedule_SchermatureBottom.Enabled = lstSchedule.SelectedItems.Count > 0
    End Sub

    Private Sub chkTau_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTau.CheckedChanged
        ' When chkTau is checked, both tau fields are locked and CalcolaTau(True) is called;
        ' unchecking only unlocks them and does not recompute.
        txtSchedule_TauON.Enabled = Not chkTau.Checked
        txtSchedule_TauOFF.Enabled = Not chkTau.Checked
        If chkTau.Checked Then
            CalcolaTau(True)
        End If
    End Sub

    Private Sub cmbSchedule_ControlloSchermature_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSchedule_ControlloSchermature.SelectedIndexChanged
        On Error Resume Next
        ' The combo position is used directly as the E_TIPO_CONTROLLO value, so the order of the
        ' combo items must match the enum.
        Dim TipoControllo As clSchedulingCalcolo.E_TIPO_CONTROLLO = cmbSchedule_ControlloSchermature.SelectedIndex

        ' The threshold panel is enabled only for control type 5.
        PanelSchedule_Soglia.Enabled = (TipoControllo = 5)

        ' HideRows.SetRange(1, 1, ...) gets True for every control type except 0.
        gridSchedule.HideRows.SetRange(1, 1, TipoControllo <> 0)
        ' Types 1 and 2 reset the thresholds to 200/300 with shift 1, and types 3 and 4 reset them
        ' to 200/200 with shift 2. Types 0 and 5 keep whatever values were typed.
        Select Case TipoControllo
            Case 1, 2
                txtISoglia_min.Text = 200 : txtISoglia_max.Text = 300 : txtTimeShift.Text = 1
            Case 3, 4
                txtISoglia_min.Text = 200 : txtISoglia_max.Text = 200 : txtTimeShift.Text = 2
        End Select
        Griglia.SettaHGriglia(gridSchedule, True, -1)
    End Sub

    Private Sub dataStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataStart.ValueChanged
        On Error Resume Next
        ' Both dates are written whichever picker changed, so subitem 1 (start) and subitem 2
        ' (end) always reflect both pickers together.
        If lstSchedule.SelectedItems.Count > 0 Then
            lstSchedule.SelectedItems(0).SubItems(1).Text = dataStart.Text
            lstSchedule.SelectedItems(0).SubItems(2).Text = dataEnd.Text
        End If
    End Sub

    Private Sub dataEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dataEnd.ValueChanged
        On Error Resume Next
        If lstSchedule.SelectedItems.Count > 0 Then
            lstSchedule.SelectedItems(0).SubItems(1).Text = dataStart.Text
            lstSchedule.SelectedItems(0).SubItems(2).Text = dataEnd.Text
        End If
    End Sub

    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem1.Click
        ' The numbers are turned into text with the current culture, so the decimal separator
        ' shown follows the system settings. This preset differs from ButtonItem2 only in txthci
        ' (2.5 against 5).
        txthre.Text = 4.14
        txthri.Text = 5.13
        txthce.Text = 20
        txthci.Text = 2.5
    End Sub

    Private Sub ButtonItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItem2.Click
        ' Same preset as ButtonItem1 except that txthci is 5.
        txthre.Text = 4.14
        txthri.Text = 5.13
        txthce.Text = 20
        txthci.Text = 5
    End Sub

    Private Sub chkSopraluce_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSopraluce.CheckedChanged
        On Error Resume Next
        ' Layout is suspended so the many visibility changes trigger a single relayout at
        ' ResumeLayout.
        TableLayoutPanel1.SuspendLayout()
        If chkSopraluce.Checked Then
            chkSopraluceOpaco.Visible = True
            txtAltezzaSopraluce.Visible = True
            lblFormaSopraluce.Visible = True
            cmbFormaSopraluce.Visible = True
            lblAltezzaSopraluce.Visible = True
            lblUMAltezzaSopraluce.Visible = True
            ' The text is compared as a number, so an empty or zero height becomes 30 when the
            ' upper panel is switched on.
            If txtAltezzaSopraluce.Text <= 0 Then txtAltezzaSopraluce.Text = "30"
        Else
            chkSopraluceOpaco.Visible = False
            ' Unchecking the opaque box raises its own CheckedChanged handler if it was checked.
            ' That handler zeroes lambda and thickness and recomputes geometry before this handler
            ' continues.
            chkSopraluceOpaco.Checked = False
            cmbFormaSopraluce.Visible = False
            cmbFormaSopraluce.SelectedIndex = 0
            lblFormaSopraluce.Visible = False
            txtAltezzaSopraluce.Visible = False
            lblAltezzaSopraluce.Visible = False
            lblUMAltezzaSopraluce.Visible = False
            lblLambdaSopraluce.Visible = False
            txtLambdaSopraluce.Visible = False
            lblUMLambdaSopraluce.Visible = False
            lblSpessoreSopraluce.Visible = False
            txtSpessoreSopraluce.Visible = False
            lblUMSpessoreSopraluce.Visible = False

            ' A height of "0" marks the upper panel as absent for the geometry calculation that
            ' follows.
            txtAltezzaSopraluce.Text = "0"
        End If
        TableLayoutPanel1.ResumeLayout()
        ' The flag passed is True only when LinkLabelPrimoSecondo_GEOMETRIA.Tag equals 1. The same
        ' expression is used by every geometry handler in this file.
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    Private Sub chkSottoluce_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSottoluce.CheckedChanged
        On Error Resume Next
        TableLayoutPanel1.SuspendLayout()
        If chkSottoluce.Checked Then
            lblAltezzaSottoluce.Visible = True
            txtAltezzaSottoluce.Visible = True
            lblUMAltezzaSottoluce.Visible = True
            chkSottoluceOpaco.Visible = True
            ' As for the upper panel, a zero or negative height is replaced by 30 when the lower
            ' panel is enabled.
            If txtAltezzaSottoluce.Text <= 0 Then txtAltezzaSottoluce.Text = "30"
        Else
            lblAltezzaSottoluce.Visible = False
            txtAltezzaSottoluce.Visible = False
            lblUMAltezzaSottoluce.Visible = False
            chkSottoluceOpaco.Visible = False
            ' This may raise chkSottoluceOpaco_CheckedChanged, which resets lambda and thickness
            ' and recomputes geometry, so geometry can be computed twice.
            chkSottoluceOpaco.Checked = False
            lblLambdaSottoluce.Visible = False
            txtLambdaSottoluce.Visible = False
            lblUMLambdaSottoluce.Visible = False
            lblSpessoreSottoluce.Visible = False
            txtSpessoreSottoluce.Visible = False
            lblUMSpessoreSottoluce.Visible = False
            txtAltezzaSottoluce.Text = "0"
        End If
        TableLayoutPanel1.ResumeLayout()
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    Private Sub cmbNDivOrizz_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNDivOrizz.TextChanged
        On Error Resume Next
        ' The combo text is compared as a number: any count above zero shows the divider thickness
        ' and its labels.
        txtSpessDivOrizz.Visible = cmbNDivOrizz.Text > 0
        If Not txtSpessDivOrizz.Visible Then txtSpessDivOrizz.Text = 0
        _Label1_21.Visible = txtSpessDivOrizz.Visible
        Label65.Visible = txtSpessDivOrizz.Visible
        ' When the thickness is visible but zero or negative, it is taken from txtSpessSup. For
        ' example, 2 dividers with thickness 0 and txtSpessSup "6" give a thickness of 6.
        Dim Spess As Single = txtSpessDivOrizz.Text
        If txtSpessDivOrizz.Visible AndAlso Spess <= 0 Then
            txtSpessDivOrizz.Text = txtSpessSup.Text
        End If
        ' The thickness is settled before ImpostaSerramentoAsimmetrico and the geometry
        ' recalculation read it.
        ImpostaSerramentoAsimmetrico()
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    Private Sub cmbNDivVert_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNDivVert.TextChanged
        On Error Resume Next
        ' Same rule as the horizontal dividers: a count above zero shows the thickness, a count of
        ' zero forces it to 0.
        txtSpessDivVert.Visible = cmbNDivVert.Text > 0
        If Not txtSpessDivVert.Visible Then txtSpessDivVert.Text = 0
        Label72.Visible = txtSpessDivVert.Visible
        Label64.Visible = txtSpessDivVert.Visible
        Dim Spess As Single = txtSpessDivVert.Text
        If txtSpessDivVert.Visible AndAlso Spess <= 0 Then
            ' A missing vertical divider thickness defaults to the txtSpessSup value.
            txtSpessDivVert.Text = txtSpessSup.Text
        End If
        ImpostaSerramentoAsimmetrico()
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    Private Sub chkSopraluceOpaco_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSopraluceOpaco.CheckedChanged
        ' This handler has no On Error Resume Next, so a non-numeric lambda or thickness text
        ' raises an exception at the comparisons below.
        TableLayoutPanel1.SuspendLayout()
        If chkSopraluceOpaco.Checked Then
            lblLambdaSopraluce.Visible = True
            txtLambdaSopraluce.Visible = True
            lblUMLambdaSopraluce.Visible = True
            lblSpessoreSopraluce.Visible = True
            txtSpessoreSopraluce.Visible = True
            lblUMSpessoreSopraluce.Visible = True
            ' The default conductivity 0.15 is written with the current culture's decimal
            ' separator.
            If txtLambdaSopraluce.Text <= 0 Then txtLambdaSopraluce.Text = CStr(0.15)
            ' The thickness defaults to 2 only when the current value is zero or negative; a value
            ' already typed is kept.
            If txtSpessoreSopraluce.Text <= 0 Then txtSpessoreSopraluce.Text = "2"
        Else

            lblLambdaSopraluce.Visible = False
            txtLambdaSopraluce.Visible = False
            lblUMLambdaSopraluce.Visible = False
            lblSpessoreSopraluce.Visible = False
            txtSpessoreSopraluce.Visible = False
            lblUMSpessoreSopraluce.Visible = False
            ' Lambda and thickness are zeroed when the panel is not opaque, so the geometry
            ' calculation receives no leftover values.
            txtLambdaSopraluce.Text = "0"
            txtSpessoreSopraluce.Text = "0"
        End If
        TableLayoutPanel1.ResumeLayout()
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    Private Sub chkSottoluceOpaco_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSottoluceOpaco.CheckedChanged
        TableLayoutPanel1.SuspendLayout()
        If chkSottoluceOpaco.Checked Then
            lblLambdaSottoluce.Visible = True
            txtLambdaSottoluce.Visible = True
            lblUMLambdaSottoluce.Visible = True
            lblSpessoreSottoluce.Visible = True
            txtSpessoreSottoluce.Visible = True
            lblUMSpessoreSottoluce.Visible = True
            ' Same defaults as the upper panel: lambda 0.15, written with the culture's decimal
            ' separator, and thickness 2 when they are not positive.
            If txtLambdaSottoluce.Text <= 0 Then txtLambdaSottoluce.Text = CStr(0.15)
            If txtSpessoreSottoluce.Text <= 0 Then txtSpessoreSottoluce.Text = "2"
        Else

            lblLambdaSottoluce.Visible = False
            txtLambdaSottoluce.Visible = False
            lblUMLambdaSottoluce.Visible = False
            lblSpessoreSottoluce.Visible = False
            txtSpessoreSottoluce.Visible = False
            lblUMSpessoreSottoluce.Visible = False
            ' Both values are cleared when the lower panel is not opaque, then geometry is
            ' recomputed.
            txtLambdaSottoluce.Text = "0"
            txtSpessoreSottoluce.Text = "0"
        End If
        TableLayoutPanel1.ResumeLayout()
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

    End Sub

    Private Sub butCercaVetro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butCercaVetro.Click
        On Error Resume Next

        ' The glass browser is modal, so the code below runs only after it closes.
        Dim Frm As New frmView(nomeDb, Edificio, progettoCorrente, frmView.ETIPOSTRUTTURA.VETRI, Me, foldertemp)
        Frm.ShowDialog()
        Frm.Dispose()
        Frm = Nothing
        ' rileggo i vetri
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)

        ' The typed text is saved before the combo is refilled and written back afterwards, so the
        ' choice survives the refill when it is not empty.
        Dim sel As String = cmbNomeOpaca_Vetro.Text

        Call riempicomboElementiTrasparenti()

        If sel <> "" Then cmbNomeOpaca_Vetro.Text = sel

    End Sub

    Private Sub butNuovoVetro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles butNuovoVetro.Click
        On Error Resume Next
        ' The editor opens in glass-only mode with no structure chosen, for entering a new glass.
        Dim frm As New frm_Progetta(foldertemp, 0, "Vetro", nomeDb, progettoCorrente, Me, False, Nothing, True, Nothing, "", "")
        frm.SoloVetro = True
        frm.ShowDialog()

        ' rileggo i vetri
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Dim sel As String = cmbNomeOpaca_Vetro.Text

        Call riempicomboElementiTrasparenti()

        If sel <> "" Then cmbNomeOpaca_Vetro.Text = sel

        ' If the editor saved or deleted something, the combo item whose text matches the editor's
        ' name field is selected; without a match the restored text stays.
        If frm.HoRegistrato_Cancellato_Qualcosa Then
            For i As Integer = 0 To cmbNomeOpaca_Vetro.Items.Count - 1
                ' The editor's controls are still read after ShowDialog because frm has not been
                ' disposed yet.
                If cmbNomeOpaca_Vetro.Items(i) = frm.txtNome.Text Then
                    cmbNomeOpaca_Vetro.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
        frm = Nothing
    End Sub
    Private Sub ButtonX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX2.Click
        On Error Resume Next
        Dim frm As New frm_Progetta(foldertemp, 0, "Vetro", nomeDb, progettoCorrente, Me, False, Nothing, True, Nothing, "", "")
        frm.SoloVetro = True
        Dim o As New Archivi.Elementi.Opaca
        ' The selected glass is looked up by its description in the current relation database, and
        ' its Id tells the editor which structure to open.
        o.RetrieveFromDescrizione(Programma.Nome_dbRelazioneCorrente(foldertemp), cmbNomeOpaca_Vetro.SelectedItem, True, Nothing)
        frm.IDStruttura = o.Id

        frm.ShowDialog()
        ' rileggo i vetri
        clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
        Dim sel As String = cmbNomeOpaca_Vetro.Text

        Call riempicomboElementiTrasparenti()

        If sel <> "" Then cmbNomeOpaca_Vetro.Text = sel

        ' After editing, the item named in the editor is reselected, so a renamed glass is picked
        ' by its new name.
        If frm.HoRegistrato_Cancellato_Qualcosa Then
            For i As Integer = 0 To cmbNomeOpaca_Vetro.Items.Count - 1
                If cmbNomeOpaca_Vetro.Items(i) = frm.txtNome.Text Then
                    cmbNomeOpaca_Vetro.SelectedIndex = i
                    Exit For
                End If
            Next
        End If
        frm = Nothing
    End Sub


    ''' <summary>
    ''' Runs when the shading control raises aggiornaCampi. Values are copied back only while mobile
    ''' shading is enabled, but pModificato is set in every case.
    ''' </summary>
    Public Sub aggiornaCampi() Handles CtrFinestraSchermature1.aggiornaCampi
        If chkSenzaSchermatureMobili.Checked = False Then


            Call CtrFinestraSchermature1.aggiorna()

            LAST_testoSchermatureMobili = CtrFinestraSchermature1.testoSchermatureMobili

            ' Type 0 uses the single ggl_sh_su_ggl factor, and any other type uses the b and d
            ' pair, formatted with two decimals and grouping.
            If cmbTipoSchermaturaSolare.SelectedIndex = 0 Then  ' tenda da sole mobile
                txtggl_sh_SU_ggl.Text = Format(CtrFinestraSchermature1.ggl_sh_su_ggl, "#,##0.00")

            Else
                txtggl_sh_b.Text = Format(CtrFinestraSchermature1.ggl_sh_b, "#,##0.00")
                txtggl_sh_d.Text = Format(CtrFinestraSchermature1.ggl_sh_d, "#,##0.00")
            End If
        End If
        pModificato = True
    End Sub

    Public Sub campoMdificato() Handles CtrFinestraSchermature1.campoModificato
        pModificato = True
    End Sub
    Private Sub txtUw_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUw.TextChanged
        On Error Resume Next
        ' The value is taken into the model only when the user supplies the final values;
        ' otherwise only the schedule field below is refreshed.
        If chkIndicatiDallUtente_ValoriFinali.Checked Then
            istanzaFinestra.Uw = txtUw.TextBox.Value
            If Not chkSenzaChiusureOscuranti.Checked Then
                ' With closures present, U is derived by computing UprimoW first and then
                ' correcting Uw, and the result is shown in txtUw_corretta.
                istanzaFinestra.Calcola_UprimoW()    'Questo composto da finestra.UprimoW = finestra.Uw + finestra.DeltaUcassonetto
                istanzaFinestra.Calcola_Trasmittanza_Uw_corretta()
                Me.txtUw_corretta.TextBox.Value = Me.istanzaFinestra.U
                Call AggiornaVerificaTrasmittanza()

            Else
                ' Without closures the corrected value is simply Uw.
                txtUw_corretta.TextBox.Value = txtUw.TextBox.Value
                Me.istanzaFinestra.U = txtUw_corretta.TextBox.Value
            End If
        End If
        ' The schedule OFF field always shows the model's Uw with three decimals, for example 1.4
        ' gives "1.400".
        txtSchedule_UwOFF.Text = Format(Me.istanzaFinestra.Uw, "#,##0.000")
    End Sub

    Private Sub txtUw_corretta_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUw_corretta.TextChanged
        On Error Resume Next
        If chkIndicatiDallUtente_ValoriFinali.Checked Then
            Me.istanzaFinestra.U = txtUw_corretta.TextBox.Value
            Call AggiornaVerificaTrasmittanza()
        End If
        ' The ON field mirrors UprimoW rather than U, with three decimals.
        txtSchedule_UwON.Text = Format(Me.istanzaFinestra.UprimoW, "#,##0.000")

    End Sub

    Private Sub txtUw_Primo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUw_Primo.TextChanged
        On Error Resume Next
        If chkIndicatiDallUtente_ValoriFinali.Checked Then
            ' The text is converted implicitly; in the other mode the model keeps its computed
            ' UW1.
            istanzaFinestra.UW1 = txtUw_Primo.Text
        End If
    End Sub

    Private Sub txtUw_Secondo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUw_Secondo.TextChanged
        On Error Resume Next
        If chkIndicatiDallUtente_ValoriFinali.Checked Then
            istanzaFinestra.UW2 = txtUw_Secondo.Text
        End If
    End Sub
    Private Sub cmbTipoSchermaturaSolare_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoSchermaturaSolare.SelectedIndexChanged
        On Error Resume Next

        ' Index 0 shows the awning panel and resets b and d to 1.00. Index 6 checks "without
        ' mobile shading", which raises that handler. Any other index shows the other panel and
        ' resets ggl_sh_su_ggl to 1.00.
        Select Case cmbTipoSchermaturaSolare.SelectedIndex

            Case 0
                chkSenzaSchermatureMobili.Checked = False
                Panel_SchermaturaTenda.Visible = True
                Panel_SchermaturaAltro.Visible = False
                txtggl_sh_b.Text = Format(1, "#,##0.00")
                txtggl_sh_d.Text = Format(1, "#,##0.00")

            Case 6
                chkSenzaSchermatureMobili.Checked = True

            Case Else
                chkSenzaSchermatureMobili.Checked = False
                Panel_SchermaturaAltro.Visible = True
                Panel_SchermaturaTenda.Visible = False
                txtggl_sh_SU_ggl.Text = Format(1, "#,##0.00")

        End Select

        ' A Tag of "A" stops the handler here, so the control is not reloaded and CalcolaTau is
        ' not called.
        If cmbTipoSchermaturaSolare.Tag = "A" Then Exit Sub

        If Not mantieniValori Then
            ' Empty Ug and g_gl_n are replaced by 0 before they are passed to New_Load; when
            ' mantieniValori is set, the control keeps its current values.
            If txtUg.Value Is Nothing Then txtUg.Value = 0
            If txtg_gl_n.Text = "" Then txtg_gl_n.Text = 0
            CtrFinestraSchermature1.New_Load(cmbTipoSchermaturaSolare.SelectedIndex, LAST_testoSchermatureMobili, txtUg.Value, txtg_gl_n.Text)
        End If

        CalcolaTau(False)
    End Sub

    Private Sub chkSenzaSchermatureMobili_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSenzaSchermatureMobili.CheckedChanged
        On Error Resume Next
        ' The visibility of the shading control, the panels, the remove button and the picture all
        ' follow the checkbox, and the summer control is disabled along with them.
        CtrFinestraSchermature1.Visible = Not chkSenzaSchermatureMobili.Checked
        Panel_SchermaturaAltro.Visible = Not chkSenzaSchermatureMobili.Checked
        Panel_SchermaturaTenda.Visible = Not chkSenzaSchermatureMobili.Checked
        butRimuoviSchermatura.Visible = Not chkSenzaSchermatureMobili.Checked

        If ctrFinestreEstivo1 IsNot Nothing Then ctrFinestreEstivo1.Enabled = Not chkSenzaSchermatureMobili.Checked


        CtrFinestraSchermature1.PictureBox1.Visible = Not chkSenzaSchermatureMobili.Checked


        ' With Tag "A" only the visibility is updated; the factors, the schedule and tau are left
        ' unchanged.
        If chkSenzaSchermatureMobili.Tag = "A" Then Exit Sub
        If chkSenzaSchermatureMobili.Checked Then
            ' With no mobile shading, all three factors become 1.00.
            txtggl_sh_SU_ggl.Text = Format(1, "#,##0.00")

            txtggl_sh_b.Text = Format(1, "#,##0.00")
            txtggl_sh_d.Text = Format(1, "#,##0.00")
        Else
            ' A temporary shading control computes the factors from the current type, the last
            ' shading text, Ug and g_gl_n without changing the one shown on the form.
            Dim ct As New ctrFinestraSchermature
            If txtUg.Value Is Nothing Then txtUg.Value = 0
            ct.New_Load(cmbTipoSchermaturaSolare.SelectedIndex, LAST_testoSchermatureMobili, txtUg.Value, txtg_gl_n.Text)
            ct.Calcolo()

            ' Its resulting text is stored so that later loads of the shading control start from
            ' it.
            LAST_testoSchermatureMobili = ct.testoSchermatureMobili
            If cmbTipoSchermaturaSolare.SelectedIndex = 0 Then  ' tenda da sole mobile
                txtggl_sh_SU_ggl.Text = Format(ct.ggl_sh_su_ggl, "#,##0.00")
            Else
                txtggl_sh_b.Text = Format(ct.ggl_sh_b, "#,##0.00")
                txtggl_sh_d.Text = Format(ct.ggl_sh_d, "#,##0.00")
            End If
            ct = Nothing
        End If
        If Not chkSenzaSchermatureMobili.Checked Then
            ' The automatic schedule is rebuilt only when mobile shading is present; tau is then
            ' recalculated with False in both cases.
            Schedule_Automatico()
        End If
        CalcolaTau(False)

    End Sub


End Class
