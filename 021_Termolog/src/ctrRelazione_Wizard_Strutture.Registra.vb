Imports TERMOLOG.Archivi

Partial Public Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

#Region "Wizard Anagrafica"
    ''' <summary>
    ''' Returns False only when validation runs and Controlla reports failure; in every other case
    ''' the method returns True. Passing skipTest as True stores whatever the controls hold without
    ''' checking it.
    ''' </summary>
    Public Function Registra(ByVal skipTest As Boolean) As Boolean
        ' If any assignment below throws, for example when a U or Y text cannot be converted to
        ' the array's element type, execution simply moves to the next statement. That element
        ' then keeps its value from the reset loop, and the method still returns True.
        On Error Resume Next

        ' Validation is skipped when the caller asks for it, so the copy below can run on values
        ' Controlla would reject.
        If Not skipTest Then
            If Not Controlla() Then
                Return False
            End If
        End If

        'Strutture 
        For i = 0 To 12
            ' The loop covers indices 0 to 12 inclusive, thirteen slots. -1 and an empty name mark
            ' a slot with no data, so a group that is disabled now does not keep values from an
            ' earlier call.
            ClGlobal.prog.Wizard.Tipo_Struttura(i) = -1
            ClGlobal.prog.Wizard.SottoTipo_Struttura(i) = -1
            ClGlobal.prog.Wizard.Spessore_Struttura(i) = -1
            ClGlobal.prog.Wizard.U_Struttura(i) = -1
            ClGlobal.prog.Wizard.Y_Struttura(i) = -1
            ClGlobal.prog.Wizard.Nome_Struttura(i) = ""
        Next

        ' The Enabled state of each type combo decides whether its slot is written. A disabled
        ' group leaves the -1 and empty values set above. Outer walls use slot 0.
        If cmbPareti_Tipo_Esterno.Enabled = True Then
            ' SelectedIndex stores the position in the list, not the item itself, so the order of
            ' the combo items is part of the stored meaning. With nothing selected, WinForms gives
            ' -1, the same value as an empty slot.
            ClGlobal.prog.Wizard.Tipo_Struttura(0) = cmbPareti_Tipo_Esterno.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(0) = cmbPareti_Esterno.SelectedIndex
            ' NumericUpDown.Value is a Decimal, converted to whatever element type
            ' Spessore_Struttura has.
            ClGlobal.prog.Wizard.Spessore_Struttura(0) = NumericUpDown_Pareti_Esterno.Value
            ' The raw text is assigned and converted implicitly. For example, with a numeric
            ' array, "0,35" or "0.35" is read according to the current culture's decimal
            ' separator.
            ClGlobal.prog.Wizard.U_Struttura(0) = txtPareti_U_Esterno.Text
            ClGlobal.prog.Wizard.Y_Struttura(0) = txtPareti_Y_Esterno.Text
            ClGlobal.prog.Wizard.Nome_Struttura(0) = cmbPareti_Esterno.Text
        End If

        ' The first wall toward another room uses slot 1.
        If cmbPareti_Tipo_Vano1.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(1) = cmbPareti_Tipo_Vano1.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(1) = cmbPareti_Vano1.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(1) = NumericUpDown_Pareti_Vano1.Value
            ClGlobal.prog.Wizard.U_Struttura(1) = txtPareti_U_Vano1.Text
            ClGlobal.prog.Wizard.Y_Struttura(1) = txtPareti_Y_Vano1.Text
            ClGlobal.prog.Wizard.Nome_Struttura(1) = cmbPareti_Vano1.Text
        End If

        ' Ceilings use slots 2 (outside) and 3 (under the roof).
        If cmbSoffitto_Tipo_Esterno.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(2) = cmbSoffitto_Tipo_Esterno.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(2) = cmbSoffitto_Esterno.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(2) = NumericUpDown_Soffitto_Esterno.Value
            ClGlobal.prog.Wizard.U_Struttura(2) = txtSoffitto_U_Esterno.Text
            ClGlobal.prog.Wizard.Y_Struttura(2) = txtSoffitto_Y_Esterno.Text
            ClGlobal.prog.Wizard.Nome_Struttura(2) = cmbSoffitto_Esterno.Text
        End If

        If cmbSoffitto_Tipo_SottoTetto.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(3) = cmbSoffitto_Tipo_SottoTetto.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(3) = cmbSoffitto_Sottotetto.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(3) = NumericUpDown_Soffitto_SottoTetto.Value
            ClGlobal.prog.Wizard.U_Struttura(3) = txtSoffitto_U_Sottotetto.Text
            ClGlobal.prog.Wizard.Y_Struttura(3) = txtSoffitto_Y_SottoTetto.Text
            ClGlobal.prog.Wizard.Nome_Struttura(3) = cmbSoffitto_Sottotetto.Text
        End If

        ' Floors use slots 4 to 7: outside, garage, cellar and ground.
        If cmbPavimento_Tipo_Esterno.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(4) = cmbPavimento_Tipo_Esterno.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(4) = cmbPavimento_Esterno.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(4) = NumericUpDown_Pavimento_Esterno.Value
            ClGlobal.prog.Wizard.U_Struttura(4) = txtPavimento_U_Esterno.Text
            ClGlobal.prog.Wizard.Y_Struttura(4) = txtPavimento_Y_Esterno.Text
            ClGlobal.prog.Wizard.Nome_Struttura(4) = cmbPavimento_Esterno.Text
        End If

        If cmbPavimento_Tipo_Garage.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(5) = cmbPavimento_Tipo_Garage.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(5) = cmbPavimento_Garage.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(5) = NumericUpDown_Pavimento_Garage.Value
            ClGlobal.prog.Wizard.U_Struttura(5) = txtPavimento_U_Garage.Text
            ClGlobal.prog.Wizard.Y_Struttura(5) = txtPavimento_Y_Garage.Text
            ClGlobal.prog.Wizard.Nome_Struttura(5) = cmbPavimento_Garage.Text
        End If

        If cmbPavimento_Tipo_Cantina.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(6) = cmbPavimento_Tipo_Cantina.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(6) = cmbPavimento_Cantina.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(6) = NumericUpDown_Pavimento_Cantina.Value
            ClGlobal.prog.Wizard.U_Struttura(6) = txtPavimento_U_Cantina.Text
            ClGlobal.prog.Wizard.Y_Struttura(6) = txtPavimento_Y_Cantina.Text
            ClGlobal.prog.Wizard.Nome_Struttura(6) = cmbPavimento_Cantina.Text
        End If

        If cmbPavimento_Tipo_Terreno.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(7) = cmbPavimento_Tipo_Terreno.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(7) = cmbPavimento_Terreno.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(7) = NumericUpDown_Pavimento_Terreno.Value
            ClGlobal.prog.Wizard.U_Struttura(7) = txtPavimento_U_Terreno.Text
            ClGlobal.prog.Wizard.Y_Struttura(7) = txtPavimento_Y_Terreno.Text
            ClGlobal.prog.Wizard.Nome_Struttura(7) = cmbPavimento_Terreno.Text
        End If

        ' The second wall toward another room uses slot 8, not slot 2, because slots 2 to 7 are
        ' already taken by ceilings and floors and slot 9 is kept for the door.
        If cmbPareti_Tipo_Vano2.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(8) = cmbPareti_Tipo_Vano2.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(8) = cmbPareti_Vano2.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(8) = NumericUpDown_Pareti_Vano2.Value
            ClGlobal.prog.Wizard.U_Struttura(8) = txtPareti_U_Vano2.Text
            ClGlobal.prog.Wizard.Y_Struttura(8) = txtPareti_Y_Vano2.Text
            ClGlobal.prog.Wizard.Nome_Struttura(8) = cmbPareti_Vano2.Text
        End If

        ' Slot 12 is written before slots 10 and 11. This order has no effect, because each block
        ' writes only its own index.
        If cmbPareti_Tipo_EC.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(12) = cmbPareti_Tipo_EC.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(12) = cmbPareti_EC.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(12) = NumericUpDown_Pareti_EC.Value
            ClGlobal.prog.Wizard.U_Struttura(12) = txtPareti_U_EC.Text
            ClGlobal.prog.Wizard.Y_Struttura(12) = txtPareti_Y_EC.Text
            ClGlobal.prog.Wizard.Nome_Struttura(12) = cmbPareti_EC.Text
        End If

        ' The inner floor uses slot 10 and the inner ceiling uses slot 11.
        If cmbPavimento_Tipo_interno.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(10) = cmbPavimento_Tipo_interno.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(10) = cmbPavimento_interno.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(10) = NumericUpDown_Pavimento_interno.Value
            ClGlobal.prog.Wizard.U_Struttura(10) = txtPavimento_U_interno.Text
            ClGlobal.prog.Wizard.Y_Struttura(10) = txtPavimento_Y_interno.Text
            ClGlobal.prog.Wizard.Nome_Struttura(10) = cmbPavimento_interno.Text
        End If

        If cmbSoffitto_Tipo_interno.Enabled = True Then
            ClGlobal.prog.Wizard.Tipo_Struttura(11) = cmbSoffitto_Tipo_interno.SelectedIndex
            ClGlobal.prog.Wizard.SottoTipo_Struttura(11) = cmbSoffitto_interno.SelectedIndex
            ClGlobal.prog.Wizard.Spessore_Struttura(11) = NumericUpDown_Soffitto_interno.Value
            ClGlobal.prog.Wizard.U_Struttura(11) = txtSoffitto_U_interno.Text
            ClGlobal.prog.Wizard.Y_Struttura(11) = txtSoffitto_Y_interno.Text
            ClGlobal.prog.Wizard.Nome_Struttura(11) = cmbSoffitto_interno.Text
        End If

        ' The door slot is written with no Enabled check, so it is always replaced by the current
        ' control values. Its subtype is fixed at 0 because no subtype combo is read for it.
        ClGlobal.prog.Wizard.Tipo_Struttura(9) = cmbPorta.SelectedIndex
        ClGlobal.prog.Wizard.SottoTipo_Struttura(9) = 0
        ClGlobal.prog.Wizard.Spessore_Struttura(9) = NumericUpDown_Porta.Value
        ClGlobal.prog.Wizard.U_Struttura(9) = txtPorta_U.Text
        ClGlobal.prog.Wizard.Y_Struttura(9) = txtPorta_Y.Text
        ClGlobal.prog.Wizard.Nome_Struttura(9) = cmbPorta.Text




        ' This line is reached even after errors were skipped, so True does not mean that every
        ' slot was written.
        Return True
    End Function
#End Region

End Class
