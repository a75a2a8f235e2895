' Cascades the wizard choices for each building element (walls, ceilings, floors and door) into a
' computed U value and a derived Y value. A change in a type combo refills the matching detail
' combo and selects its first entry. That selection fires the detail handler, which sets the
' thickness spinner's range, resets the spinner to its minimum and writes U through Calcola.
' Changing the spinner later recomputes U the same way, and every change to a U text box rewrites
' its paired Y box as half of U. While pEsci is True, the detail and spinner handlers return at
' once, so no U or Y value is written.
Imports TERMOLOG.Strumenti

Partial Public Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set to True on any key press in the numeric U/Y boxes; nothing in this class sets it back to
    ''' False.
    ''' </summary>
    Public Property Modificato As Boolean
    Sub New()
        ' Set before InitializeComponent so that the detail-combo and spinner handlers, which exit
        ' while pEsci is True, do not compute values while the designer code is still creating and
        ' filling the controls.
        pEsci = True
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Shared key filter for every U and Y text box, including the door pair.
    ''' </summary>
    Private Sub txtPareti_Vano1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtPareti_U_Esterno.KeyPress, txtPareti_Y_Esterno.KeyPress, txtPareti_U_Vano1.KeyPress, txtSoffitto_U_Esterno.KeyPress, txtSoffitto_U_Sottotetto.KeyPress,
       txtPavimento_U_Esterno.KeyPress, txtPavimento_U_Terreno.KeyPress, txtPavimento_U_Cantina.KeyPress, txtPareti_Y_Vano1.KeyPress, txtSoffitto_Y_Esterno.KeyPress, txtSoffitto_Y_SottoTetto.KeyPress,
       txtPavimento_Y_Esterno.KeyPress, txtPavimento_Y_Terreno.KeyPress, txtPavimento_Y_Cantina.KeyPress, txtPavimento_U_Garage.KeyPress, txtPavimento_Y_Garage.KeyPress, txtPareti_U_Vano2.KeyPress,
       txtPareti_Y_Vano2.KeyPress, txtPorta_U.KeyPress, txtPorta_Y.KeyPress, txtPareti_U_EC.KeyPress, txtPareti_Y_EC.KeyPress,
       txtSoffitto_U_interno.KeyPress, txtPavimento_U_interno.KeyPress, txtSoffitto_Y_interno.KeyPress, txtPavimento_Y_interno.KeyPress
        Modificato = True
        ' A typed period is swapped for a comma before validation, whatever Programma.Sep_Dec
        ' holds, so the checked character is always the comma form.
        If e.KeyChar = "." Then e.KeyChar = ","
        ' Setting Handled to True makes WinForms drop the key, so the helper's result decides
        ' whether the character reaches the box; it is judged against the current text and the
        ' trimmed decimal separator.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    ''' <summary>
    ''' Rebuilds the detail list for the element whose type combo changed, then selects its first
    ''' entry so the detail handler runs next. x picks the list family: 0 (default, never assigned)
    ''' for the four wall combos, 2 for ceilings toward outside or the attic, 1 for every floor and
    ''' the interior ceiling.
    ''' </summary>
    Private Sub cmbPareti_Tipo_Esterno_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbPareti_Tipo_EC.SelectedIndexChanged, cmbPareti_Tipo_Vano2.SelectedIndexChanged, cmbPareti_Tipo_Vano1.SelectedIndexChanged, cmbPareti_Tipo_Esterno.SelectedIndexChanged, cmbSoffitto_Tipo_interno.SelectedIndexChanged, cmbSoffitto_Tipo_Esterno.SelectedIndexChanged, cmbSoffitto_Tipo_SottoTetto.SelectedIndexChanged, cmbPavimento_Tipo_interno.SelectedIndexChanged, cmbPavimento_Tipo_Cantina.SelectedIndexChanged, cmbPavimento_Tipo_Esterno.SelectedIndexChanged, cmbPavimento_Tipo_Garage.SelectedIndexChanged, cmbPavimento_Tipo_Terreno.SelectedIndexChanged


        ' An unmatched sender leaves T as a new, unattached combo, and errors from the later steps
        ' are skipped rather than raised.
        On Error Resume Next

        Dim x As Integer

        Dim obj As DevComponents.DotNetBar.Controls.ComboBoxEx = CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx)

        Dim T As New DevComponents.DotNetBar.Controls.ComboBoxEx
        If sender Is cmbPareti_Tipo_Esterno Then T = cmbPareti_Esterno
        If sender Is cmbPareti_Tipo_Vano1 Then T = cmbPareti_Vano1
        If sender Is cmbPareti_Tipo_Vano2 Then T = cmbPareti_Vano2
        If sender Is cmbPareti_Tipo_EC Then T = cmbPareti_EC
        If sender Is cmbSoffitto_Tipo_Esterno Then T = cmbSoffitto_Esterno : x = 2
        If sender Is cmbSoffitto_Tipo_SottoTetto Then T = cmbSoffitto_Sottotetto : x = 2
        If sender Is cmbSoffitto_Tipo_interno Then
            T = cmbSoffitto_interno : x = 1
        End If
        If sender Is cmbPavimento_Tipo_Esterno Then T = cmbPavimento_Esterno : x = 1
        If sender Is cmbPavimento_Tipo_Cantina Then T = cmbPavimento_Cantina : x = 1
        If sender Is cmbPavimento_Tipo_Terreno Then T = cmbPavimento_Terreno : x = 1
        If sender Is cmbPavimento_Tipo_Garage Then T = cmbPavimento_Garage : x = 1
        If sender Is cmbPavimento_Tipo_interno Then
            T = cmbPavimento_interno : x = 1
        End If

        If pNuovoWizard Then
            ' In the new wizard mode the last type entry empties the detail combo and turns it
            ' into a Simple combo so a value can be typed. The handler returns before
            ' SelectedIndex is set, so the detail handler does not run for this choice.
            If obj.SelectedIndex = obj.Items.Count - 1 Then
                T.Items.Clear()
                T.DropDownStyle = ComboBoxStyle.Simple
                Exit Sub
            End If
        End If
        T.DropDownStyle = ComboBoxStyle.DropDownList
        ' BeginUpdate/EndUpdate suppress redrawing while the list is cleared and refilled.
        T.BeginUpdate()
        T.Items.Clear()
        If x = 0 Then
            ' Walls: type 0 gives five detail entries, and the detail handler's wall ranges use
            ' indexes 0 to 4 in this same order. Type 1 gives two entries, worded differently for
            ' the EC combo.
            Select Case CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex
                Case 0
                    T.Items.Add("Muratura di pietrame intonacata")
                    T.Items.Add("Muratura di mattoni pieni intonacati sulle due facce")
                    T.Items.Add("Muratura di mattoni semipieni o tufo")
                    T.Items.Add("Pannello prefabbricato in calcestruzzo non isolato")
                    T.Items.Add("Parete a cassa vuota con mattoni forati c)")

                Case 1

                    If sender Is cmbPareti_Tipo_EC Then
                        T.Items.Add("Divisori verticali opachi coibentati")
                        T.Items.Add("Divisori verticali opachi coibentati sugli ambienti interni")
                    Else
                        T.Items.Add("Chiusure verticali opache coibentate")
                        T.Items.Add("Chiusure verticali opache coibentate sugli ambienti interni")
                    End If
            End Select
        Else


            If x = 1 Then

                ' Only type index 0 fills this family. For any other index the list stays empty,
                ' and the SelectedIndex = 0 at the end raises an error that On Error Resume Next
                ' skips, so no detail selection follows.
                If CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex = 0 Then

                    ' Interior ceiling and interior floor share a four-entry list. All other
                    ' floors, including the garage, cantina and terreno combos, get the nine-entry
                    ' list.
                    If sender Is cmbSoffitto_Tipo_interno Or sender Is cmbPavimento_Tipo_interno Then
                        T.Items.Add("Soletta in laterocemento")
                        T.Items.Add("Solai prefabbricati in cls tipo predalles")
                        T.Items.Add("Solai sotto ambienti riscaldati")
                        T.Items.Add("Soletta in laterocemento")
                    Else
                        T.Items.Add("Soletta in laterocemento su ambienti non climatizzati non coibentati")
                        T.Items.Add("Solai prefabbricati in cls tipo predalles su ambienti non climatizzati non coibentati")
                        T.Items.Add("Solai sotto ambienti non climatizzati coibentati")
                        T.Items.Add("Soletta in laterocemento su cantina")
                        T.Items.Add("Soletta in laterocemento su vespaio o pilotis")
                        T.Items.Add("Basamento in calcestruzzo su terreno")
                        T.Items.Add("Basamenti su vespaio o cantina coibentati")
                        T.Items.Add("Basamenti su pilotis coibentati")
                        T.Items.Add("Basamenti su terreno coibentati")

                    End If
                End If

            Else
                If x = 2 Then
                    ' Ceilings toward outside or the attic: type 0 gives two entries, type 1 gives
                    ' three. Any other type index leaves the list empty.
                    Select Case CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex
                        Case 0
                            T.Items.Add("Strutture non coibentate")
                            T.Items.Add("Strutture coibentate")
                        Case 1
                            T.Items.Add("Tetto a falde in laterizio non coibentato")
                            T.Items.Add("Tetto in legno non coibentato")
                            T.Items.Add("Strutture coibentate")
                    End Select
                End If
            End If
        End If

        T.EndUpdate()
        ' Selecting the first entry raises the detail combo's SelectedIndexChanged, which
        ' recomputes the spinner range and U for the new list.
        T.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Responds to a detail (construction) choice by setting the thickness range, moving the
    ''' thickness to its minimum and recomputing U and, when needed, Y.
    ''' </summary>
    Private Sub cmbPareti_Esterno_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbPareti_EC.SelectedIndexChanged, cmbPareti_Vano1.SelectedIndexChanged, cmbPareti_Vano2.SelectedIndexChanged, cmbPareti_Esterno.SelectedIndexChanged, cmbSoffitto_interno.SelectedIndexChanged, cmbSoffitto_Esterno.SelectedIndexChanged, cmbSoffitto_Sottotetto.SelectedIndexChanged, cmbPavimento_interno.SelectedIndexChanged, cmbPavimento_Cantina.SelectedIndexChanged, cmbPavimento_Esterno.SelectedIndexChanged, cmbPavimento_Garage.SelectedIndexChanged, cmbPavimento_Terreno.SelectedIndexChanged

        On Error Resume Next

        If pEsci Then Exit Sub
        Dim idx As Integer

        Dim T_Wizard As New DevComponents.DotNetBar.Controls.ComboBoxEx

        ' These remain Nothing if the sender matches none of the checks below. Every later use
        ' then fails, and the failing statements are skipped.
        Dim U_Tipo As System.Windows.Forms.NumericUpDown = Nothing
        Dim U As System.Windows.Forms.TextBox = Nothing
        Dim Y As System.Windows.Forms.TextBox = Nothing


        ' The three plain wall combos leave idx at its default of 0. The EC wall sets it to 0
        ' explicitly further down, so all four walls share the wall ranges.
        If sender Is cmbPareti_Esterno Then T_Wizard = cmbPareti_Tipo_Esterno : U_Tipo = NumericUpDown_Pareti_Esterno : U = txtPareti_U_Esterno : Y = txtPareti_Y_Esterno
        If sender Is cmbPareti_Vano1 Then T_Wizard = cmbPareti_Tipo_Vano1 : U_Tipo = NumericUpDown_Pareti_Vano1 : U = txtPareti_U_Vano1 : Y = txtPareti_Y_Vano1
        If sender Is cmbPareti_Vano2 Then T_Wizard = cmbPareti_Tipo_Vano2 : U_Tipo = NumericUpDown_Pareti_Vano2 : U = txtPareti_U_Vano2 : Y = txtPareti_Y_Vano2

        If sender Is cmbSoffitto_Esterno Then T_Wizard = cmbSoffitto_Tipo_Esterno : idx = 2 : U_Tipo = NumericUpDown_Soffitto_Esterno : U = txtSoffitto_U_Esterno : Y = txtSoffitto_Y_Esterno
        If sender Is cmbSoffitto_Sottotetto Then T_Wizard = cmbSoffitto_Tipo_SottoTetto : idx = 2 : U_Tipo = NumericUpDown_Soffitto_SottoTetto : U = txtSoffitto_U_Sottotetto : Y = txtSoffitto_Y_SottoTetto


        If sender Is cmbPavimento_Esterno Then T_Wizard = cmbPavimento_Tipo_Esterno : idx = 1 : U_Tipo = NumericUpDown_Pavimento_Esterno : U = txtPavimento_U_Esterno : Y = txtPavimento_Y_Esterno
        If sender Is cmbPavimento_Cantina Then T_Wizard = cmbPavimento_Tipo_Cantina : idx = 1 : U_Tipo = NumericUpDown_Pavimento_Cantina : U = txtPavimento_U_Cantina : Y = txtPavimento_Y_Cantina
        If sender Is cmbPavimento_Terreno Then T_Wizard = cmbPavimento_Tipo_Terreno : idx = 1 : U_Tipo = NumericUpDown_Pavimento_Terreno : U = txtPavimento_U_Terreno : Y = txtPavimento_Y_Terreno
        If sender Is cmbPavimento_Garage Then T_Wizard = cmbPavimento_Tipo_Garage : idx = 1 : U_Tipo = NumericUpDown_Pavimento_Garage : U = txtPavimento_U_Garage : Y = txtPavimento_Y_Garage
        If sender Is cmbPavimento_interno Then T_Wizard = cmbPavimento_Tipo_interno : idx = 1 : U_Tipo = NumericUpDown_Pavimento_interno : U = txtPavimento_U_interno : Y = txtPavimento_Y_interno
        If sender Is cmbSoffitto_interno Then T_Wizard = cmbSoffitto_Tipo_interno : idx = 1 : U_Tipo = NumericUpDown_Soffitto_interno : U = txtSoffitto_U_interno : Y = txtSoffitto_Y_interno

        If sender Is cmbPareti_EC Then T_Wizard = cmbPareti_Tipo_EC : idx = 0 : U_Tipo = NumericUpDown_Pareti_EC : U = txtPareti_U_EC : Y = txtPareti_Y_EC

        ' Thickness ranges depend on category, type and detail index. For example, a wall with
        ' type 0 and detail 3 gets 15 to 40, and with type 1 and detail 1 gets 25 to 35.
        ' Combinations not listed here keep the spinner's previous range.
        Select Case idx
            Case 0
                Select Case T_Wizard.SelectedIndex

                    Case 0

                        Select Case CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex
                            Case 0
                                U_Tipo.Minimum = 30
                                U_Tipo.Maximum = 60
                            Case 1
                                U_Tipo.Minimum = 15
                                U_Tipo.Maximum = 60
                            Case 2
                                U_Tipo.Minimum = 15
                                U_Tipo.Maximum = 60
                            Case 3
                                U_Tipo.Minimum = 15
                                U_Tipo.Maximum = 40
                            Case 4
                                U_Tipo.Minimum = 25
                                U_Tipo.Maximum = 50
                        End Select

                    Case 1

                        Select Case CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedIndex

                            Case 0
                                U_Tipo.Minimum = 25
                                U_Tipo.Maximum = 40
                            Case 1
                                U_Tipo.Minimum = 25
                                U_Tipo.Maximum = 35
                        End Select

                End Select

            Case 1
                ' Floors and the interior ceiling only get a range for type 0. This matches the
                ' detail filler, which only builds a list for that type.
                If T_Wizard.SelectedIndex = 0 Then
                    U_Tipo.Minimum = 20
                    U_Tipo.Maximum = 35
                End If

            ' Both ceiling types receive the same 20 to 35 range.
            Case 2
                Select Case T_Wizard.SelectedIndex
                    Case 0
                        U_Tipo.Minimum = 20
                        U_Tipo.Maximum = 35
                    Case 1
                        U_Tipo.Minimum = 20
                        U_Tipo.Maximum = 35
                End Select

        End Select
        ' Moving the value to the minimum may raise the spinner's ValueChanged, which also writes
        ' U. When the value already equals the minimum no event fires, so the explicit Calcola
        ' call on the next line still sets U in that case.
        U_Tipo.Value = U_Tipo.Minimum
        ' Calcola receives the type combo, the detail combo, the thickness and the category.
        ' Writing U.Text also triggers that box's TextChanged handler, which sets Y to half of U.
        U.Text = Calcola(T_Wizard, sender, CDbl(U_Tipo.Value), idx)
        Dim MioY As Double
        ' A blank or non-numeric Y leaves MioY at 0, so it is treated the same as an explicit
        ' zero.
        If IsNumeric(Y.Text) Then MioY = CDbl(Y.Text)
        ' Y falls back to U * 0.5. For example, with U = 0,8, Y becomes 0,4 when converted back to
        ' text.
        If MioY = 0 Then Y.Text = CDbl(U.Text) * 0.5
    End Sub


    ''' <summary>
    ''' Recomputes U when a thickness spinner changes. The door has no spinner, so its U is only
    ''' edited by hand.
    ''' </summary>
    Private Sub numR15_Spessore_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown_Pareti_Vano1.ValueChanged, NumericUpDown_Pareti_Esterno.ValueChanged, NumericUpDown_Pareti_EC.ValueChanged, NumericUpDown_Soffitto_Esterno.ValueChanged, NumericUpDown_Soffitto_SottoTetto.ValueChanged, NumericUpDown_Pareti_Vano2.ValueChanged, NumericUpDown_Pavimento_Cantina.ValueChanged, NumericUpDown_Pavimento_Esterno.ValueChanged, NumericUpDown_Pavimento_Garage.ValueChanged, NumericUpDown_Pavimento_Terreno.ValueChanged, NumericUpDown_Pavimento_interno.ValueChanged, NumericUpDown_Soffitto_interno.ValueChanged
        On Error Resume Next
        If pEsci Then Exit Sub

        Dim T As System.Windows.Forms.NumericUpDown = CType(sender, System.Windows.Forms.NumericUpDown)
        Dim st As Integer
        Dim U As System.Windows.Forms.TextBox = Nothing
        Dim Y As System.Windows.Forms.TextBox = Nothing
        Dim T_Wizard As System.Windows.Forms.ComboBox = Nothing
        Dim T_Muro As New DevComponents.DotNetBar.Controls.ComboBoxEx

        ' Each spinner maps to its U and Y boxes, its type combo (held as a plain ComboBox) and
        ' its detail combo, matching the pairing used in the detail handler.
        If sender Is NumericUpDown_Pareti_Esterno Then U = txtPareti_U_Esterno : Y = txtPareti_Y_Esterno : T_Wizard = cmbPareti_Tipo_Esterno : T_Muro = cmbPareti_Esterno
        If sender Is NumericUpDown_Pareti_Vano1 Then U = txtPareti_U_Vano1 : Y = txtPareti_Y_Vano1 : T_Wizard = cmbPareti_Tipo_Vano1 : T_Muro = cmbPareti_Vano1
        If sender Is NumericUpDown_Pareti_Vano2 Then U = txtPareti_U_Vano2 : Y = txtPareti_Y_Vano2 : T_Wizard = cmbPareti_Tipo_Vano2 : T_Muro = cmbPareti_Vano2
        If sender Is NumericUpDown_Pareti_EC Then U = txtPareti_U_EC : Y = txtPareti_Y_EC : T_Wizard = cmbPareti_Tipo_EC : T_Muro = cmbPareti_EC

        If sender Is NumericUpDown_Soffitto_Esterno Then U = txtSoffitto_U_Esterno : Y = txtSoffitto_Y_Esterno : T_Wizard = cmbSoffitto_Tipo_Esterno : T_Muro = cmbSoffitto_Esterno
        If sender Is NumericUpDown_Soffitto_SottoTetto Then U = txtSoffitto_U_Sottotetto : Y = txtSoffitto_Y_SottoTetto : T_Wizard = cmbSoffitto_Tipo_SottoTetto : T_Muro = cmbSoffitto_Sottotetto

        If sender Is NumericUpDown_Pavimento_Cantina Then U = txtPavimento_U_Cantina : Y = txtPavimento_Y_Cantina : T_Wizard = cmbPavimento_Tipo_Cantina : T_Muro = cmbPavimento_Cantina
        If sender Is NumericUpDown_Pavimento_Esterno Then U = txtPavimento_U_Esterno : Y = txtPavimento_Y_Esterno : T_Wizard = cmbPavimento_Tipo_Esterno : T_Muro = cmbPavimento_Esterno
        If sender Is NumericUpDown_Pavimento_Garage Then U = txtPavimento_U_Garage : Y = txtPavimento_Y_Garage : T_Wizard = cmbPavimento_Tipo_Garage : T_Muro = cmbPavimento_Garage
        If sender Is NumericUpDown_Pavimento_Terreno Then U = txtPavimento_U_Terreno : Y = txtPavimento_Y_Terreno : T_Wizard = cmbPavimento_Tipo_Terreno : T_Muro = cmbPavimento_Terreno

        If sender Is NumericUpDown_Pavimento_interno Then U = txtPavimento_U_interno : Y = txtPavimento_Y_interno : T_Wizard = cmbPavimento_Tipo_interno : T_Muro = cmbPavimento_interno
        If sender Is NumericUpDown_Soffitto_interno Then U = txtSoffitto_U_interno : Y = txtSoffitto_Y_interno : T_Wizard = cmbSoffitto_Tipo_interno : T_Muro = cmbSoffitto_interno

        ' st uses the same category codes as x and idx: 0 for the four walls, 2 for ceilings
        ' toward outside or the attic, 1 for the remaining floors and the interior ceiling.
        If sender Is NumericUpDown_Pareti_Esterno Or sender Is NumericUpDown_Pareti_Vano1 Or sender Is NumericUpDown_Pareti_Vano2 Or sender Is NumericUpDown_Pareti_EC Then
            st = 0
        Else
            If sender Is NumericUpDown_Soffitto_Esterno Or sender Is NumericUpDown_Soffitto_SottoTetto Then
                st = 2
            Else
                st = 1
            End If

        End If

        U.Text = Calcola(T_Wizard, T_Muro, CDbl(T.Value), st)
        ' If Y is blank or not a number, CDbl raises an error and the statement is skipped, so Y1
        ' keeps its default 0 and the next line refills Y from U.
        Dim Y1 As Double = CDbl(Y.Text)
        If Y1 = 0 Then Y.Text = CDbl(U.Text) * 0.5
    End Sub

    ''' <summary>
    ''' Every change to a U box, whether typed or computed, overwrites its paired Y box with half of
    ''' U, so a hand-edited Y is replaced the next time U changes. Text that is not yet numeric,
    ''' such as a lone comma or an empty box, leaves Y unchanged.
    ''' </summary>
    Private Sub txtPareti_U_Esterno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPareti_U_Esterno.TextChanged
        If IsNumeric(txtPareti_U_Esterno.Text) Then txtPareti_Y_Esterno.Text = CalcolaY(CDbl(txtPareti_U_Esterno.Text), 0.5)
    End Sub
    Private Sub txtPareti_U_Vano1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPareti_U_Vano1.TextChanged
        If IsNumeric(txtPareti_U_Vano1.Text) Then txtPareti_Y_Vano1.Text = CalcolaY(CDbl(txtPareti_U_Vano1.Text), 0.5)
    End Sub
    Private Sub txtPareti_U_Vano2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPareti_U_Vano2.TextChanged
        If IsNumeric(txtPareti_U_Vano2.Text) Then txtPareti_Y_Vano2.Text = CalcolaY(CDbl(txtPareti_U_Vano2.Text), 0.5)
    End Sub
    ''' <summary>
    ''' Despite its name, this handler serves the EC wall pair.
    ''' </summary>
    Private Sub txtPareti_U_Vano2_TextChanged2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPareti_U_EC.TextChanged
        If IsNumeric(txtPareti_U_EC.Text) Then txtPareti_Y_EC.Text = CalcolaY(CDbl(txtPareti_U_EC.Text), 0.5)
    End Sub

    Private Sub txtSoffitto_U_Esterno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoffitto_U_Esterno.TextChanged
        If IsNumeric(txtSoffitto_U_Esterno.Text) Then txtSoffitto_Y_Esterno.Text = CalcolaY(CDbl(txtSoffitto_U_Esterno.Text), 0.5)
    End Sub
    Private Sub txtSoffitto_U_Sottotetto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoffitto_U_Sottotetto.TextChanged
        If IsNumeric(txtSoffitto_U_Sottotetto.Text) Then txtSoffitto_Y_SottoTetto.Text = CalcolaY(CDbl(txtSoffitto_U_Sottotetto.Text), 0.5)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler serves the interior ceiling pair.
    ''' </summary>
    Private Sub txtSoffitto_U_Sottotetto_TextChanged_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSoffitto_U_interno.TextChanged
        If IsNumeric(txtSoffitto_U_interno.Text) Then txtSoffitto_Y_interno.Text = CalcolaY(CDbl(txtSoffitto_U_interno.Text), 0.5)
    End Sub

    ''' <summary>
    ''' Despite its name, this handler serves the interior floor pair.
    ''' </summary>
    Private Sub txtSoffitto_U_Sottotetto_TextChanged_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPavimento_U_interno.TextChanged
        If IsNumeric(txtPavimento_U_interno.Text) Then txtPavimento_Y_interno.Text = CalcolaY(CDbl(txtPavimento_U_interno.Text), 0.5)
    End Sub


    Private Sub txtPavimento_U_Esterno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPavimento_U_Esterno.TextChanged
        If IsNumeric(txtPavimento_U_Esterno.Text) Then txtPavimento_Y_Esterno.Text = CalcolaY(CDbl(txtPavimento_U_Esterno.Text), 0.5)
    End Sub
    Private Sub txtPavimento_U_Terreno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPavimento_U_Terreno.TextChanged
        If IsNumeric(txtPavimento_U_Terreno.Text) Then txtPavimento_Y_Terreno.Text = CalcolaY(CDbl(txtPavimento_U_Terreno.Text), 0.5)
    End Sub
    Private Sub txtPavimento_U_Cantina_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPavimento_U_Cantina.TextChanged
        If IsNumeric(txtPavimento_U_Cantina.Text) Then txtPavimento_Y_Cantina.Text = CalcolaY(CDbl(txtPavimento_U_Cantina.Text), 0.5)
    End Sub

    Private Sub txtPavimento_U_Garage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPavimento_U_Garage.TextChanged
        If IsNumeric(txtPavimento_U_Garage.Text) Then txtPavimento_Y_Garage.Text = CalcolaY(CDbl(txtPavimento_U_Garage.Text), 0.5)
    End Sub
    ''' <summary>
    ''' Despite its name, this handler serves the door pair. It applies the same 0.5 factor as the
    ''' structural elements.
    ''' </summary>
    Private Sub txtPavimento_U_Garage_TextChanged_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPorta_U.TextChanged
        If IsNumeric(txtPorta_U.Text) Then txtPorta_Y.Text = CalcolaY(CDbl(txtPorta_U.Text), 0.5)
    End Sub
    ''' <summary>
    ''' Scales U by f. Every caller in this class passes 0.5, so a U of 1,2 produces a Y of 0,6.
    ''' </summary>
    Private Function CalcolaY(U As Double, ByVal f As Double) As Double
        On Error Resume Next

        CalcolaY = U * f
    End Function
End Class
