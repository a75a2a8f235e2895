' Restores the structures step of the wizard from the shared state in ClGlobal.prog.Wizard, one
' structure slot at a time. Slots are indexes shared by the arrays Tipo_Struttura,
' SottoTipo_Struttura, Spessore_Struttura, U_Struttura, Y_Struttura and Nome_Struttura. Each row
' of controls is enabled from its own boolean flag in the wizard state, and its values are copied
' in only when that flag is True. The slot order does not follow screen order: walls use 0, 1, 8
' and 12; ceilings use 2, 3 and 11; floors use 4 to 7 and 10; the door uses 9. New_Load first
' calls initForm, then fills every row, and clears Modificato at the very end.
Imports TERMOLOG.Archivi

Partial Public Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

#Region "Form"

    ''' <summary>
    ''' Loads the saved wizard values into the controls. Every row follows the same pattern: enable
    ''' the row, set the type and subtype indexes, fall back to index 0 when the type has no
    ''' selection, then copy thickness, U, Y and name, but only when each is positive or non-empty.
    ''' </summary>
    Public Sub New_Load()
        ' With Resume Next, a failing assignment is skipped and loading continues with the next
        ' statement. For example, a stored index beyond the combo's item count, or a thickness
        ' outside the NumericUpDown's Minimum and Maximum, leaves that control as it was, and the
        ' rows after it still load.
        On Error Resume Next
        ' initForm runs before any saved value is written, so everything assigned below lands on
        ' top of whatever state initForm leaves in the controls.
        initForm()


        ' The external wall row is enabled unconditionally. Every later row instead takes its
        ' Enabled state from a flag in the wizard state.
        cmbPareti_Esterno.Enabled = True
        lblParetiEsterno.Enabled = True
        cmbPareti_Tipo_Esterno.Enabled = True
        NumericUpDown_Pareti_Esterno.Enabled = True
        txtPareti_U_Esterno.Enabled = True
        txtPareti_Y_Esterno.Enabled = True

        ' The type index goes to the type combo and the subtype index to the structure combo.
        ' Assigning -1 clears a selection. An index past the last item raises an error, which
        ' Resume Next swallows, so the old selection stays.
        cmbPareti_Tipo_Esterno.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(0)
        cmbPareti_Esterno.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(0)
        ' Only the type combo is tested. If the stored type was -1 (or could not be applied and
        ' the combo had no selection), both combos are forced to their first item. A valid type
        ' paired with a -1 subtype is left as it is.
        If cmbPareti_Tipo_Esterno.SelectedIndex = -1 Then
            cmbPareti_Tipo_Esterno.SelectedIndex = 0
            cmbPareti_Esterno.SelectedIndex = 0
        End If
        ' Zero or negative means no thickness was stored, so the control keeps its current value
        ' instead of being set to 0.
        If ClGlobal.prog.Wizard.Spessore_Struttura(0) > 0 Then
            NumericUpDown_Pareti_Esterno.Value = ClGlobal.prog.Wizard.Spessore_Struttura(0)
        End If

        If ClGlobal.prog.Wizard.U_Struttura(0) > 0 Then
            ' The Double is converted implicitly to text using the current culture. For example,
            ' 0.35 appears as "0,35" under an Italian culture. A stored 0 leaves the box untouched
            ' rather than showing "0".
            txtPareti_U_Esterno.Text = ClGlobal.prog.Wizard.U_Struttura(0)
        End If
        If ClGlobal.prog.Wizard.Y_Struttura(0) > 0 Then
            txtPareti_Y_Esterno.Text = ClGlobal.prog.Wizard.Y_Struttura(0)
        End If
        ' A non-empty stored name overrides the text picked by the subtype index above, so the
        ' name wins when the two disagree.
        If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(0)) Then
            cmbPareti_Esterno.Text = ClGlobal.prog.Wizard.Nome_Struttura(0)
        End If
        'Abilitazione elementi Wizard


        cmbPareti_Vano1.Enabled = ClGlobal.prog.Wizard.Pareti_Vano1
        ' The label and all five input controls of the row share one flag, so the whole row is
        ' enabled or disabled together.
        lblParetiVanoScale.Enabled = ClGlobal.prog.Wizard.Pareti_Vano1
        cmbPareti_Tipo_Vano1.Enabled = ClGlobal.prog.Wizard.Pareti_Vano1
        NumericUpDown_Pareti_Vano1.Enabled = ClGlobal.prog.Wizard.Pareti_Vano1
        txtPareti_U_Vano1.Enabled = ClGlobal.prog.Wizard.Pareti_Vano1
        txtPareti_Y_Vano1.Enabled = ClGlobal.prog.Wizard.Pareti_Vano1

        ' Values are restored only for an enabled row. When the flag is False, the disabled
        ' controls keep what initForm left in them and the saved slot 1 data is not shown.
        If ClGlobal.prog.Wizard.Pareti_Vano1 = True Then
            ' Slot 1 of the structure arrays belongs to this row.
            cmbPareti_Tipo_Vano1.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(1)
            cmbPareti_Vano1.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(1)
            If cmbPareti_Tipo_Vano1.SelectedIndex = -1 Then
                cmbPareti_Tipo_Vano1.SelectedIndex = 0
                cmbPareti_Vano1.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(1) > 0 Then
                NumericUpDown_Pareti_Vano1.Value = ClGlobal.prog.Wizard.Spessore_Struttura(1)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(1) > 0 Then
                txtPareti_U_Vano1.Text = ClGlobal.prog.Wizard.U_Struttura(1)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(1) > 0 Then
                txtPareti_Y_Vano1.Text = ClGlobal.prog.Wizard.Y_Struttura(1)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(1)) Then
                cmbPareti_Vano1.Text = ClGlobal.prog.Wizard.Nome_Struttura(1)
            End If
        End If
        ' The second wall row is driven by Pareti_Vano2 in the same way, independently of
        ' Pareti_Vano1.
        cmbPareti_Vano2.Enabled = ClGlobal.prog.Wizard.Pareti_Vano2
        lblParetiAltro.Enabled = ClGlobal.prog.Wizard.Pareti_Vano2
        cmbPareti_Tipo_Vano2.Enabled = ClGlobal.prog.Wizard.Pareti_Vano2
        NumericUpDown_Pareti_Vano2.Enabled = ClGlobal.prog.Wizard.Pareti_Vano2
        txtPareti_U_Vano2.Enabled = ClGlobal.prog.Wizard.Pareti_Vano2
        txtPareti_Y_Vano2.Enabled = ClGlobal.prog.Wizard.Pareti_Vano2

        If ClGlobal.prog.Wizard.Pareti_Vano2 = True Then
            ' This row reads slot 8, not slot 2. Slots 2 to 7 belong to the ceiling and floor rows
            ' below.
            cmbPareti_Tipo_Vano2.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(8)
            cmbPareti_Vano2.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(8)
            ' Same fallback as the other rows: if the type combo has no selection, both combos go
            ' to their first item.
            If cmbPareti_Tipo_Vano2.SelectedIndex = -1 Then
                cmbPareti_Tipo_Vano2.SelectedIndex = 0
                cmbPareti_Vano2.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(8) > 0 Then
                NumericUpDown_Pareti_Vano2.Value = ClGlobal.prog.Wizard.Spessore_Struttura(8)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(8) > 0 Then
                txtPareti_U_Vano2.Text = ClGlobal.prog.Wizard.U_Struttura(8)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(8) > 0 Then
                txtPareti_Y_Vano2.Text = ClGlobal.prog.Wizard.Y_Struttura(8)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(8)) Then
                cmbPareti_Vano2.Text = ClGlobal.prog.Wizard.Nome_Struttura(8)
            End If
        End If

        ' The EC wall row is governed by Parete_EC, which is a different flag from the Pareti_
        ' flags used above.
        cmbPareti_EC.Enabled = ClGlobal.prog.Wizard.Parete_EC
        lblParetiEdConf.Enabled = ClGlobal.prog.Wizard.Parete_EC
        cmbPareti_Tipo_EC.Enabled = ClGlobal.prog.Wizard.Parete_EC
        NumericUpDown_Pareti_EC.Enabled = ClGlobal.prog.Wizard.Parete_EC
        txtPareti_U_EC.Enabled = ClGlobal.prog.Wizard.Parete_EC
        txtPareti_Y_EC.Enabled = ClGlobal.prog.Wizard.Parete_EC

        If ClGlobal.prog.Wizard.Parete_EC = True Then
            ' The EC wall row uses slot 12, the highest index read in this method.
            cmbPareti_Tipo_EC.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(12)
            cmbPareti_EC.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(12)
            If cmbPareti_Tipo_EC.SelectedIndex = -1 Then
                cmbPareti_Tipo_EC.SelectedIndex = 0
                cmbPareti_EC.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(12) > 0 Then
                NumericUpDown_Pareti_EC.Value = ClGlobal.prog.Wizard.Spessore_Struttura(12)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(12) > 0 Then
                txtPareti_U_EC.Text = ClGlobal.prog.Wizard.U_Struttura(12)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(12) > 0 Then
                txtPareti_Y_EC.Text = ClGlobal.prog.Wizard.Y_Struttura(12)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(12)) Then
                cmbPareti_EC.Text = ClGlobal.prog.Wizard.Nome_Struttura(12)
            End If
        End If
        'Soffitti
        cmbSoffitto_Esterno.Enabled = ClGlobal.prog.Wizard.Sof_Esterno
        lblSoffittoEsterno.Enabled = ClGlobal.prog.Wizard.Sof_Esterno
        cmbSoffitto_Tipo_Esterno.Enabled = ClGlobal.prog.Wizard.Sof_Esterno
        NumericUpDown_Soffitto_Esterno.Enabled = ClGlobal.prog.Wizard.Sof_Esterno
        txtSoffitto_U_Esterno.Enabled = ClGlobal.prog.Wizard.Sof_Esterno
        txtSoffitto_Y_Esterno.Enabled = ClGlobal.prog.Wizard.Sof_Esterno

        If ClGlobal.prog.Wizard.Sof_Esterno = True Then
            ' Slot 2 holds the external ceiling data.
            cmbSoffitto_Tipo_Esterno.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(2)
            cmbSoffitto_Esterno.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(2)
            If cmbSoffitto_Tipo_Esterno.SelectedIndex = -1 Then
                cmbSoffitto_Tipo_Esterno.SelectedIndex = 0
                cmbSoffitto_Esterno.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(2) > 0 Then
                NumericUpDown_Soffitto_Esterno.Value = ClGlobal.prog.Wizard.Spessore_Struttura(2)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(2) > 0 Then
                txtSoffitto_U_Esterno.Text = ClGlobal.prog.Wizard.U_Struttura(2)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(2) > 0 Then
                txtSoffitto_Y_Esterno.Text = ClGlobal.prog.Wizard.Y_Struttura(2)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(2)) Then
                cmbSoffitto_Esterno.Text = ClGlobal.prog.Wizard.Nome_Struttura(2)
            End If
        End If
        ' The attic-ceiling row is driven by Sof_SottoTetto and reads slot 3.
        cmbSoffitto_Sottotetto.Enabled = ClGlobal.prog.Wizard.Sof_SottoTetto
        lblSoffittoSottotetto.Enabled = ClGlobal.prog.Wizard.Sof_SottoTetto
        cmbSoffitto_Tipo_SottoTetto.Enabled = ClGlobal.prog.Wizard.Sof_SottoTetto
        NumericUpDown_Soffitto_SottoTetto.Enabled = ClGlobal.prog.Wizard.Sof_SottoTetto
        txtSoffitto_U_Sottotetto.Enabled = ClGlobal.prog.Wizard.Sof_SottoTetto
        txtSoffitto_Y_SottoTetto.Enabled = ClGlobal.prog.Wizard.Sof_SottoTetto

        If ClGlobal.prog.Wizard.Sof_SottoTetto = True Then
            ' Slot 3 holds this row's data. Note that the control names mix "Sottotetto" and
            ' "SottoTetto" spellings, and both are used here as declared.
            cmbSoffitto_Tipo_SottoTetto.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(3)
            cmbSoffitto_Sottotetto.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(3)
            If cmbSoffitto_Tipo_SottoTetto.SelectedIndex = -1 Then
                cmbSoffitto_Tipo_SottoTetto.SelectedIndex = 0
                cmbSoffitto_Sottotetto.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(3) > 0 Then
                NumericUpDown_Soffitto_SottoTetto.Value = ClGlobal.prog.Wizard.Spessore_Struttura(3)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(3) > 0 Then
                txtSoffitto_U_Sottotetto.Text = ClGlobal.prog.Wizard.U_Struttura(3)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(3) > 0 Then
                txtSoffitto_Y_SottoTetto.Text = ClGlobal.prog.Wizard.Y_Struttura(3)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(3)) Then
                cmbSoffitto_Sottotetto.Text = ClGlobal.prog.Wizard.Nome_Struttura(3)
            End If
        End If
        'Pavimenti
        cmbPavimento_Esterno.Enabled = ClGlobal.prog.Wizard.Pav_Esterno
        lblPavimentoEsterno.Enabled = ClGlobal.prog.Wizard.Pav_Esterno
        cmbPavimento_Tipo_Esterno.Enabled = ClGlobal.prog.Wizard.Pav_Esterno
        NumericUpDown_Pavimento_Esterno.Enabled = ClGlobal.prog.Wizard.Pav_Esterno
        txtPavimento_U_Esterno.Enabled = ClGlobal.prog.Wizard.Pav_Esterno
        txtPavimento_Y_Esterno.Enabled = ClGlobal.prog.Wizard.Pav_Esterno

        If ClGlobal.prog.Wizard.Pav_Esterno = True Then
            ' Slot 4 is the first of the four consecutive floor slots, 4 to 7.
            cmbPavimento_Tipo_Esterno.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(4)
            cmbPavimento_Esterno.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(4)
            If cmbPavimento_Tipo_Esterno.SelectedIndex = -1 Then
                cmbPavimento_Tipo_Esterno.SelectedIndex = 0
                cmbPavimento_Esterno.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(4) > 0 Then
                NumericUpDown_Pavimento_Esterno.Value = ClGlobal.prog.Wizard.Spessore_Struttura(4)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(4) > 0 Then
                txtPavimento_U_Esterno.Text = ClGlobal.prog.Wizard.U_Struttura(4)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(4) > 0 Then
                txtPavimento_Y_Esterno.Text = ClGlobal.prog.Wizard.Y_Struttura(4)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(4)) Then
                cmbPavimento_Esterno.Text = ClGlobal.prog.Wizard.Nome_Struttura(4)
            End If
        End If
        ' The garage floor row is driven by Pav_Garage and reads slot 5.
        cmbPavimento_Garage.Enabled = ClGlobal.prog.Wizard.Pav_Garage
        lblPavimentoGarage.Enabled = ClGlobal.prog.Wizard.Pav_Garage
        cmbPavimento_Tipo_Garage.Enabled = ClGlobal.prog.Wizard.Pav_Garage
        NumericUpDown_Pavimento_Garage.Enabled = ClGlobal.prog.Wizard.Pav_Garage
        txtPavimento_U_Garage.Enabled = ClGlobal.prog.Wizard.Pav_Garage
        txtPavimento_Y_Garage.Enabled = ClGlobal.prog.Wizard.Pav_Garage

        If ClGlobal.prog.Wizard.Pav_Garage = True Then
            ' Slot 5 holds the garage floor data.
            cmbPavimento_Tipo_Garage.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(5)
            cmbPavimento_Garage.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(5)
            If cmbPavimento_Tipo_Garage.SelectedIndex = -1 Then
                cmbPavimento_Tipo_Garage.SelectedIndex = 0
                cmbPavimento_Garage.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(5) > 0 Then
                NumericUpDown_Pavimento_Garage.Value = ClGlobal.prog.Wizard.Spessore_Struttura(5)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(5) > 0 Then
                txtPavimento_U_Garage.Text = ClGlobal.prog.Wizard.U_Struttura(5)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(5) > 0 Then
                txtPavimento_Y_Garage.Text = ClGlobal.prog.Wizard.Y_Struttura(5)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(5)) Then
                cmbPavimento_Garage.Text = ClGlobal.prog.Wizard.Nome_Struttura(5)
            End If
        End If

        ' The cellar floor row is driven by Pav_Cantina and reads slot 6.
        cmbPavimento_Cantina.Enabled = ClGlobal.prog.Wizard.Pav_Cantina
        lblPavimentoCantina.Enabled = ClGlobal.prog.Wizard.Pav_Cantina
        cmbPavimento_Tipo_Cantina.Enabled = ClGlobal.prog.Wizard.Pav_Cantina
        NumericUpDown_Pavimento_Cantina.Enabled = ClGlobal.prog.Wizard.Pav_Cantina
        txtPavimento_U_Cantina.Enabled = ClGlobal.prog.Wizard.Pav_Cantina
        txtPavimento_Y_Cantina.Enabled = ClGlobal.prog.Wizard.Pav_Cantina

        If ClGlobal.prog.Wizard.Pav_Cantina = True Then
            ' Slot 6 holds the cellar floor data.
            cmbPavimento_Tipo_Cantina.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(6)
            cmbPavimento_Cantina.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(6)
            If cmbPavimento_Tipo_Cantina.SelectedIndex = -1 Then
                cmbPavimento_Tipo_Cantina.SelectedIndex = 0
                cmbPavimento_Cantina.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(6) > 0 Then
                NumericUpDown_Pavimento_Cantina.Value = ClGlobal.prog.Wizard.Spessore_Struttura(6)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(6) > 0 Then
                txtPavimento_U_Cantina.Text = ClGlobal.prog.Wizard.U_Struttura(6)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(6) > 0 Then
                txtPavimento_Y_Cantina.Text = ClGlobal.prog.Wizard.Y_Struttura(6)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(6)) Then
                cmbPavimento_Cantina.Text = ClGlobal.prog.Wizard.Nome_Struttura(6)
            End If
        End If

        ' The ground floor row is driven by Pav_Terreno and reads slot 7, the last of the
        ' consecutive floor slots.
        cmbPavimento_Terreno.Enabled = ClGlobal.prog.Wizard.Pav_Terreno
        lblPavimentoTerreno.Enabled = ClGlobal.prog.Wizard.Pav_Terreno
        cmbPavimento_Tipo_Terreno.Enabled = ClGlobal.prog.Wizard.Pav_Terreno
        NumericUpDown_Pavimento_Terreno.Enabled = ClGlobal.prog.Wizard.Pav_Terreno
        txtPavimento_U_Terreno.Enabled = ClGlobal.prog.Wizard.Pav_Terreno
        txtPavimento_Y_Terreno.Enabled = ClGlobal.prog.Wizard.Pav_Terreno

        If ClGlobal.prog.Wizard.Pav_Terreno = True Then
            ' Slot 7 holds this row's data.
            cmbPavimento_Tipo_Terreno.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(7)
            cmbPavimento_Terreno.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(7)
            If cmbPavimento_Tipo_Terreno.SelectedIndex = -1 Then
                cmbPavimento_Tipo_Terreno.SelectedIndex = 0
                cmbPavimento_Terreno.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(7) > 0 Then
                NumericUpDown_Pavimento_Terreno.Value = ClGlobal.prog.Wizard.Spessore_Struttura(7)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(7) > 0 Then
                txtPavimento_U_Terreno.Text = ClGlobal.prog.Wizard.U_Struttura(7)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(7) > 0 Then
                txtPavimento_Y_Terreno.Text = ClGlobal.prog.Wizard.Y_Struttura(7)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(7)) Then
                cmbPavimento_Terreno.Text = ClGlobal.prog.Wizard.Nome_Struttura(7)
            End If
        End If
        'Elementi interni
        cmbPavimento_interno.Enabled = ClGlobal.prog.Wizard.Pav_interno
        lblPavimentoEdConf.Enabled = ClGlobal.prog.Wizard.Pav_interno
        cmbPavimento_Tipo_interno.Enabled = ClGlobal.prog.Wizard.Pav_interno
        NumericUpDown_Pavimento_interno.Enabled = ClGlobal.prog.Wizard.Pav_interno
        txtPavimento_U_interno.Enabled = ClGlobal.prog.Wizard.Pav_interno
        txtPavimento_Y_interno.Enabled = ClGlobal.prog.Wizard.Pav_interno

        If ClGlobal.prog.Wizard.Pav_interno = True Then
            ' Slot 10 holds the internal floor data.
            cmbPavimento_Tipo_interno.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(10)
            cmbPavimento_interno.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(10)
            If cmbPavimento_Tipo_interno.SelectedIndex = -1 Then
                cmbPavimento_Tipo_interno.SelectedIndex = 0
                cmbPavimento_interno.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(10) > 0 Then
                NumericUpDown_Pavimento_interno.Value = ClGlobal.prog.Wizard.Spessore_Struttura(10)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(10) > 0 Then
                txtPavimento_U_interno.Text = ClGlobal.prog.Wizard.U_Struttura(10)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(10) > 0 Then
                txtPavimento_Y_interno.Text = ClGlobal.prog.Wizard.Y_Struttura(10)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(10)) Then
                cmbPavimento_interno.Text = ClGlobal.prog.Wizard.Nome_Struttura(10)
            End If
        End If
        'Soffitti
        cmbSoffitto_interno.Enabled = ClGlobal.prog.Wizard.Sof_interno
        lblSoffittoEdConf.Enabled = ClGlobal.prog.Wizard.Sof_interno
        cmbSoffitto_Tipo_interno.Enabled = ClGlobal.prog.Wizard.Sof_interno
        NumericUpDown_Soffitto_interno.Enabled = ClGlobal.prog.Wizard.Sof_interno
        txtSoffitto_U_interno.Enabled = ClGlobal.prog.Wizard.Sof_interno
        txtSoffitto_Y_interno.Enabled = ClGlobal.prog.Wizard.Sof_interno

        If ClGlobal.prog.Wizard.Sof_interno = True Then
            ' Slot 11 holds the internal ceiling data.
            cmbSoffitto_Tipo_interno.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(11)
            cmbSoffitto_interno.SelectedIndex = ClGlobal.prog.Wizard.SottoTipo_Struttura(11)
            If cmbSoffitto_Tipo_interno.SelectedIndex = -1 Then
                cmbSoffitto_Tipo_interno.SelectedIndex = 0
                cmbSoffitto_interno.SelectedIndex = 0
            End If
            If ClGlobal.prog.Wizard.Spessore_Struttura(11) > 0 Then
                NumericUpDown_Soffitto_interno.Value = ClGlobal.prog.Wizard.Spessore_Struttura(11)
            End If
            If ClGlobal.prog.Wizard.U_Struttura(11) > 0 Then
                txtSoffitto_U_interno.Text = ClGlobal.prog.Wizard.U_Struttura(11)
            End If

            If ClGlobal.prog.Wizard.Y_Struttura(11) > 0 Then
                txtSoffitto_Y_interno.Text = ClGlobal.prog.Wizard.Y_Struttura(11)
            End If
            If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(11)) Then
                cmbSoffitto_interno.Text = ClGlobal.prog.Wizard.Nome_Struttura(11)
            End If
        End If

        ' The door differs from every other row. It has no enable flag, a single combo that
        ' receives the slot 9 type index, and no fallback to index 0, so a stored -1 leaves the
        ' combo with no selection.
        cmbPorta.SelectedIndex = ClGlobal.prog.Wizard.Tipo_Struttura(9)
        ' As with the other rows, thickness, U and Y are copied only when positive, so zeros keep
        ' the values already in the controls.
        If ClGlobal.prog.Wizard.Spessore_Struttura(9) > 0 Then
            NumericUpDown_Porta.Value = ClGlobal.prog.Wizard.Spessore_Struttura(9)
        End If
        If ClGlobal.prog.Wizard.U_Struttura(9) > 0 Then
            txtPorta_U.Text = ClGlobal.prog.Wizard.U_Struttura(9)
        End If

        If ClGlobal.prog.Wizard.Y_Struttura(9) > 0 Then
            txtPorta_Y.Text = ClGlobal.prog.Wizard.Y_Struttura(9)
        End If
        If Not String.IsNullOrEmpty(ClGlobal.prog.Wizard.Nome_Struttura(9)) Then
            cmbPorta.Text = ClGlobal.prog.Wizard.Nome_Struttura(9)
        End If
        ' Modificato is cleared last, so the control starts unmodified after loading, whatever the
        ' assignments above may have flagged. Moving this line earlier would let the programmatic
        ' loading count as a user edit.
        Modificato = False
    End Sub

#End Region ' FORM

End Class
