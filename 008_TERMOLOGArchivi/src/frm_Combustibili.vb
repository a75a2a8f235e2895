' Dialog for creating or editing one fuel record, moving its values between a clCombustibile
' instance and the controls and saving it to the database. A constructor or Load chooses the path:
' ID 0 gives a blank form through preparaPerNuovo, and a positive ID or a name loads the record
' through CombustibileNellaForm. On save, controlliCampi validates, Registra checks the name is
' not already used, FormNelCombustibile copies the controls back, and writeOnDB stores the record.
' The category and unit combos drive which fields and generator checkboxes are enabled and which
' unit labels are shown. pModificato tracks unsaved edits so closing can ask for confirmation, and
' Condividi saves and then uploads the record as XML.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Xml
Imports TERMOLOG.Archivi.clCollezioneCombustibili
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Decimali
Imports TERMOLOG.Strumenti.Programma

Public Class frm_Combustibili

    ''' <summary>
    ''' Record being edited: 0 means a new record and a positive value is the stored Id. Registra
    ''' overwrites it with the Id returned by writeOnDB, so after a successful save it always holds
    ''' the saved record's Id.
    ''' </summary>
    Public IDCombustibile As Integer

    ''' <summary>
    ''' Unsaved-changes flag set by key presses, checkbox changes and combo handlers. It is cleared
    ''' on Shown, after a successful Registra, and when the user confirms leaving.
    ''' </summary>
    Private pModificato As Boolean
    Private progettoCorrente As clProgetto

    Private Sub frm_Combustibili_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Filling the controls during construction fires the combo and checkbox handlers, which
        ' set the flag. It is reset here so an untouched form closes without a prompt.
        pModificato = False
        txtNome.Focus()
    End Sub

    Private Sub frm_Combustibili_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        ' After a successful save Registra has already cleared the flag, so OK closes silently,
        ' while Annulla or the window's close box prompt only if something changed.
        If pModificato Then
            If MsgBox(Msgbox_Abbandonare, vbQuestion + vbYesNo, "Attenzione") = vbNo Then
                ' Answering No cancels the close and leaves the edits on screen.
                e.Cancel = True
                Exit Sub
            Else
                pModificato = False
            End If
        End If
    End Sub

    Private Sub frm_Combustibili_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        On Error Resume Next
        ' Only a bare Shift+Enter or Ctrl+Enter saves: ModifierKeys must equal exactly one of the
        ' two keys, so Ctrl+Shift+Enter does nothing.
        If e.KeyCode = Keys.Enter And (ModifierKeys = Keys.Shift Or ModifierKeys = Keys.Control) Then
            btnRegistra.PerformClick()
        Else
        End If
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' The name box is excluded so a period or comma typed in a fuel name is kept as typed and
        ' does not set the flag here.
        If txtNome.Focused Then Exit Sub

        ' Character codes 46 and 44 are the period and the comma. Either one is replaced with
        ' Sep_Dec so both keys type the decimal separator the numeric parsing expects.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Sep_Dec) Then
                e.KeyChar = Sep_Dec
            End If
        End If
        ' Any other key press outside the name box counts as an edit, even one that the numeric
        ' filters later reject.
        pModificato = True
    End Sub

    Private Sub frm_Combustibili_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Repeats the choice the constructor already made, so an ID assigned to the public field
        ' after construction but before showing still takes effect. A negative ID matches neither
        ' branch and leaves the form unchanged.
        If IDCombustibile = 0 Then
            preparaPerNuovo()
        ElseIf IDCombustibile > 0 Then
            MostraCombustibile_TramiteID()
        End If
    End Sub

    Sub New(ByVal [ID_Combustibile] As Integer, ByVal _progettoCorrente As clProgetto)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CaricaCombo()
        ' The form is cleared first, so the record loaded next overwrites defaults rather than
        ' leftovers, and a new record starts from the blank state.
        preparaPerNuovo()

        IDCombustibile = [ID_Combustibile]
        If IDCombustibile > 0 Then
            MostraCombustibile_TramiteID()
        End If

    End Sub

    Sub New(ByVal [MostraCombustibile_Nome] As String, ByVal _progettoCorrente As clProgetto)
        On Error Resume Next

        InitializeComponent()
        ' Only this overload keeps the project reference.
        progettoCorrente = _progettoCorrente

        CaricaCombo()
        preparaPerNuovo()

        Dim istanzaCombustibile As New clCombustibile
        ' Looks the record up by name instead of by Id. CombustibileNellaForm then copies its Id
        ' into IDCombustibile, so later saves update that record.
        istanzaCombustibile.readFromDB(MostraCombustibile_Nome, Nothing)
        CombustibileNellaForm(istanzaCombustibile)
        istanzaCombustibile = Nothing
    End Sub

    Private Sub CaricaCombo()
        On Error Resume Next

        ' Unit list for the heating values. Index 0, "kWh/m3", is what pulisciForm selects for a
        ' new record.
        cmbUMPotereCalorificoInf.Items.Clear()
        cmbUMPotereCalorificoInf.Items.Add("kWh/m3")
        cmbUMPotereCalorificoInf.Items.Add("kWh/kg")
        cmbUMPotereCalorificoInf.Items.Add("kWh/l")
        cmbUMPotereCalorificoInf.DropDownStyle = ComboBoxStyle.DropDownList

        ' Category order matters: pulisciForm selects index 0, so new records start as
        ' Gas_naturale. The text shown is whatever E_CATEGORIA_DaEnum_AString returns, and the
        ' reverse conversion in other methods has to match it.
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Gas_naturale))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Gasolio))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.GPL))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Olio_combustibile))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Biomassa_solida))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Energia_elettrica))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Teleriscaldamento))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Carbone))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani))
        cmbCategoria.Items.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(clCombustibile.E_CATEGORIA.Teleraffrescamento))

        cmbCategoria.DropDownStyle = ComboBoxStyle.DropDownList

    End Sub

    ''' <summary>
    ''' Copies the controls into an existing instance. Properties this method does not set keep the
    ''' values already in the instance.
    ''' </summary>
    Private Sub FormNelCombustibile(ByVal istanzaCombustibile As clCombustibile)
        On Error Resume Next

        ' A new record keeps the instance's own Id, so writeOnDB receives it unchanged and returns
        ' the Id that is then used.
        If IDCombustibile > 0 Then
            istanzaCombustibile.Id = IDCombustibile
        End If
        istanzaCombustibile.Note = txtNote.Text
        istanzaCombustibile.NomeCombustibile = ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text, False)
        istanzaCombustibile.Categoria = clCombustibile.E_CATEGORIA_DaString_AEnum(cmbCategoria.Text)
        ' CDbl on empty or non-numeric text raises an error. On Error Resume Next skips the whole
        ' assignment, so the property keeps its previous value rather than becoming zero.
        istanzaCombustibile.PotereCalorificoInf = CDbl(txtPotereCalorificoInf.Text)
        istanzaCombustibile.PotereCalorificoSup = CDbl(txtPotereCalorificoSup.Text)
        istanzaCombustibile.UM_PotereCalorifico = ControlliStringhe.controlloStringaDaRegistrare(cmbUMPotereCalorificoInf.Text, False)
        istanzaCombustibile.MH20_st = CDbl(txtMH20_st.Text)
        ' Both this unit and the cost unit are read from labels, not user input. The unit combo's
        ' SelectedIndexChanged handler or the loaded record sets them.
        istanzaCombustibile.UM_MH20_st = ControlliStringhe.controlloStringaDaRegistrare(lblUMMH20_st.Text, False)
        istanzaCombustibile.Vair_st = CDbl(txtVair_st.Text)
        istanzaCombustibile.Vfl_st_dry = CDbl(txtVfl_st_dry.Text)
        istanzaCombustibile.CO2 = CDbl(txtCO2.Text)
        istanzaCombustibile.UM_CO2 = ControlliStringhe.controlloStringaDaRegistrare(lblUmCO2.Text, False)
        istanzaCombustibile.Costo = CDbl(txtCosto.Text)
        istanzaCombustibile.TassoCosto = CDbl(txtTassoCosto.Text)
        istanzaCombustibile.UM_Costo = ControlliStringhe.controlloStringaDaRegistrare(lblUmCosto.Text, False)
        istanzaCombustibile.Gas_CombustibileFossile = chkGeneratoreGas_CombustibileFossile.Checked
        istanzaCombustibile.Biomassa = chkGeneratoreBiomassa.Checked
        istanzaCombustibile.PompaCalore_Compressione = chkPompaCalore_Compressione.Checked
        istanzaCombustibile.PompaCalore_Assorbimento = chkPompaCalore_Assorbimento.Checked
        istanzaCombustibile.Cogenerazione = chkCogenerazione.Checked
        istanzaCombustibile.Teleriscaldamento = chkTeleriscaldamento.Checked
        istanzaCombustibile.EnergiaElettrica = chkEnergiaElettrica.Checked
    End Sub

    ''' <summary>
    ''' Order matters here. Setting the category and unit combos fires their SelectedIndexChanged
    ''' handlers, which enable fields, untick checkboxes and rewrite unit labels. The stored labels
    ''' and checkbox values assigned later then overwrite those side effects.
    ''' </summary>
    Private Sub CombustibileNellaForm(ByVal istanzaCombustibile As clCombustibile)
        On Error Resume Next

        ' Taking the Id from the loaded record makes IDCombustibile match it even when the record
        ' was looked up by name.
        IDCombustibile = istanzaCombustibile.Id
        txtNote.Text = istanzaCombustibile.Note
        txtNome.Text = ControlliStringhe.controlloStringaDaVisualizzare(istanzaCombustibile.NomeCombustibile)
        cmbCategoria.Text = clCombustibile.E_CATEGORIA_DaEnum_AString(istanzaCombustibile.Categoria)
        ' Format uses the current culture, so 1234.5 shows as "1,234.500" in an English locale and
        ' "1.234,500" in an Italian one, which CDbl in the same culture reads back.
        txtPotereCalorificoInf.Text = Format(istanzaCombustibile.PotereCalorificoInf, "#,##0.000")
        txtPotereCalorificoSup.Text = Format(istanzaCombustibile.PotereCalorificoSup, "#,##0.000")
        cmbUMPotereCalorificoInf.Text = ControlliStringhe.controlloStringaDaVisualizzare(istanzaCombustibile.UM_PotereCalorifico)
        txtMH20_st.Text = Format(istanzaCombustibile.MH20_st, "#,##0.000")
        lblUMMH20_st.Text = ControlliStringhe.controlloStringaDaVisualizzare(istanzaCombustibile.UM_MH20_st)
        txtVair_st.Text = Format(istanzaCombustibile.Vair_st, "#,##0.000")
        txtVfl_st_dry.Text = Format(istanzaCombustibile.Vfl_st_dry, "#,##0.000")
        ' CO2 is shown with four decimals and the cost rate below with two, unlike the three used
        ' for the other values.
        txtCO2.Text = Format(istanzaCombustibile.CO2, "#,##0.0000")
        lblUmCO2.Text = ControlliStringhe.controlloStringaDaVisualizzare(istanzaCombustibile.UM_CO2)
        txtCosto.Text = Format(istanzaCombustibile.Costo, "#,##0.000")
        txtTassoCosto.Text = Format(istanzaCombustibile.TassoCosto, "0.00")
        ' Overrides the cost unit that the category and unit handlers set above, so the stored
        ' unit is shown.
        lblUmCosto.Text = ControlliStringhe.controlloStringaDaVisualizzare(istanzaCombustibile.UM_Costo)
        chkGeneratoreGas_CombustibileFossile.Checked = istanzaCombustibile.Gas_CombustibileFossile
        chkGeneratoreBiomassa.Checked = istanzaCombustibile.Biomassa
        chkPompaCalore_Compressione.Checked = istanzaCombustibile.PompaCalore_Compressione
        chkPompaCalore_Assorbimento.Checked = istanzaCombustibile.PompaCalore_Assorbimento
        chkCogenerazione.Checked = istanzaCombustibile.Cogenerazione
        chkTeleriscaldamento.Checked = istanzaCombustibile.Teleriscaldamento
        chkEnergiaElettrica.Checked = istanzaCombustibile.EnergiaElettrica

        ' Records marked not modifiable have their identity and physical data locked, while CO2,
        ' cost and cost rate stay editable. The lock runs last so the combo handlers fired above
        ' cannot re-enable these controls.
        If Not istanzaCombustibile.Modificabile Then
            txtNome.Enabled = False
            cmbCategoria.Enabled = False
            txtPotereCalorificoInf.Enabled = False
            txtPotereCalorificoSup.Enabled = False
            cmbUMPotereCalorificoInf.Enabled = False
            txtMH20_st.Enabled = False
            txtVair_st.Enabled = False
            txtVfl_st_dry.Enabled = False
            ' These three are set to True explicitly, so they remain editable even on a locked
            ' record.
            txtCO2.Enabled = True
            txtCosto.Enabled = True
            txtTassoCosto.Enabled = True
            chkGeneratoreGas_CombustibileFossile.Enabled = False
            chkGeneratoreBiomassa.Enabled = False
            chkPompaCalore_Compressione.Enabled = False
            chkPompaCalore_Assorbimento.Enabled = False
            chkCogenerazione.Enabled = False
            chkTeleriscaldamento.Enabled = False
            chkEnergiaElettrica.Enabled = False

        End If
    End Sub

    Private Sub MostraCombustibile_TramiteID()
        On Error Resume Next

        Dim istanzaCombustibile As New clCombustibile
        ' Reads by the current Id. The local instance is discarded after its values are copied
        ' into the controls.
        istanzaCombustibile.readFromDB(IDCombustibile, Nothing)
        CombustibileNellaForm(istanzaCombustibile)
        istanzaCombustibile = Nothing
    End Sub

    Private Sub pulisciForm()
        On Error Resume Next

        txtNome.Text = "Nuovo combustibile"
        ' Selecting index 0 on both combos fires their handlers, which set the unit labels and
        ' enable or disable fields for Gas_naturale.
        cmbUMPotereCalorificoInf.SelectedIndex = 0
        cmbCategoria.SelectedIndex = 0
        txtPotereCalorificoInf.Text = ""
        txtPotereCalorificoSup.Text = ""
        cmbUMPotereCalorificoInf.Text = ""
        ' The upper heating-value unit label is cleared directly here.
        lblUMPotereCalorificoSup.Text = ""
        txtMH20_st.Text = ""
        txtVair_st.Text = ""
        txtVfl_st_dry.Text = ""
        txtCO2.Text = ""
        txtCosto.Text = ""
        txtTassoCosto.Text = ""

        txtNote.Text = ""

        chkGeneratoreGas_CombustibileFossile.Checked = False
        chkGeneratoreBiomassa.Checked = False
        chkPompaCalore_Compressione.Checked = False
        chkCogenerazione.Checked = False
        chkTeleriscaldamento.Checked = False
        chkEnergiaElettrica.Checked = False

        ' Calls the unit handler without an event so the unit labels follow the unit combo's
        ' current text. This also sets pModificato, which Shown clears later.
        cmbUMPotereCalorificoInf_SelectedIndexChanged(Nothing, Nothing)

    End Sub

    Private Sub preparaPerNuovo()
        On Error Resume Next

        ' Resetting the Id to 0 is what makes Registra run the duplicate-name check for new
        ' records and stops FormNelCombustibile from assigning an Id.
        IDCombustibile = 0
        pulisciForm()
    End Sub

    ''' <summary>
    ''' The duplicate-name check runs for new and edited records. When the name belongs to this same record,
    ''' the instance read by name is reused, so properties the form does not set keep their stored
    ''' values.
    ''' </summary>
    Private Function Registra() As Boolean

        ' Errors inside the steps below are skipped rather than stopping the save. A failed
        ' statement leaves its variable or property unchanged.
        On Error Resume Next
        Dim outMessage As String

        outMessage = ""

        If controlliCampi() Then
            Dim istanzaCombustibile As New clCombustibile

            ' For a new record, any existing record with this name blocks the save. A separate
            ' instance is used so the instance to be written stays empty.
            If IDCombustibile = 0 Then
                Dim combustibileEsistente As New clCombustibile
                combustibileEsistente.readFromDB(txtNome.Text, Nothing)
                If combustibileEsistente.Id > 0 Then
                    MsgBox(My.Resources.Il_combustibile_con_il_nome_in, vbInformation, "TERMOLOG")
                    txtNome.Focus()
                    combustibileEsistente = Nothing
                    istanzaCombustibile = Nothing
                    Return False
                End If
                combustibileEsistente = Nothing
            Else
                ' For an edit, the lookup goes into the instance itself. For example, renaming
                ' record 7 to a name stored as Id 3 is rejected, while keeping the name of record
                ' 7 reuses its stored data.
                istanzaCombustibile.readFromDB(txtNome.Text, Nothing)
                If istanzaCombustibile.Id > 0 Then
                    If istanzaCombustibile.Id <> IDCombustibile Then
                        MsgBox(My.Resources.Il_combustibile_con_il_nome_in, vbInformation, "TERMOLOG")
                        txtNome.Focus()
                        istanzaCombustibile = Nothing
                        Return False
                    End If
                End If
            End If

            ' The form values are applied on top of whatever the name lookup loaded, or on top of
            ' a fresh instance if the name was not found.
            FormNelCombustibile(istanzaCombustibile)

            ' New records and records whose name box is enabled are saved as modifiable. A locked
            ' record keeps the flag read from the database because its name cannot change.
            If IDCombustibile = 0 Then istanzaCombustibile.Modificabile = True
            If txtNome.Enabled Then istanzaCombustibile.Modificabile = True

            ' The Id returned by writeOnDB is the one kept, so a new record gets its database Id
            ' here.
            istanzaCombustibile.Id = istanzaCombustibile.writeOnDB(Nothing, False, False)

            IDCombustibile = istanzaCombustibile.Id

            istanzaCombustibile = Nothing
            pModificato = False
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' All checks sit inside the txtNome.Enabled test, so a locked record skips every check and is
    ''' always accepted.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        On Error Resume Next
        Dim posizioneCarattereVietato As Integer

        If txtNome.Enabled Then
            If Trim(txtNome.Text) = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_nome_1, vbExclamation, My.Resources.Attenzione)
                txtNome.Focus()
                Return False
            End If

            ' A positive return is the position of the first forbidden character and is shown in
            ' the message. Zero or less means the name is accepted.
            posizioneCarattereVietato = ClGlobal.controllaCaratteriVietati(Trim(txtNome.Text), False)
            If posizioneCarattereVietato > 0 Then
                MsgBox(My.Resources.Carattere_non_valido_alla_posi & posizioneCarattereVietato & My.Resources._del_nome_del_combustibile, vbExclamation, My.Resources.Attenzione)
                txtNome.Focus()
                Return False
            End If

            ' At least one of the seven generator-type checkboxes must be ticked. Disabled
            ' checkboxes count as unticked because the category handler clears them.
            If Not (chkCogenerazione.Checked) And Not (chkGeneratoreBiomassa.Checked) And Not (chkGeneratoreGas_CombustibileFossile.Checked) And Not (chkPompaCalore_Compressione.Checked) And Not (chkPompaCalore_Assorbimento.Checked) And Not (chkTeleriscaldamento.Checked) And Not (chkEnergiaElettrica.Checked) Then
                MsgBox(My.Resources.E_necessario_selezionare_per_q, vbExclamation, My.Resources.Attenzione)
                Return False
            End If

            ' Heating values are checked only for categories where
            ' Panel_PotereCalorifico_Abilitato returns True.
            If Me.Panel_PotereCalorifico_Abilitato Then
                If cmbUMPotereCalorificoInf.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_le_unità, vbExclamation, My.Resources.Attenzione)
                    cmbUMPotereCalorificoInf.Focus()
                    Return False
                Else
                    Dim numPotereCalorificoInf As Single
                    Dim numPotereCalorificoSup As Single

                    ' Empty or non-numeric text makes CSng fail, and the skipped assignment leaves
                    ' the variable at 0, so a blank box counts as zero.
                    numPotereCalorificoInf = CSng(txtPotereCalorificoInf.Text)
                    numPotereCalorificoSup = CSng(txtPotereCalorificoSup.Text)

                    ' When both heating values are zero, the lower one is always reported and
                    ' focused, since its test is checked first.
                    If numPotereCalorificoInf = 0 And numPotereCalorificoSup = 0 Then
                        If numPotereCalorificoInf = 0 Then
                            MsgBox(My.Resources.E_necessario_inserire_il_poter, vbExclamation, My.Resources.Attenzione)
                            txtPotereCalorificoInf.Focus()
                            Return False
                        ElseIf numPotereCalorificoSup = 0 Then
                            MsgBox(My.Resources.E_necessario_inserire_il_poter0, vbExclamation, My.Resources.Attenzione)
                            txtPotereCalorificoSup.Focus()
                            Return False
                        End If
                    End If
                    ' When only one value is given, its text is copied into the other box before
                    ' saving. For example, an empty lower box and "10,5" in the upper box leave
                    ' both as "10,5", which FormNelCombustibile then stores.
                    If numPotereCalorificoInf <= 0 And Not (numPotereCalorificoSup = 0) Then
                        txtPotereCalorificoInf.Text = txtPotereCalorificoSup.Text
                    End If
                    If Not (numPotereCalorificoInf = 0) And (numPotereCalorificoSup <= 0) Then
                        txtPotereCalorificoSup.Text = txtPotereCalorificoInf.Text
                    End If
                End If
            End If
        End If
        Return True

    End Function

    Private Sub cmbUMPotereCalorificoInf_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUMPotereCalorificoInf.TextChanged
        ' Keeps the upper heating-value unit label equal to the lower one, including when the text
        ' is cleared.
        lblUMPotereCalorificoSup.Text = cmbUMPotereCalorificoInf.Text
    End Sub

    Private Sub cmbUMPotereCalorificoInf_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUMPotereCalorificoInf.SelectedIndexChanged
        On Error Resume Next

        ' The MH20_st unit label copies the selected unit, and the cost unit follows its
        ' denominator: m3, kg or litre. Any other text leaves both labels as they are.
        Select Case cmbUMPotereCalorificoInf.Text
            Case "kWh/m3"
                lblUMMH20_st.Text = cmbUMPotereCalorificoInf.Text
                lblUmCosto.Text = "€/m3"
            Case "kWh/kg"
                lblUMMH20_st.Text = cmbUMPotereCalorificoInf.Text
                lblUmCosto.Text = "€/kg"
            Case "kWh/l"
                lblUMMH20_st.Text = cmbUMPotereCalorificoInf.Text
                lblUmCosto.Text = "€/l"
        End Select
        ' Runs even when called directly from pulisciForm or the category handler, so those calls
        ' mark the form as modified too.
        pModificato = True
    End Sub

    Private Sub btnRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistra.Click
        '--------------------------
        On Error Resume Next
        ' In demo mode nothing is saved and the form stays open.
        If VersioneDEMO Then
            MessaggioDEMO("")
            Exit Sub
        End If
        '--------------------------

        If Registra() Then
            ' After a successful save, and only when isLogical() is True, the record is read back
            ' by its new Id and uploaded to the cloud.
            If isLogical() Then
                Dim combustibile As clCombustibile = RetrieveFromDB(IDCombustibile)
                ctrCloud.SincronizzaElemento_UpLoad(combustibile)
            End If
            ' Registra has already cleared pModificato, so this close passes FormClosing without a
            ' prompt.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        ' The close goes through FormClosing, so unsaved edits still ask for confirmation, and
        ' answering No keeps the dialog open.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True for fuel-type categories. Teleriscaldamento, Rifiuti_solidi_urbani and
    ''' Teleraffrescamento return False, and a category text that matches no case leaves the default
    ''' False.
    ''' </summary>
    Private Function Panel_PotereCalorifico_Abilitato() As Boolean
        On Error Resume Next
        Select Case clCombustibile.E_CATEGORIA_DaString_AEnum(cmbCategoria.Text)
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.Gasolio
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.GPL
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                Panel_PotereCalorifico_Abilitato = False
            Case clCombustibile.E_CATEGORIA.Carbone
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                Panel_PotereCalorifico_Abilitato = True
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                Panel_PotereCalorifico_Abilitato = False
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                Panel_PotereCalorifico_Abilitato = False
        End Select

        Exit Function

    End Function

    Private Sub cmbCategoria_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCategoria.SelectedIndexChanged
        On Error Resume Next
        pModificato = True

        ' Heating values, unit and the three MH20/Vair/Vfl fields are enabled or disabled together
        ' according to the category.
        txtPotereCalorificoInf.Enabled = Panel_PotereCalorifico_Abilitato()
        txtPotereCalorificoSup.Enabled = Panel_PotereCalorifico_Abilitato()
        cmbUMPotereCalorificoInf.Enabled = Panel_PotereCalorifico_Abilitato()
        txtMH20_st.Enabled = Panel_PotereCalorifico_Abilitato()
        txtVair_st.Enabled = Panel_PotereCalorifico_Abilitato()
        txtVfl_st_dry.Enabled = Panel_PotereCalorifico_Abilitato()

        ' All seven checkboxes are re-enabled first, and then each category group disables and
        ' unticks the ones it does not allow. This way switching category never leaves a checkbox
        ' disabled by the previous choice.
        chkCogenerazione.Enabled = True
        chkEnergiaElettrica.Enabled = True
        chkGeneratoreBiomassa.Enabled = True
        chkGeneratoreGas_CombustibileFossile.Enabled = True
        chkPompaCalore_Assorbimento.Enabled = True
        chkPompaCalore_Compressione.Enabled = True
        chkTeleriscaldamento.Enabled = True

        Select Case clCombustibile.E_CATEGORIA_DaString_AEnum(cmbCategoria.Text)

            Case clCombustibile.E_CATEGORIA.Gas_naturale,
                 clCombustibile.E_CATEGORIA.Gasolio,
                 clCombustibile.E_CATEGORIA.GPL,
                 clCombustibile.E_CATEGORIA.Olio_combustibile,
                 clCombustibile.E_CATEGORIA.Biomassa_solida,
                 clCombustibile.E_CATEGORIA.Carbone,
                 clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa

                ' Fuel categories allow all generator types except electricity and district
                ' heating, which leaves five checkboxes.
                chkEnergiaElettrica.Enabled = False
                chkEnergiaElettrica.Checked = False

                chkTeleriscaldamento.Enabled = False
                chkTeleriscaldamento.Checked = False

                ' Refreshes the cost unit from the heating-value unit, since the branches below
                ' replace it with "€/kWh".
                cmbUMPotereCalorificoInf_SelectedIndexChanged(Nothing, Nothing)


            Case clCombustibile.E_CATEGORIA.Energia_elettrica

                ' Electricity leaves only the two heat-pump checkboxes and the electricity
                ' checkbox available.
                chkCogenerazione.Enabled = False
                chkCogenerazione.Checked = False

                chkGeneratoreBiomassa.Enabled = False
                chkGeneratoreBiomassa.Checked = False

                chkGeneratoreGas_CombustibileFossile.Enabled = False
                chkGeneratoreGas_CombustibileFossile.Checked = False

                chkTeleriscaldamento.Enabled = False
                chkTeleriscaldamento.Checked = False


                lblUmCosto.Text = "€/kWh"

            Case clCombustibile.E_CATEGORIA.Teleriscaldamento,
                 clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani,
                 clCombustibile.E_CATEGORIA.Teleraffrescamento

                ' These three categories leave only the district-heating checkbox available, which
                ' controlliCampi then needs ticked.
                chkCogenerazione.Enabled = False
                chkCogenerazione.Checked = False

                chkGeneratoreBiomassa.Enabled = False
                chkGeneratoreBiomassa.Checked = False

                chkGeneratoreGas_CombustibileFossile.Enabled = False
                chkGeneratoreGas_CombustibileFossile.Checked = False

                chkPompaCalore_Assorbimento.Enabled = False
                chkPompaCalore_Assorbimento.Checked = False

                chkPompaCalore_Compressione.Enabled = False
                chkPompaCalore_Compressione.Checked = False

                chkEnergiaElettrica.Enabled = False
                chkEnergiaElettrica.Checked = False

                lblUmCosto.Text = "€/kWh"
        End Select
    End Sub

    ''' <summary>
    ''' Each checkbox handler below does the same thing and only marks the form as modified.
    ''' Unticking done by the category handler also counts as a change.
    ''' </summary>
    Private Sub chkGeneratoreGas_CombustibileFossile_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGeneratoreGas_CombustibileFossile.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkGeneratoreBiomassa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGeneratoreBiomassa.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkPompaCalore_Compressione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPompaCalore_Compressione.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkPompaCalore_Assorbimento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPompaCalore_Assorbimento.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkCogenerazione_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCogenerazione.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkTeleriscaldamento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTeleriscaldamento.CheckedChanged
        pModificato = True
    End Sub

    Private Sub chkEnergiaElettrica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnergiaElettrica.CheckedChanged
        pModificato = True
    End Sub

    Private Sub KeyPress_NumericTextBox(sender As Object, e As KeyPressEventArgs) Handles txtVfl_st_dry.KeyPress, txtVair_st.KeyPress, txtPotereCalorificoSup.KeyPress, txtPotereCalorificoInf.KeyPress, txtMH20_st.KeyPress, txtCO2.KeyPress, txtCosto.KeyPress
        ' The shared helper decides from the key, the box's current text and the decimal separator
        ' whether to reject the key. Setting Handled to True drops the key.
        e.Handled = txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(Sep_Dec)))
    End Sub

    Private Sub KeyPress_NumericTextBox1(sender As Object, e As KeyPressEventArgs) Handles txtTassoCosto.KeyPress
        ' Only the cost-rate box uses txtNumbersWithDecimalAndNegative, with the same arguments as
        ' the other numeric boxes.
        e.Handled = txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, TextBox).Text, CChar(Trim(Sep_Dec)))
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Condividi()
    End Sub

    Private Sub Condividi()
        On Error Resume Next

        Dim file_UploadElemento As String
        file_UploadElemento = System.IO.Path.Combine(Folder_Temp2, "upload_elemento.xml")

        ' Removes the previous export first, so a failed write below cannot upload an older file.
        If File.Exists(file_UploadElemento) Then File.Delete(file_UploadElemento)

        ' Sharing saves first. If validation or the name check fails, nothing is exported or
        ' uploaded.
        If Registra() Then

            Dim istanzaCombustibile As New clCombustibile
            ' The record is read back by Id so the XML reflects what was stored, including the
            ' GUID sent with the upload.
            istanzaCombustibile.readFromDB(IDCombustibile, Nothing)

            'salvo combustibile su file
            Using writer As StreamWriter = New StreamWriter(file_UploadElemento)
                Dim xmlTextWriter As XmlTextWriter = New XmlTextWriter(writer)
                istanzaCombustibile.WriteXml(xmlTextWriter)

                ' Closing the XML writer flushes it before the file is read back as text below.
                xmlTextWriter.Close()
            End Using

            Dim nomeElemento As String = istanzaCombustibile.NomeCombustibile
            Dim guidElemento As String = istanzaCombustibile.GUID
            Dim xmlElemento As String = IO.File.ReadAllText(file_UploadElemento)
            Dim cod_Prodotto As String = "COMBUSTIBILE"

            Dim file_immagine_elemento As String = IO.Path.Combine(Folder_Immagini, "combustibile.bmp")
            ' Writes a bitmap resource to the images folder as the element's picture, replacing
            ' any file with that name.
            My.Resources.gasolio.Save(file_immagine_elemento)

            Dim cod_Collection As String = "Combustibili"

            Dim email As String
            Dim pwd As String
            Dim termologCloudAttivo As Boolean
            Dim tipoAbbonamento_Scadenza As String
            Dim tipoAbbonamento_DataScadenzaAbbonamento As String
            Dim tipoAbbonamento_DataScadenzaSpazioCloud As String
            Dim tipoAbbonamento_SpazioMb As String

            ' Fills the login and subscription variables passed by reference. Only email and pwd
            ' are used below.
            Abilitazione.Cloud_CaricaInfoLogin(email, pwd, termologCloudAttivo, tipoAbbonamento_Scadenza, tipoAbbonamento_DataScadenzaAbbonamento, tipoAbbonamento_DataScadenzaSpazioCloud, tipoAbbonamento_SpazioMb, "")

            ' If either credential is empty, the user is told and nothing is uploaded, although
            ' the record has already been saved.
            If email = "" Or pwd = "" Then
                MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, vbInformation, My.Resources.Attenzione)
            Else
                ctrCloud.Upload_DaEsterno(email, pwd, nomeElemento, guidElemento, xmlElemento, cod_Prodotto, file_immagine_elemento, cod_Collection, "")
            End If
        End If

    End Sub

End Class
