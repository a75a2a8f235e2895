' Validates the inputs on a biomass generator form and returns True only when every check passes.
' On the first failing check it shows a modal message box, switches the tab pages that hold the
' bad field where needed, moves focus to that field and returns False. No later checks run after a
' failure. Which checks run depends on istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione (0, 1
' or 2) and on whether certain frames and panels are visible or fields are enabled. The caller
' should treat False as "stay on the form"; apart from focus and tab selection, nothing on the
' form is changed.
Partial Public Class ctrGEN_Biomassa
    Inherits UserControl

#Region "funzioni"

    ''' <summary>
    ''' Checks run in a fixed order: the name first, then the temperature frame, then the frame with
    ''' txtTeta_w_gn_w, then the block for the chosen calculation method. The first check that fails
    ''' decides which message the user sees and which field gets focus, so reordering blocks changes
    ''' what the user is told first.
    ''' </summary>
    Private Function controlliCampi() As Boolean
        ' Assigning False to the function name up front means every Exit Function below returns
        ' False. The only path to True is reaching Return True at the end.
        controlliCampi = False
        Dim VP As String = ""
        ' Only an exactly empty string is rejected here. A name made only of spaces passes.
        If txtNomeGen.Text = "" Then
            ' MsgBox is modal, so focus and tab changes below only happen after the user closes
            ' the dialog.
            MsgBox(My.Resources.E_necessario_inserire_il_nome_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
            ' Focus puts the cursor in the field the message refers to, so the user can correct it
            ' at once.
            txtNomeGen.Focus()
            Exit Function
        End If
        'Campi rispetto a nuovo menu prestazioni di calcolo
        If FrameTMandata_Ritorno.Visible Then
            ' CInt converts the method value to an integer before matching. Case Is <> 0 matches
            ' 1, 2 and any other nonzero value, so method 0 is the only one that skips these
            ' checks.
            Select Case CInt(istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione)
                Case Is <> 0
                    ' The emptiness test reads Text, while the numeric tests below read
                    ' TextBox.Value. The Text check has to come first so that an empty field gets
                    ' the "missing value" message rather than a range message.
                    If txtTMandataProgetto.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_la_tempe, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                        txtTMandataProgetto.Focus()
                        Exit Function
                    End If
                    ' Values below 18 are rejected and 18 itself is accepted. For example, 17.5
                    ' fails and 18.0 passes.
                    If CDbl(txtTMandataProgetto.TextBox.Value) < 18 Then
                        MsgBox(My.Resources.La_temperatura_di_mandata_di_p0, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                        txtTMandataProgetto.Focus()
                        Exit Function
                    End If
                    If txtTRitornoProgetto.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_la_tempe0, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                        txtTRitornoProgetto.Focus()
                        Exit Function
                    End If
                    ' Same lower bound of 18 as the supply field, applied to txtTRitornoProgetto
                    ' with its own message.
                    If CDbl(txtTRitornoProgetto.TextBox.Value) < 18 Then
                        MsgBox(My.Resources.La_temperatura_di_ritorno_di_p2, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                        txtTRitornoProgetto.Focus()
                        Exit Function
                    End If
                    ' Rejects a return value above the supply value, e.g. supply 60 with return
                    ' 65. Equal values pass this test but are caught by the next one.
                    If CDbl(txtTRitornoProgetto.TextBox.Value) > CDbl(txtTMandataProgetto.TextBox.Value) Then
                        MsgBox(My.Resources.La_temperatura_di_ritorno_di_p0, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                        txtTRitornoProgetto.Focus()
                        Exit Function
                    End If
                    ' After the previous check, return is at most supply, so this absolute
                    ' difference is supply minus return and must be at least 1. For example,
                    ' 70/69.5 gives 0.5 and is rejected, while 70/69 gives exactly 1 and is
                    ' accepted.
                    If Math.Abs(CDbl(txtTRitornoProgetto.TextBox.Value) - CDbl(txtTMandataProgetto.TextBox.Value)) < 1 Then
                        MsgBox(My.Resources.La_temperatura_di_ritorno_di_p1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                        txtTRitornoProgetto.Focus()
                        Exit Function
                    End If
            End Select

        End If
        ' This check does not depend on the calculation method, only on the frame being visible.
        ' Negative values are rejected and zero is accepted.
        If FrameTACS_B2_B3.Visible Then
            If CDbl(txtTeta_w_gn_w.TextBox.Value) < 0 Then
                MsgBox(My.Resources.Il_valore_della_T_media_dell_a, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                txtTeta_w_gn_w.Focus()
                Exit Function
            End If
        End If
        ' The method is read again here to pick the field set to validate. A value other than 0, 1
        ' or 2 matches no Case, so no method-specific checks run and the function returns True.
        Select Case CInt(istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione)
            Case 0
                'caldaie da dichiarazione di conformità
                If CDbl(txtFi_gn_Pn_Semp.TextBox.Value) <= 0 Then
                    MsgBox(My.Resources.Il_valore_della_potenza_utile_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtFi_gn_Pn_Semp.Focus()
                    Exit Function
                End If
                ' Unlike the line above, this reads Value directly on txtFi_gn_Pint_Semp instead
                ' of going through its TextBox.
                If CDbl(txtFi_gn_Pint_Semp.Value) <= 0 Then
                    MsgBox(My.Resources.Il_valore_della_potenza_interm, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtFi_gn_Pint_Semp.Focus()
                    Exit Function
                End If
                ' When the modulating checkbox is ticked, a minimum value is also required. It
                ' must be positive and must not exceed txtFi_gn_Pn_Semp.
                If chkModulante.Checked = True Then
                    If CDbl(txtFi_gn_Pn_SempMIN.TextBox.Value) <= 0 Then
                        MsgBox(My.Resources.Il_valore_della_potenza_utile_0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtFi_gn_Pn_SempMIN.Focus()
                        Exit Function
                    End If
                    ' Equal values pass and only a strictly larger minimum fails. For example,
                    ' minimum 12 with txtFi_gn_Pn_Semp at 10 is rejected. Focus goes to
                    ' txtFi_gn_Pn_Semp, not to the minimum field.
                    If CDbl(txtFi_gn_Pn_SempMIN.TextBox.Value) > CDbl(txtFi_gn_Pn_Semp.TextBox.Value) Then
                        MsgBox(My.Resources.Il_valore_della_potenza_utile_1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtFi_gn_Pn_Semp.Focus()
                        Exit Function
                    End If
                End If

                ' The W-suffixed fields are checked only when this panel is visible. They mirror
                ' the checks on the fields above, field for field and in the same order.
                If PanelPnCasiPrioritaACS_SEMP.Visible = True Then
                    ' The value is converted with CSng (single precision) for the sign test. The
                    ' max/min comparison below converts with CDbl.
                    If CSng(txtFi_gn_Pn_SempW.TextBox.Value) <= 0 Then
                        MsgBox(My.Resources.Il_valore_della_potenza_utile_2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtFi_gn_Pn_SempW.Focus()
                        Exit Function
                    End If
                    If CDbl(txtFi_gn_Pint_SempW.Value) <= 0 Then
                        MsgBox(My.Resources.Il_valore_della_potenza_interm0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtFi_gn_Pint_SempW.Focus()
                        Exit Function
                    End If
                    If chkModulante.Checked = True Then
                        ' The modulating flag is shared with the block above. Ticking it therefore
                        ' also requires a positive minimum for the W fields whenever the panel is
                        ' visible.
                        If CSng(txtFi_gn_Pn_SempMINW.TextBox.Value) <= 0 Then
                            MsgBox(My.Resources.Il_valore_della_potenza_utile_3, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtFi_gn_Pn_SempMINW.Focus()
                            Exit Function
                        End If
                        ' As above, a minimum equal to txtFi_gn_Pn_SempW is allowed. When the
                        ' minimum is larger, focus goes to txtFi_gn_Pn_SempW.
                        If CDbl(txtFi_gn_Pn_SempMINW.TextBox.Value) > CDbl(txtFi_gn_Pn_SempW.TextBox.Value) Then
                            MsgBox(My.Resources.Il_valore_della_potenza_utile_4, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtFi_gn_Pn_SempW.Focus()
                            Exit Function
                        End If
                    End If
                End If

                ' The lower bound reads txtValoreBase.Value and rejects zero and negatives. The
                ' upper bound on the next check reads the Text of the same control.
                If CDbl(txtValoreBase.Value) <= 0 Then
                    MsgBox(My.Resources.Il_valore_del_rendimento_a_pot, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtValoreBase.Focus()
                    Exit Function
                End If
                ' The accepted range is therefore above 0 and up to 1.5 inclusive. For example,
                ' 1.5 passes and 1.51 fails.
                If CDbl(txtValoreBase.Text) > 1.5 Then
                    MsgBox(My.Resources.Il_valore_del_rendimento_a_pot0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtValoreBase.Focus()
                    Exit Function
                End If

            ' Method 1 validates three groups, each on its own page of TabControlB2: page 0, then
            ' page 1, then page 2. Each failure selects the page before focusing the field, so the
            ' field is visible when it receives focus. txtKgn and txtP_gn_env are checked after
            ' the groups without changing the page.
            Case 1 'tabella B2
                If txtFi_gn_Pn.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 0
                    txtFi_gn_Pn.Focus()
                    Exit Function
                Else
                    ' IsNumeric guards the CDbl conversion below. Text such as "abc" is reported
                    ' with the value message instead of reaching CDbl. The empty case was already
                    ' handled with its own message.
                    If Not IsNumeric(txtFi_gn_Pn.Text) Then
                        MsgBox(My.Resources.Il_valore_della_potenza_utile_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 0
                        txtFi_gn_Pn.Focus()
                        Exit Function
                    Else
                        ' Zero and negative values share the same message as non-numeric input.
                        ' Only a strictly positive number passes.
                        If CDbl(txtFi_gn_Pn.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_della_potenza_utile_, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 0
                            txtFi_gn_Pn.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' The W counterpart on page 0 is required only while this panel is visible. It
                ' follows the same empty, numeric and positive sequence.
                If PanelPnCasiPrioritaACS_B2Nominale.Visible = True Then
                    If txtFi_gn_PnW.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor3, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 0
                        txtFi_gn_PnW.Focus()
                        Exit Function
                    Else
                        If Not IsNumeric(txtFi_gn_PnW.Text) Then
                            MsgBox(My.Resources.Il_valore_della_potenza_utile_2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 0
                            txtFi_gn_PnW.Focus()
                            Exit Function
                        Else
                            If CDbl(txtFi_gn_PnW.Text) <= 0 Then
                                MsgBox(My.Resources.Il_valore_della_potenza_utile_2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                                TabControlB2.SelectedIndex = 0
                                txtFi_gn_PnW.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If

                ' txtEta_gn_Pn must be greater than 0 and at most 2. For example, 0 and 2.01 fail
                ' while 0.95 and 2 pass.
                If txtEta_gn_Pn.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor4, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 0
                    txtEta_gn_Pn.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtEta_gn_Pn.Text) Then
                        MsgBox(My.Resources.Il_valore_del_rendimento_a_pot, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 0
                        txtEta_gn_Pn.Focus()
                        Exit Function
                    Else
                        If CDbl(txtEta_gn_Pn.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_del_rendimento_a_pot, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 0
                            txtEta_gn_Pn.Focus()
                            Exit Function
                        End If
                        If CDbl(txtEta_gn_Pn.Text) > 2 Then
                            MsgBox(My.Resources.Il_valore_del_rendimento_a_pot0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 0
                            txtEta_gn_Pn.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' There is no separate emptiness test here. IsNumeric returns False for an empty
                ' string, so an empty field gets the same message as non-numeric text.
                If Not IsNumeric(txtTeta_gn_test_Pn.Text) Then
                    MsgBox(My.Resources.Il_valore_della_temperatura_me1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 0
                    txtTeta_gn_test_Pn.Focus()
                    Exit Function
                Else
                    ' The accepted range is 20 to 100 inclusive. Values below 20 and values above
                    ' 100 get different messages.
                    If CDbl(txtTeta_gn_test_Pn.Text) < 20 Then
                        MsgBox(My.Resources.Il_valore_della_temperatura_me1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 0
                        txtTeta_gn_test_Pn.Focus()
                        Exit Function
                    End If
                    If CDbl(txtTeta_gn_test_Pn.Text) > 100 Then
                        MsgBox(My.Resources.Il_valore_della_temperatura_me2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 0
                        txtTeta_gn_test_Pn.Focus()
                        Exit Function
                    End If
                End If
                ' Zero is accepted here, because only values below 0 are rejected. An empty field
                ' is rejected through IsNumeric.
                If Not IsNumeric(txtW_aux_Pn.Text) Then
                    MsgBox(My.Resources.Il_valore_del_consumo_elettric, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 0
                    txtW_aux_Pn.Focus()
                    Exit Function
                Else
                    If CDbl(txtW_aux_Pn.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_del_consumo_elettric, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 0
                        txtW_aux_Pn.Focus()
                        Exit Function
                    End If
                End If
                '*********************
                If txtFi_gn_Pint.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor5, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    ' Page 1 of TabControlB2 holds this second group. It repeats the page 0
                    ' pattern for txtFi_gn_Pint, its W counterpart, txtEta_gn_Pint,
                    ' txtTeta_gn_test_Pint and txtW_aux_Pint.
                    TabControlB2.SelectedIndex = 1
                    txtFi_gn_Pint.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtFi_gn_Pint.Text) Then
                        MsgBox(My.Resources.Il_valore_della_potenza_interm, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 1
                        txtFi_gn_Pint.Focus()
                        Exit Function
                    Else
                        If CDbl(txtFi_gn_Pint.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_della_potenza_interm, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 1
                            txtFi_gn_Pint.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' The W counterpart on page 1 depends on its own panel,
                ' PanelPnCasiPrioritaACS_B2Intermedia. It can therefore be required independently
                ' of the one on page 0.
                If PanelPnCasiPrioritaACS_B2Intermedia.Visible = True Then
                    If txtFi_gn_PintW.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor6, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 1
                        txtFi_gn_PintW.Focus()
                        Exit Function
                    Else
                        If Not IsNumeric(txtFi_gn_PintW.Text) Then
                            MsgBox(My.Resources.Il_valore_della_potenza_interm0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 1
                            txtFi_gn_PintW.Focus()
                            Exit Function
                        Else
                            If CDbl(txtFi_gn_PintW.Text) <= 0 Then
                                MsgBox(My.Resources.Il_valore_della_potenza_interm0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                                TabControlB2.SelectedIndex = 1
                                txtFi_gn_PintW.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If

                ' Same range as on page 0: greater than 0 and at most 2, with zero and negatives
                ' sharing one message.
                If txtEta_gn_Pint.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor7, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 1
                    txtEta_gn_Pint.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtEta_gn_Pint.Text) Then
                        MsgBox(My.Resources.Il_valore_del_rendimento_a_pot1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 1
                        txtEta_gn_Pint.Focus()
                        Exit Function
                    Else
                        If CDbl(txtEta_gn_Pint.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_del_rendimento_a_pot1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 1
                            txtEta_gn_Pint.Focus()
                            Exit Function
                        End If
                        If CDbl(txtEta_gn_Pint.Text) > 2 Then
                            MsgBox(My.Resources.Il_valore_del_rendimento_a_pot2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 1
                            txtEta_gn_Pint.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' Same 20 to 100 inclusive range as on page 0, with an empty field caught by
                ' IsNumeric.
                If Not IsNumeric(txtTeta_gn_test_Pint.Text) Then
                    MsgBox(My.Resources.Il_valore_della_temperatura_me3, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 1
                    txtTeta_gn_test_Pint.Focus()
                    Exit Function
                Else
                    If CDbl(txtTeta_gn_test_Pint.Text) < 20 Then
                        MsgBox(My.Resources.Il_valore_della_temperatura_me3, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 1
                        txtTeta_gn_test_Pint.Focus()
                        Exit Function
                    End If
                    If CDbl(txtTeta_gn_test_Pint.Text) > 100 Then
                        MsgBox(My.Resources.Il_valore_della_temperatura_me4, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 1
                        txtTeta_gn_test_Pint.Focus()
                        Exit Function
                    End If
                End If
                ' Zero or more is accepted. Empty or non-numeric text is rejected.
                If Not IsNumeric(txtW_aux_Pint.Text) Then
                    MsgBox(My.Resources.Il_valore_del_consumo_elettric0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 1
                    txtW_aux_Pint.Focus()
                    Exit Function
                Else
                    If CDbl(txtW_aux_Pint.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_del_consumo_elettric0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 1
                        txtW_aux_Pint.Focus()
                        Exit Function
                    End If
                End If
                '****************************************
                If txtFi_gn_l_Po.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor8, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    ' Page 2 holds the third group. txtFi_gn_l_Po must be strictly positive, while
                    ' txtW_aux_Po below only has to be zero or more.
                    TabControlB2.SelectedIndex = 2
                    txtFi_gn_l_Po.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtFi_gn_l_Po.Text) Then
                        MsgBox(My.Resources.Il_valore_della_perdita_a_cari, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 2
                        txtFi_gn_l_Po.Focus()
                        Exit Function
                    Else
                        If CDbl(txtFi_gn_l_Po.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_della_perdita_a_cari, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB2.SelectedIndex = 2
                            txtFi_gn_l_Po.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' Like the other txtW_aux fields, this one has no separate emptiness test, and
                ' zero passes.
                If Not IsNumeric(txtW_aux_Po.Text) Then
                    MsgBox(My.Resources.Il_valore_del_consumo_elettric1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB2.SelectedIndex = 2
                    txtW_aux_Po.Focus()
                    Exit Function
                Else
                    If CDbl(txtW_aux_Po.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_del_consumo_elettric1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB2.SelectedIndex = 2
                        txtW_aux_Po.Focus()
                        Exit Function
                    End If
                End If
                ' txtKgn is not on a TabControlB2 page, so no page is selected before focusing it.
                ' Its accepted range is 0 to 1 inclusive, and every failure shows the same
                ' message.
                If txtKgn.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_la_quota, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtKgn.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtKgn.Text) Then
                        MsgBox(My.Resources.Il_valore_della_quota_del_cons, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtKgn.Focus()
                        Exit Function
                    Else
                        If CDbl(txtKgn.Text) < 0 Then
                            MsgBox(My.Resources.Il_valore_della_quota_del_cons, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtKgn.Focus()
                            Exit Function
                        End If
                        If CDbl(txtKgn.Text) > 1 Then
                            MsgBox(My.Resources.Il_valore_della_quota_del_cons, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtKgn.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' txtP_gn_env has no explicit emptiness test and uses the same 0 to 1 inclusive
                ' range as txtKgn. For example, 0 and 1 pass, while -0.1 and 1.2 fail.
                If Not IsNumeric(txtP_gn_env.Text) Then
                    MsgBox(My.Resources.Il_valore_della_frazione_delle, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtP_gn_env.Focus()
                    Exit Function
                Else
                    If CDbl(txtP_gn_env.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_della_frazione_delle, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtP_gn_env.Focus()
                        Exit Function
                    End If
                    If CDbl(txtP_gn_env.Text) > 1 Then
                        MsgBox(My.Resources.Il_valore_della_frazione_delle, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtP_gn_env.Focus()
                        Exit Function
                    End If
                End If

            ' Method 2 uses two tab controls: TabControlB3 and TabControlPotenze. For fields
            ' inside TabControlPotenze, both are set so that the field can be seen.
            Case 2 'tabella B3
                '*************************************
                If txtB3_ficn.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor9, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    ' Page 0 of TabControlB3 combined with page 0 of TabControlPotenze brings
                    ' txtB3_ficn and its minimum and reference fields into view.
                    TabControlB3.SelectedIndex = 0
                    TabControlPotenze.SelectedIndex = 0
                    txtB3_ficn.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtB3_ficn.Text) Then
                        MsgBox(My.Resources.Il_valore_della_potenza_al_foc, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        TabControlPotenze.SelectedIndex = 0
                        txtB3_ficn.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_ficn.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_della_potenza_al_foc, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB3.SelectedIndex = 0
                            TabControlPotenze.SelectedIndex = 0
                            txtB3_ficn.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' The minimum field is checked only while it is enabled. When it is disabled, its
                ' content is ignored completely, even if it is empty or invalid.
                If txtB3_ficnmin.Enabled Then
                    If txtB3_ficnmin.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor10, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        TabControlPotenze.SelectedIndex = 0
                        txtB3_ficnmin.Focus()
                        Exit Function
                    Else
                        If Not IsNumeric(txtB3_ficnmin.Text) Then
                            MsgBox(My.Resources.Il_valore_della_potenza_minima, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB3.SelectedIndex = 0
                            TabControlPotenze.SelectedIndex = 0
                            txtB3_ficnmin.Focus()
                            Exit Function
                        Else
                            If CDbl(txtB3_ficnmin.Text) <= 0 Then
                                MsgBox(My.Resources.Il_valore_della_potenza_minima, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                                TabControlB3.SelectedIndex = 0
                                TabControlPotenze.SelectedIndex = 0
                                txtB3_ficnmin.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                End If

                ' Zero is accepted for txtB3_firef, while txtB3_ficn above must be strictly
                ' positive. An empty field is rejected through IsNumeric.
                If Not IsNumeric(txtB3_firef.Text) Then
                    MsgBox(My.Resources.Il_valore_della_potenza_di_rif, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB3.SelectedIndex = 0
                    TabControlPotenze.SelectedIndex = 0
                    txtB3_firef.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_firef.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_della_potenza_di_rif, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        TabControlPotenze.SelectedIndex = 0
                        txtB3_firef.Focus()
                        Exit Function
                    End If
                End If
                ' The W set is validated only when TabControlPotenze has exactly two pages. The
                ' page count, not a flag, decides whether these fields are required. Failures in
                ' this block select page 1 of TabControlPotenze.
                If TabControlPotenze.TabCount = 2 Then
                    If txtB3_ficnW.Text = "" Then
                        MsgBox(My.Resources.E_necessario_inserire_il_valor11, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        TabControlPotenze.SelectedIndex = 1
                        txtB3_ficnW.Focus()
                        Exit Function
                    Else
                        If Not IsNumeric(txtB3_ficnW.Text) Then
                            MsgBox(My.Resources.Il_valore_della_potenza_al_foc0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB3.SelectedIndex = 0
                            TabControlPotenze.SelectedIndex = 1
                            txtB3_ficnW.Focus()
                            Exit Function
                        Else
                            If CDbl(txtB3_ficnW.Text) <= 0 Then
                                MsgBox(My.Resources.Il_valore_della_potenza_al_foc0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                                TabControlB3.SelectedIndex = 0
                                TabControlPotenze.SelectedIndex = 1
                                txtB3_ficnW.Focus()
                                Exit Function
                            End If
                        End If
                    End If
                    ' Same rule as txtB3_ficnmin: while the field is enabled it must be present,
                    ' numeric and strictly positive; while disabled it is skipped.
                    If txtB3_ficnminW.Enabled Then
                        If txtB3_ficnminW.Text = "" Then
                            MsgBox(My.Resources.E_necessario_inserire_il_valor12, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB3.SelectedIndex = 0
                            TabControlPotenze.SelectedIndex = 1
                            txtB3_ficnminW.Focus()
                            Exit Function
                        Else
                            If Not IsNumeric(txtB3_ficnminW.Text) Then
                                MsgBox(My.Resources.Il_valore_della_potenza_minima0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                                TabControlB3.SelectedIndex = 0
                                TabControlPotenze.SelectedIndex = 1
                                txtB3_ficnminW.Focus()
                                Exit Function
                            Else
                                If CDbl(txtB3_ficnminW.Text) <= 0 Then
                                    MsgBox(My.Resources.Il_valore_della_potenza_minima0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                                    TabControlB3.SelectedIndex = 0
                                    TabControlPotenze.SelectedIndex = 1
                                    txtB3_ficnminW.Focus()
                                    Exit Function
                                End If
                            End If
                        End If
                    End If

                    ' Zero is accepted here, as for txtB3_firef. Negative and non-numeric input
                    ' are rejected.
                    If Not IsNumeric(txtB3_firefW.Text) Then
                        MsgBox(My.Resources.Il_valore_della_potenza_di_rif0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        TabControlPotenze.SelectedIndex = 1
                        txtB3_firefW.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_firefW.Text) < 0 Then
                            MsgBox(My.Resources.Il_valore_della_potenza_di_rif0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB3.SelectedIndex = 0
                            TabControlPotenze.SelectedIndex = 1
                            txtB3_firefW.Focus()
                            Exit Function
                        End If
                    End If
                End If

                ' From here on, only TabControlB3 is set to page 0 and TabControlPotenze keeps
                ' whatever page it had. Zero is accepted, and an empty field is rejected through
                ' IsNumeric.
                If Not IsNumeric(txtB3_wbr.Text) Then
                    MsgBox(My.Resources.Il_valore_della_potenza_elettr0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB3.SelectedIndex = 0
                    txtB3_wbr.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_wbr.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_della_potenza_elettr0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        txtB3_wbr.Focus()
                        Exit Function
                    End If
                End If

                ' Checked only while enabled. There is no separate emptiness message, so an empty
                ' enabled field gets the same message as non-numeric text.
                If txtB3_wbrmin.Enabled Then
                    If Not IsNumeric(txtB3_wbrmin.Text) Then
                        MsgBox(My.Resources.Il_valore_della_potenza_elettr1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        txtB3_wbrmin.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_wbrmin.Text) < 0 Then
                            MsgBox(My.Resources.Il_valore_della_potenza_elettr1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            TabControlB3.SelectedIndex = 0
                            txtB3_wbrmin.Focus()
                            Exit Function
                        End If
                    End If
                End If

                ' txtB3_kbr must be between 0 and 1 inclusive. For example, 0.8 passes and 1.05
                ' fails, and all three failure cases share one message.
                If Not IsNumeric(txtB3_kbr.Text) Then
                    MsgBox(My.Resources.Il_valore_del_fattore_di_recup, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB3.SelectedIndex = 0
                    txtB3_kbr.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_kbr.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_del_fattore_di_recup, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        txtB3_kbr.Focus()
                        Exit Function
                    End If
                    If CDbl(txtB3_kbr.Text) > 1 Then
                        MsgBox(My.Resources.Il_valore_del_fattore_di_recup, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        txtB3_kbr.Focus()
                        Exit Function
                    End If
                End If

                ' txtB3_waf follows the same rule as txtB3_wbr: numeric and not negative, with
                ' zero allowed.
                If Not IsNumeric(txtB3_waf.Text) Then
                    MsgBox(My.Resources.Il_valore_della_potenza_elettr2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB3.SelectedIndex = 0
                    txtB3_waf.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_waf.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_della_potenza_elettr2, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        txtB3_waf.Focus()
                        Exit Function
                    End If
                End If
                ' txtB3_kaf has the same 0 to 1 inclusive range as txtB3_kbr.
                If Not IsNumeric(txtB3_kaf.Text) Then
                    MsgBox(My.Resources.Il_valore_del_fattore_di_recup0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB3.SelectedIndex = 0
                    txtB3_kaf.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_kaf.Text) < 0 Then
                        MsgBox(My.Resources.Il_valore_del_fattore_di_recup0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        txtB3_kaf.Focus()
                        Exit Function
                    End If
                    If CDbl(txtB3_kaf.Text) > 1 Then
                        MsgBox(My.Resources.Il_valore_del_fattore_di_recup0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 0
                        txtB3_kaf.Focus()
                        Exit Function
                    End If
                End If
                ' txtB3_Eta30 is on page 1 of TabControlB3. It accepts 0 up to 2 inclusive,
                ' because the lower test is strictly less than 0. txtB3_Eta100 below rejects 0.
                If Not IsNumeric(txtB3_Eta30.Text) Then
                    MsgBox(My.Resources.Il_rendimento_al_30_deve_esser, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB3.SelectedIndex = 1
                    txtB3_Eta30.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_Eta30.Text) < 0 Then
                        MsgBox(My.Resources.Il_rendimento_al_30_deve_esser, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 1
                        txtB3_Eta30.Focus()
                        Exit Function
                    End If
                    If CDbl(txtB3_Eta30.Text) > 2 Then
                        MsgBox(My.Resources.Il_rendimento_al_30_deve_esser, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 1
                        txtB3_Eta30.Focus()
                        Exit Function
                    End If
                End If
                ' txtB3_Eta100 must be greater than 0 and at most 2. For example, 0 fails, 0.9
                ' passes and 2 passes.
                If Not IsNumeric(txtB3_Eta100.Text) Then
                    MsgBox(My.Resources.Il_rendimento_al_100_deve_esse, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    TabControlB3.SelectedIndex = 1
                    txtB3_Eta100.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_Eta100.Text) <= 0 Then
                        MsgBox(My.Resources.Il_rendimento_al_100_deve_esse, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 1
                        txtB3_Eta100.Focus()
                        Exit Function
                    End If
                    If CDbl(txtB3_Eta100.Text) > 2 Then
                        MsgBox(My.Resources.Il_rendimento_al_100_deve_esse, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        TabControlB3.SelectedIndex = 1
                        txtB3_Eta100.Focus()
                        Exit Function
                    End If
                End If

                ' No tab page is selected for the remaining fields, so focus goes to them on
                ' whichever pages are showing. txtB3_pchon must be present, numeric and zero or
                ' more.
                If txtB3_pchon.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor13, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtB3_pchon.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtB3_pchon.Text) Then
                        MsgBox(My.Resources.Il_valore_della_perdita_al_cam, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtB3_pchon.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_pchon.Text) < 0 Then
                            MsgBox(My.Resources.Il_valore_della_perdita_al_cam, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtB3_pchon.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' Checked only while enabled, with no separate emptiness message. Zero and above
                ' pass.
                If txtB3_PchonMin.Enabled Then
                    If Not IsNumeric(txtB3_PchonMin.Text) Then
                        MsgBox(My.Resources.Il_valore_della_perdita_al_cam0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtB3_PchonMin.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_PchonMin.Text) < 0 Then
                            MsgBox(My.Resources.Il_valore_della_perdita_al_cam0, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtB3_PchonMin.Focus()
                            Exit Function
                        End If
                    End If
                End If
                ' txtB3_Pchoff must be strictly positive, unlike txtB3_pchon, which accepts zero.
                If txtB3_Pchoff.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor14, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtB3_Pchoff.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtB3_Pchoff.Text) Then
                        MsgBox(My.Resources.Il_valore_della_perdita_al_cam1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtB3_Pchoff.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_Pchoff.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_della_perdita_al_cam1, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtB3_Pchoff.Focus()
                            Exit Function
                        End If
                    End If
                End If

                ' txtB3_pgnenv must be present, numeric and strictly positive. No upper bound is
                ' applied.
                If txtB3_pgnenv.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor15, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtB3_pgnenv.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtB3_pgnenv.Text) Then
                        MsgBox(My.Resources.Il_valore_della_perdita_al_man, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtB3_pgnenv.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_pgnenv.Text) <= 0 Then
                            MsgBox(My.Resources.Il_valore_della_perdita_al_man, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtB3_pgnenv.Focus()
                            Exit Function
                        End If
                    End If
                End If

                ' Same 20 to 100 inclusive range as the test temperature fields of method 1, with
                ' separate messages for too low and too high.
                If txtB3_tetagnwtest.Text = "" Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor16, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtB3_tetagnwtest.Focus()
                    Exit Function
                Else
                    If Not IsNumeric(txtB3_tetagnwtest.Text) Then
                        MsgBox(My.Resources.Il_valore_della_temperatura_me5, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtB3_tetagnwtest.Focus()
                        Exit Function
                    Else
                        If CDbl(txtB3_tetagnwtest.Text) < 20 Then
                            MsgBox(My.Resources.Il_valore_della_temperatura_me5, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtB3_tetagnwtest.Focus()
                            Exit Function
                        End If
                        If CDbl(txtB3_tetagnwtest.Text) > 100 Then
                            MsgBox(My.Resources.Il_valore_della_temperatura_me6, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                            txtB3_tetagnwtest.Focus()
                            Exit Function
                        End If
                    End If
                End If

                ' The only bound here is a lower one of -10 inclusive. For example, -10 passes and
                ' -10.5 fails, while any high value passes. An empty field is rejected through
                ' IsNumeric.
                If Not IsNumeric(txtB3_tetaagntest.Text) Then
                    MsgBox(My.Resources.Il_valore_della_temperatura_am, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                    txtB3_tetaagntest.Focus()
                    Exit Function
                Else
                    If CDbl(txtB3_tetaagntest.Text) < -10 Then
                        MsgBox(My.Resources.Il_valore_della_temperatura_am, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "TERMOLOG")
                        txtB3_tetaagntest.Focus()
                        Exit Function
                    End If
                End If


        End Select
        ' This line is reached only when no check above has exited. It is the only place the
        ' function returns True.
        Return True
    End Function


#End Region


End Class
