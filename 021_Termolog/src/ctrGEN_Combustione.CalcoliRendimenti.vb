' Adapts the combustion-generator form to the chosen generator type, location and fuel, and
' computes efficiencies, losses and auxiliary power from formulas in the nominal power. The
' calculation method on istanzaGeneratore (Semplificato, Analitico_B2 or Analitico_B3), together
' with the Prospetto31_ACS flag, decides which panels, defaults and formulas apply. Changing the
' generator type refills dependent combos first and then calls recalculation routines, so later
' handlers see the new defaults. State is shared only through the form's controls and
' progettoCorrente. Most routines run under On Error Resume Next, so a failing conversion skips
' its statement instead of raising, and the formula functions turn NaN or Infinity into 0.
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Computi

Partial Public Class ctrGEN_Combustione
    Inherits UserControl

    ''' <summary>
    ''' Changing the ACS version only triggers a recomputation of the ACS generation efficiency from
    ''' the current selections.
    ''' </summary>
    Private Sub cmbVersioneACS_31_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbVersioneACS_31.SelectedIndexChanged

        CalcolaEtaGnACS_Prospetto31()

    End Sub
    ''' <summary>
    ''' Reconfigures the form for the newly chosen generator type. The ACS-table mode is handled
    ''' first and returns early. Otherwise the branch depends on the calculation method: B2 loads
    ''' correction factors and test temperatures, B3 delegates to PreparaPerTipologia_B3, and the
    ''' simplified method toggles panels. Every path ends by filtering fuels against the generator
    ''' type.
    ''' </summary>
    Private Sub cmbTipoGeneratore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged

        ' With Resume Next, a statement that throws is skipped and the remaining setup still runs,
        ' which can leave the form partly configured.
        On Error Resume Next

        ' In ACS-table mode the version list is rebuilt for each type, and the simplified and
        ' analytical panels below are left untouched.
        If Prospetto31_ACS Then

            txtRendimentoSistemaGenerazioneACS_31.Enabled = True

            ' The list is cleared before it is refilled, so repeated type changes never accumulate
            ' items, and the version is reset to the first entry.
            cmbVersioneACS_31.Items.Clear()
            cmbVersioneACS_31.Enabled = True


            Select Case cmbTipoGeneratore.SelectedIndex

                Case 0, 1

                    cmbVersioneACS_31.Items.Add("Tipo B con pilota permanente")
                    cmbVersioneACS_31.Items.Add("Tipo B senza pilota")
                    cmbVersioneACS_31.Items.Add("Tipo C senza pilota")
                    cmbVersioneACS_31.SelectedIndex = 0
                Case 2

                    cmbVersioneACS_31.Items.Add("A camera aperta")
                    cmbVersioneACS_31.Items.Add("A condensazione")
                    cmbVersioneACS_31.SelectedIndex = 0

                Case 3

                    cmbVersioneACS_31.Enabled = False
                    txtRendimentoSistemaGenerazioneACS_31.Value = 0.7
                    txtRendimentoSistemaGenerazioneACS_31.Enabled = False

            End Select
            ' Exit Sub follows, so CombustibiliRispettoTipoGeneratore runs here and not again at
            ' the end.
            CombustibiliRispettoTipoGeneratore()
            Exit Sub
        End If

        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> clProgetto.METODO_DI_CALCOLO.Semplificato Then

            If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then

                ' The correction factor at nominal power depends only on the type: types 0 and 1
                ' share 0.0004 and hide the B2 standby panel, and types 2 and 3 show it.
                Select Case cmbTipoGeneratore.SelectedIndex
                    Case 0, 1
                        txtf_cor_Pn.Value = 0.0004
                        PanelPnB2EtaS.Visible = False
                    Case 2
                        txtf_cor_Pn.Value = 0.002
                        PanelPnB2EtaS.Visible = True
                    Case 3
                        txtf_cor_Pn.Value = 0.001
                        PanelPnB2EtaS.Visible = True
                End Select

                ' The test temperature at nominal power is 70 for every type. Only the
                ' intermediate-load factor and temperature differ: for example, type 1 gets 0.0005
                ' and 40.
                txtTeta_gn_test_Pn.Value = 70

                Select Case cmbTipoGeneratore.SelectedIndex
                    Case 0
                        txtf_cor_Pint.Value = 0.0005
                        txtTeta_gn_test_Pint.Value = 50
                    Case 1
                        txtf_cor_Pint.Value = 0.0005
                        txtTeta_gn_test_Pint.Value = 40
                    Case 2
                        txtf_cor_Pint.Value = 0.002
                        txtTeta_gn_test_Pint.Value = 30
                    Case 3
                        txtf_cor_Pint.Value = 0.001
                        txtTeta_gn_test_Pint.Value = 70
                End Select

                ' Types 0 and 1 select flame mode 0, and every other type selects mode 2.
                cmbCENED2_FunzionamentoFiamma.SelectedIndex = IIf(cmbTipoGeneratore.SelectedIndex <= 1, 0, 2)

                ' Called directly with Nothing so the nominal-power recomputation picks up the new
                ' factors at once, without waiting for a user edit.
                Call txtFi_gn_Pn_Changed(Nothing, System.EventArgs.Empty)

            Else

                PreparaPerTipologia_B3()
                ' In B3 mode the flame-mode mapping differs from B2: types 1 and 3 get index 1,
                ' and all others get 0.
                cmbCENED2_FunzionamentoFiamma.SelectedIndex = IIf(cmbTipoGeneratore.SelectedIndex = 1 OrElse cmbTipoGeneratore.SelectedIndex = 3, 1, 0)

            End If

        Else

            ' Simplified method: each type shows only the panels of the correction factors that
            ' apply to it. Types 1, 3 and 4–6 also clear the two age/star checkboxes, so stale
            ' ticks never affect the result.
            Select Case cmbTipoGeneratore.SelectedIndex
                Case 0
                    PanelCheckF2.Visible = False
                    PanelF3_F6.Visible = True
                    cmbF3_F6.Items.Clear()
                    cmbF3_F6.Items.Add("superiore a 10 metri")
                    cmbF3_F6.Items.Add("inferiore a 10 metri")
                    ' Defaults to the second option (below 10 metres). The list is rebuilt per
                    ' type because type 2 words its first option differently.
                    cmbF3_F6.SelectedIndex = 1
                    PanelF4.Visible = True
                    PanelF7.Visible = False
                    PanelCheckGen.Visible = True
                    cmbSempAtmoAriaSoff.Items.Clear()
                    cmbSempAtmoAriaSoff.Items.Add("Atmosferico o Aria aspirata")
                    cmbSempAtmoAriaSoff.Items.Add("Atmosferico a premiscelazione totale")
                    cmbSempAtmoAriaSoff.SelectedIndex = 0
                    PanelPnSempEtaS.Visible = False
                Case 1
                    PanelCheckF2.Visible = False
                    PanelF3_F6.Visible = False
                    PanelF4.Visible = True
                    PanelF7.Visible = False
                    PanelCheckGen.Visible = False
                    chkGenPrima1996.Checked = False
                    chkGenUnaStella.Checked = False
                    PanelPnSempEtaS.Visible = False
                Case 2
                    PanelCheckF2.Visible = False
                    PanelF3_F6.Visible = True
                    cmbF3_F6.Items.Clear()
                    cmbF3_F6.Items.Add("superiore a 10 metri in assenza di aria comburente all'arresto")
                    cmbF3_F6.Items.Add("inferiore a 10 metri")
                    cmbF3_F6.SelectedIndex = 1
                    PanelF4.Visible = True
                    PanelF7.Visible = False
                    PanelCheckGen.Visible = True
                    cmbSempAtmoAriaSoff.Items.Clear()
                    cmbSempAtmoAriaSoff.Items.Add("Atmosferico a premiscelazione totale")
                    cmbSempAtmoAriaSoff.Items.Add("Ad aria soffiata")
                    cmbSempAtmoAriaSoff.SelectedIndex = 1
                    PanelPnSempEtaS.Visible = False

                Case 3

                    PanelCheckF2.Visible = True
                    PanelF3_F6.Visible = False
                    PanelF4.Visible = False
                    PanelF7.Visible = True
                    PanelCheckGen.Visible = False
                    chkGenPrima1996.Checked = False
                    chkGenUnaStella.Checked = False
                    ' The standby panel for type 3 is hidden only when the project is
                    ' certification-only and not SuperBonus.
                    PanelPnSempEtaS.Visible = If(progettoCorrente.SoloCERTIFICAZIONE AndAlso Not progettoCorrente.SuperBonus, False, True)

                Case 4, 5, 6

                    PanelCheckF2.Visible = False
                    PanelF3_F6.Visible = False
                    PanelF4.Visible = False
                    PanelF7.Visible = False
                    PanelCheckGen.Visible = False
                    chkGenPrima1996.Checked = False
                    chkGenUnaStella.Checked = False
                    ' Among types 4–6, only type 6 can show the standby panel, and under the same
                    ' project condition as type 3.
                    PanelPnSempEtaS.Visible = If(cmbTipoGeneratore.SelectedIndex = 6 AndAlso (Not progettoCorrente.SoloCERTIFICAZIONE OrElse progettoCorrente.SuperBonus), True, False)

            End Select

            ' Types 2, 3, 5 and 6 force flame mode 2. For types 0, 1 and 4 the previous flame
            ' selection is kept.
            If (cmbTipoGeneratore.SelectedIndex = 2 OrElse cmbTipoGeneratore.SelectedIndex = 3 OrElse cmbTipoGeneratore.SelectedIndex = 5) OrElse cmbTipoGeneratore.SelectedIndex = 6 Then
                cmbCENED2_FunzionamentoFiamma.SelectedIndex = 2
            End If

            ' The note is refreshed before the simplified nominal-power recomputation and the
            ' panel layout, so those routines see the final visibility state.
            aggiornaNOTAGeneratoreSEMPLIFICATO()
            Call txtFi_gn_Pn_Semp_Changed(Nothing, System.EventArgs.Empty)
            SistemaPannelli()

        End If

        CombustibiliRispettoTipoGeneratore()

    End Sub
    ''' <summary>
    ''' Returns the intermediate-load efficiency as a fraction, computed as (a + b·log10(Φ))/100
    ''' with Φ the nominal power capped at 400. For example, outside Lombardia, type 1 (a=87.5,
    ''' b=1.5) at Φ=24 gives 87.5+1.5·1.380≈89.57, so the result is 0.8957.
    ''' </summary>
    Private Function Calcola_Eta_gn_Pint() As Double

        On Error Resume Next

        Dim a As Double
        Dim b As Double
        Dim fi_gn_Pint As Double

        If progettoCorrente.IsLombardia Then

            ' Used only in the Lombardia branch, where a and b also depend on the construction
            ' year band and on the burner option for types 0 and 1.
            Dim ANNO_COSTRUZIONE As Integer = CInt(txtCENED2_AnnoCostruzione.Value)

            Select Case cmbTipoGeneratore.SelectedIndex

                Case 0

                    If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                        If ANNO_COSTRUZIONE < 1978 Then

                            a = 76.0
                            b = 3

                        Else

                            ' Years before 1978 were caught above, so this band covers 1978–1994
                            ' and the Else branch covers 1995 and later.
                            If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1994 Then

                                a = 78
                                b = 3

                            Else

                                a = 81.5
                                b = 3

                            End If

                        End If

                    Else

                        If ANNO_COSTRUZIONE < 1978 Then

                            a = 75
                            b = 3

                        Else

                            If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1986 Then

                                a = 77.5
                                b = 3

                            Else

                                If ANNO_COSTRUZIONE >= 1987 And ANNO_COSTRUZIONE <= 1994 Then

                                    a = 80
                                    b = 3

                                Else

                                    a = 81.5
                                    b = 3

                                End If

                            End If

                        End If
                    End If

                Case 1

                    ' For this type the ATM option has no pre-1978 band: any year outside
                    ' 1978–1994 takes a=89.
                    If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                        If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1994 Then

                            a = 86
                            b = 1.5
                        Else

                            a = 89
                            b = 1.5
                        End If
                    Else

                        If ANNO_COSTRUZIONE < 1987 Then

                            a = 82.0
                            b = 1.5
                        Else

                            If ANNO_COSTRUZIONE >= 1987 And ANNO_COSTRUZIONE <= 1994 Then

                                a = 86.0
                                b = 1.5
                            Else

                                If ANNO_COSTRUZIONE > 1994 Then

                                    a = 89.0
                                    b = 1.5
                                End If
                            End If
                        End If
                    End If

                Case 2, 3

                    If ANNO_COSTRUZIONE < 1987 Then

                        a = 95
                        b = 1
                    Else

                        If ANNO_COSTRUZIONE >= 1987 And ANNO_COSTRUZIONE <= 1994 Then

                            a = 97.5
                            b = 1
                        Else

                            If ANNO_COSTRUZIONE > 1994 And ANNO_COSTRUZIONE <= 1999 Then

                                a = 98
                                b = 1
                            Else

                                a = 103
                                b = 1

                            End If
                        End If
                    End If

            End Select

        Else

            ' Outside Lombardia, only the type matters. A type index outside 0–3 leaves a and b at
            ' zero, and the final checks then turn the result into 0.
            Select Case cmbTipoGeneratore.SelectedIndex

                Case 0

                    a = 80
                    b = 3

                Case 1

                    a = 87.5
                    b = 1.5

                Case 2, 3

                    a = 97
                    b = 1

            End Select

        End If

        ' Powers above 400 are clamped to 400, so the logarithmic term stops growing at
        ' log10(400)≈2.602.
        If CDbl(txtFi_gn_Pn.TextBox.Value) > 400 Then
            fi_gn_Pint = 400.0

        Else
            fi_gn_Pint = CDbl(txtFi_gn_Pn.TextBox.Value)

        End If

        ' A power of zero gives log10 = -Infinity, and a negative power gives NaN. The two checks
        ' below map both to 0, which also covers a failed conversion that leaves Φ at 0.
        Calcola_Eta_gn_Pint = a + b * Math.Log10(fi_gn_Pint)
        Calcola_Eta_gn_Pint = Calcola_Eta_gn_Pint / 100

        If Double.IsNaN(Calcola_Eta_gn_Pint) Then Calcola_Eta_gn_Pint = 0

        If Double.IsInfinity(Calcola_Eta_gn_Pint) Then Calcola_Eta_gn_Pint = 0

    End Function
    ''' <summary>
    ''' Returns the full-load efficiency as a fraction, with the same form and 400 cap as the
    ''' intermediate-load function but different coefficients. For example, outside Lombardia, type
    ''' 0 (a=84, b=2) at Φ=100 gives 84+2·2=88, so the result is 0.88. At Φ=1000 the cap applies and
    ''' gives 84+2·2.602≈89.20.
    ''' </summary>
    Private Function Calcola_Eta_gn_Pn() As Double

        On Error Resume Next

        Dim a As Double
        Dim b As Double
        Dim fi_gn_Pn As Double

        If progettoCorrente.IsLombardia Then

            Dim ANNO_COSTRUZIONE As Integer = CInt(txtCENED2_AnnoCostruzione.Value)

            Select Case cmbTipoGeneratore.SelectedIndex

                Case 0

                    If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                        If ANNO_COSTRUZIONE < 1978 Then

                            a = 79.5
                            b = 2

                        Else

                            If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1994 Then

                                a = 82.5
                                b = 2

                            Else

                                a = 85.0
                                b = 2

                            End If

                        End If

                    Else

                        If ANNO_COSTRUZIONE < 1978 Then

                            a = 80
                            b = 2

                        Else

                            If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1986 Then

                                a = 82
                                b = 2

                            Else

                                If ANNO_COSTRUZIONE >= 1987 And ANNO_COSTRUZIONE <= 1994 Then

                                    a = 84
                                    b = 2
                                Else

                                    a = 85
                                    b = 2

                                End If

                            End If

                        End If
                    End If

                Case 1

                    If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                        ' For types 0/1 with ATM, any year outside 1978–1994 (earlier ones too)
                        ' uses a=88.5.
                        If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1994 Then

                            a = 85.5
                            b = 1.5
                        Else

                            a = 88.5
                            b = 1.5
                        End If
                    Else

                        If ANNO_COSTRUZIONE < 1987 Then

                            a = 84
                            b = 1.5
                        Else

                            If ANNO_COSTRUZIONE >= 1987 And ANNO_COSTRUZIONE <= 1994 Then

                                a = 86
                                b = 1.5
                            Else

                                If ANNO_COSTRUZIONE > 1994 Then

                                    a = 88.5
                                    b = 1.5
                                End If
                            End If
                        End If
                    End If

                Case 2, 3

                    If ANNO_COSTRUZIONE < 1987 Then

                        a = 89
                        b = 1
                    Else

                        If ANNO_COSTRUZIONE >= 1987 And ANNO_COSTRUZIONE <= 1994 Then

                            a = 91
                            b = 1
                        Else

                            If ANNO_COSTRUZIONE > 1994 And ANNO_COSTRUZIONE <= 1999 Then

                                a = 92
                                b = 1
                            Else

                                a = 94
                                b = 1

                            End If
                        End If
                    End If

            End Select

        Else

            Select Case cmbTipoGeneratore.SelectedIndex

                Case 0

                    a = 84
                    b = 2

                Case 1

                    a = 87.5
                    b = 1.5

                Case 2, 3

                    a = 91
                    b = 1

            End Select

        End If

        ' If the conversion throws, Resume Next skips this assignment and Φ stays 0. The result
        ' then becomes -Infinity and is reset to 0 below.
        fi_gn_Pn = CDbl(txtFi_gn_Pn.TextBox.Value)

        If fi_gn_Pn > 400 Then fi_gn_Pn = 400

        Calcola_Eta_gn_Pn = a + b * Math.Log10(fi_gn_Pn)
        Calcola_Eta_gn_Pn = Calcola_Eta_gn_Pn / 100

        If Double.IsNaN(Calcola_Eta_gn_Pn) Then Calcola_Eta_gn_Pn = 0

        If Double.IsInfinity(Calcola_Eta_gn_Pn) Then Calcola_Eta_gn_Pn = 0

    End Function
    ''' <summary>
    ''' Returns the standby loss, computed as Φ·(a/100)·Φ^b with Φ capped at 400 and b negative, so
    ''' the loss grows less than proportionally with power. For example, outside Lombardia, type 0
    ''' (a=8.5, b=-0.4) at Φ=100 gives 100·0.085·100^-0.4≈8.5·0.1585≈1.35.
    ''' </summary>
    Private Function Calcola_Fi_gn_l_Po() As Double

        On Error Resume Next

        Dim a As Double
        Dim b As Double
        Dim fl_gn_Pn As Double

        If progettoCorrente.IsLombardia Then

            Dim ANNO_COSTRUZIONE As Integer = CInt(txtCENED2_AnnoCostruzione.Value)

            Select Case cmbTipoGeneratore.SelectedIndex

                Case 0

                    If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                        If ANNO_COSTRUZIONE < 1978 Then

                            a = 8
                            b = -0.27

                        Else

                            If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1994 Then

                                a = 7
                                b = -0.3

                            Else

                                a = 8.5
                                b = -0.4

                            End If

                        End If

                    Else

                        If ANNO_COSTRUZIONE < 1978 Then

                            a = 9
                            b = -0.28

                        Else

                            If ANNO_COSTRUZIONE >= 1978 And ANNO_COSTRUZIONE <= 1994 Then

                                a = 7.5
                                b = -0.31

                            Else

                                a = 8.5
                                b = -0.4

                            End If

                        End If
                    End If

                Case 1

                    If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                        ' In this function the year split is a single threshold: 1993 and earlier
                        ' use the older pair, and 1994 onward use the newer one.
                        If ANNO_COSTRUZIONE < 1994 Then

                            a = 7.5
                            b = -0.3

                        Else
                            a = 6.5
                            b = -0.35

                        End If

                    Else

                        If ANNO_COSTRUZIONE < 1994 Then

                            a = 8
                            b = -0.33
                        Else

                            a = 5
                            b = -0.35
                        End If
                    End If

                Case 2, 3

                    If ANNO_COSTRUZIONE < 1994 Then

                        a = 8
                        b = -0.33
                    Else

                        a = 4.8
                        b = -0.35

                    End If

            End Select

        Else

            Select Case cmbTipoGeneratore.SelectedIndex

                Case 0

                    a = 8.5
                    b = -0.4

                Case 1

                    ' Unlike the efficiency functions, the non-Lombardia loss for type 1 still
                    ' depends on the burner option.
                    If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                        a = 6.5
                        b = -0.35
                    Else

                        a = 5
                        b = -0.35
                    End If

                Case 2, 3

                    a = 4.8
                    b = -0.35

            End Select

        End If

        If CDbl(txtFi_gn_Pn.TextBox.Value) > 400 Then
            fl_gn_Pn = 400.0

        Else
            fl_gn_Pn = CDbl(txtFi_gn_Pn.TextBox.Value)

        End If

        ' Φ=0 gives 0·0^b, which is 0·Infinity = NaN for negative b, and the check below resets it
        ' to 0.
        Calcola_Fi_gn_l_Po = fl_gn_Pn * (a / 100) * fl_gn_Pn ^ b

        If Double.IsNaN(Calcola_Fi_gn_l_Po) Then Calcola_Fi_gn_l_Po = 0

        If Double.IsInfinity(Calcola_Fi_gn_l_Po) Then Calcola_Fi_gn_l_Po = 0

    End Function
    ''' <summary>
    ''' Sets the location coefficient b_gn to 1, 0.3 or 0 for the first three locations. Any other
    ''' index leaves the previous value.
    ''' </summary>
    Private Sub cmbUbicazioneGeneratore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUbicazioneGeneratore.SelectedIndexChanged

        On Error Resume Next

        Select Case cmbUbicazioneGeneratore.SelectedIndex
            Case 0
                txtb_gn.Value = 1

            Case 1
                txtb_gn.Value = 0.3

            Case 2
                txtb_gn.Value = 0

        End Select

    End Sub
    ''' <summary>
    ''' Every branch sets a=15, b=0 and c=0, so the result is the constant 15 whatever the power or
    ''' options.
    ''' </summary>
    Private Function Calcola_W_aux_Po() As Double

        On Error Resume Next
        Dim a As Double, b As Double, c As Double

        Select Case cmbTipoGeneratore.SelectedIndex

            Case 0

                If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                    a = 15
                    b = 0
                    c = 0

                Else

                    a = 15
                    b = 0
                    c = 0

                End If

            Case 1

                If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                    a = 15
                    b = 0
                    c = 0

                Else

                    a = 15
                    b = 0
                    c = 0

                End If

            Case 2, 3

                a = 15
                b = 0
                c = 0

        End Select

        Calcola_W_aux_Po = a + b * CDbl(txtFi_gn_Pn.TextBox.Value) ^ c

        If Double.IsNaN(Calcola_W_aux_Po) Then Calcola_W_aux_Po = 0

        If Double.IsInfinity(Calcola_W_aux_Po) Then Calcola_W_aux_Po = 0

    End Function
    ''' <summary>
    ''' Returns the auxiliary electric power at full load as a + b·Φ^c, without the 400 cap used by
    ''' the efficiency functions. Types 0/1 with ATM use the linear form 40+0.148·Φ (Φ=24 gives
    ''' 43.55). All other cases use 45·Φ^0.48 (Φ=24 gives about 206.9).
    ''' </summary>
    Private Function Calcola_W_aux_Pn() As Double

        On Error Resume Next

        Dim a As Double = 0, b As Double = 0, c As Double = 0

        Select Case cmbTipoGeneratore.SelectedIndex

            Case 0, 1

                If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                    a = 40
                    b = 0.148
                    c = 1

                Else

                    a = 0
                    b = 45
                    c = 0.48

                End If

            Case 2, 3

                a = 0
                b = 45
                c = 0.48

        End Select

        ' A type index outside 0–3 leaves a, b and c at zero, and the result is then 0 + 0·Φ^0 =
        ' 0.
        Calcola_W_aux_Pn = a + b * CDbl(txtFi_gn_Pn.TextBox.Value) ^ c

        If Double.IsNaN(Calcola_W_aux_Pn) Then Calcola_W_aux_Pn = 0

        If Double.IsInfinity(Calcola_W_aux_Pn) Then Calcola_W_aux_Pn = 0

    End Function
    ''' <summary>
    ''' Same shape as the full-load function, but the non-ATM coefficient is 15 instead of 45. For
    ''' example, Φ=24 gives 15·24^0.48≈69.0, while the ATM linear form is the same as at full load.
    ''' </summary>
    Private Function Calcola_W_aux_Pint() As Double

        On Error Resume Next
        Dim a As Double, b As Double, c As Double

        Select Case cmbTipoGeneratore.SelectedIndex

            Case 0

                If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                    a = 40
                    b = 0.148
                    c = 1
                Else

                    a = 0
                    b = 15
                    c = 0.48
                End If

            Case 1

                If cmbB2AtmoAriaSoff.SelectedIndex = 0 Then                          'ATM (o Aspirata)

                    a = 40
                    b = 0.148
                    c = 1

                Else

                    a = 0
                    b = 15
                    c = 0.48

                End If

            Case 2, 3

                a = 0
                b = 15
                c = 0.48

        End Select

        Calcola_W_aux_Pint = a + b * CDbl(txtFi_gn_Pn.TextBox.Value) ^ c

        If Double.IsNaN(Calcola_W_aux_Pint) Then Calcola_W_aux_Pint = 0

        If Double.IsInfinity(Calcola_W_aux_Pint) Then Calcola_W_aux_Pint = 0

    End Function
    ''' <summary>
    ''' Derives a value from the selected class and the nominal power as A − B·log10(Φ). For
    ''' example, class 0 at Φ=100 gives 1.72−0.44·2=0.84. Each higher class scales both coefficients
    ''' up.
    ''' </summary>
    Private Sub cmbB3_B14_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbB3_B14.SelectedIndexChanged

        On Error Resume Next

        ' Any non-empty Tag suppresses the recomputation, so code can change the selection without
        ' overwriting the stored value.
        If cmbB3_B14.Tag <> "" Then Exit Sub

        Dim A As Single, B As Single
        Dim FICNIN As Single = CSng(txtB3_ficn.TextBox.Value)
        Dim PGNENV As Single

        Select Case cmbB3_B14.SelectedIndex
            Case 0
                A = 1.72
                B = 0.44
            Case 1
                A = 3.45
                B = 0.88
            Case 2
                A = 6.9
                B = 1.76
            Case 3
                A = 8.36
                B = 2.2
            Case 4
                A = 10.35
                B = 2.64
        End Select

        PGNENV = CType(A - B * Math.Log10(FICNIN), Single)
        ' A zero or negative power makes the logarithm non-finite. When isNumero rejects the
        ' result, 0 is stored instead.
        If isNumero(PGNENV) = False Then
            txtB3_pgnenv.Value = 0
        Else
            txtB3_pgnenv.Value = PGNENV
        End If

    End Sub
    ''' <summary>
    ''' When a positive power is entered, the minimum and reference fields are seeded with it, but
    ''' only if they are still zero, so values already typed there are kept.
    ''' </summary>
    Private Sub txtB3_ficnW_LostFocus(sender As Object, e As EventArgs) Handles txtB3_ficnW.LostFocus

        On Error Resume Next
        Dim FICNIN As Single = CSng(txtB3_ficnW.TextBox.Value)
        Dim FICNMIN As Single
        Dim FIREF As Single

        If FICNIN > 0 Then

            FICNMIN = CSng(txtB3_ficnminW.Value)
            If FICNMIN = 0 Then txtB3_ficnminW.Value = txtB3_ficnW.TextBox.Value
            FIREF = CSng(txtB3_firefW.Value)
            If FIREF = 0 Then txtB3_firefW.Value = txtB3_ficnW.TextBox.Value
        End If

    End Sub
    ''' <summary>
    ''' Same seeding rule as the handler above, applied to the non-W set of fields.
    ''' </summary>
    Private Sub txtB3_ficn_LostFocus(sender As Object, e As EventArgs) Handles txtB3_ficn.LostFocus

        On Error Resume Next
        Dim FICNIN As Single = CSng(txtB3_ficn.TextBox.Value)
        Dim FICNMIN As Single
        Dim FIREF As Single

        If FICNIN > 0 Then

            FICNMIN = CSng(txtB3_ficnmin.Value)
            If FICNMIN = 0 Then txtB3_ficnmin.Value = txtB3_ficn.TextBox.Value
            FIREF = CSng(txtB3_firef.Value)
            If FIREF = 0 Then txtB3_firef.Value = txtB3_ficn.TextBox.Value
        End If

    End Sub
    ''' <summary>
    ''' Shared by the supply and return boxes. It writes their mean with one decimal, so 80 and 60
    ''' give "70.0".
    ''' </summary>
    Private Sub txtTMandataRitornoProgetto_TextChanged(sender As Object, e As EventArgs) Handles txtTMandataProgetto.TextChanged, txtTRitornoProgetto.TextChanged

        On Error Resume Next

        ' Only the return text is checked as numeric. A failing supply conversion is skipped by
        ' Resume Next, so the label is simply not updated.
        If Not IsNumeric(txtTRitornoProgetto.Text) Then Exit Sub
        lblTMediaProva.Text = Format((CDbl(txtTMandataProgetto.TextBox.Value) + CDbl(txtTRitornoProgetto.TextBox.Value)) / 2, "0.0")

    End Sub
    ''' <summary>
    ''' Writing the mean temperature label fires this handler, which in simplified mode picks the F4
    ''' option from it.
    ''' </summary>
    Private Sub lblTMediaProva_TextChanged(sender As Object, e As EventArgs) Handles lblTMediaProva.TextChanged

        On Error Resume Next

        If progettoCorrente Is Nothing Then Exit Sub
        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Semplificato Then
            ' The threshold is strict: 65.1 selects index 0, while exactly 65.0 selects index 1.
            If CDbl(lblTMediaProva.Text) > 65 Then
                cmbF4.SelectedIndex = 0
            Else
                cmbF4.SelectedIndex = 1
            End If
        End If

    End Sub
    ''' <summary>
    ''' Each option sets a pair of values. Only the first two options give a minimum above the
    ''' nominal value, for example 12 and 15.
    ''' </summary>
    Private Sub cmbB3_B12_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbB3_B12.SelectedIndexChanged

        On Error Resume Next

        Select Case cmbB3_B12.SelectedIndex

            Case 0 : txtB3_pchon.Value = 12 : txtB3_PchonMin.Value = 15
            Case 1 : txtB3_pchon.Value = 10 : txtB3_PchonMin.Value = 12
            Case 2 : txtB3_pchon.Value = 10 : txtB3_PchonMin.Value = 8
            Case 3 : txtB3_pchon.Value = 10 : txtB3_PchonMin.Value = 10

        End Select

    End Sub
    ''' <summary>
    ''' Options 0–1, 3–4 share values, so only four distinct values result: 0.2, 1, 1.2 and 1.6.
    ''' </summary>
    Private Sub cmbB3_B17_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbB3_B17.SelectedIndexChanged

        On Error Resume Next

        Select Case cmbB3_B17.SelectedIndex

            Case 0 : txtB3_Pchoff.Value = 0.2
            Case 1 : txtB3_Pchoff.Value = 0.2
            Case 2 : txtB3_Pchoff.Value = 1
            Case 3 : txtB3_Pchoff.Value = 1.2
            Case 4 : txtB3_Pchoff.Value = 1.2
            Case 5 : txtB3_Pchoff.Value = 1.6

        End Select

    End Sub
    ''' <summary>
    ''' Sets the minimum power to 50% of the nominal power for fuels whose name contains "Gasolio",
    ''' and to 30% otherwise. For example, 24 gives 12 or 7.2. Both sides are upper-cased, so the
    ''' match ignores case.
    ''' </summary>
    Private Sub Calcola_Fi_cn_minW()
        On Error Resume Next
        Dim Fi_Cn_Min As Double
        Fi_Cn_Min = CDbl(txtB3_ficnW.TextBox.Value)

        If cmbTipoCombustibile.Text.ToUpper.Contains("Gasolio".ToUpper) Then
            txtB3_ficnminW.Value = Fi_Cn_Min * 5 / 10
        Else
            txtB3_ficnminW.Value = Fi_Cn_Min * 3 / 10
        End If
    End Sub
    ''' <summary>
    ''' Same percentage rule as the W variant, but it reads and writes the non-W fields.
    ''' </summary>
    Private Sub Calcola_Fi_cn_min()
        On Error Resume Next
        Dim Fi_Cn_Min As Double
        Fi_Cn_Min = CDbl(txtB3_ficn.TextBox.Value)

        If cmbTipoCombustibile.Text.ToUpper.Contains("Gasolio".ToUpper) Then
            txtB3_ficnmin.Value = Fi_Cn_Min * 5 / 10
        Else
            txtB3_ficnmin.Value = Fi_Cn_Min * 3 / 10
        End If
    End Sub
    Private Sub cmbB3_B18_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbB3_B18.SelectedIndexChanged

        On Error Resume Next
        txtB3_wbr.Value = Calcola_wbr()

    End Sub
    ''' <summary>
    ''' Returns the burner electric power as B + A·Φ^esp. The ×1000 and the later /1000 cancel, so Φ
    ''' is the nominal power as entered. Option 0 gives 40+0.148·Φ (Φ=24 gives 43.55), and option 1
    ''' gives 45·Φ^0.48 (about 206.9).
    ''' </summary>
    Private Function Calcola_wbr() As Double

        On Error Resume Next

        Dim Riferimento As Single = CSng(txtB3_ficn.TextBox.Value) * 1000
        Dim esp As Single, B As Single = 0, A As Single = 0

        Select Case cmbB3_B18.SelectedIndex

            Case 0
                esp = 1
                B = 40
                A = 0.148
            Case 1
                esp = 0.48
                B = 0
                A = 45

        End Select

        ' With no option selected, all coefficients stay 0 and the result is 0·Φ^0 = 0. This
        ' function has no NaN or Infinity reset.
        Calcola_wbr = B + A * (Riferimento / 1000) ^ esp

    End Function
    ''' <summary>
    ''' Returns the minimum burner power as a multiplier times the nominal power: 2, 3, 4 or 20 by
    ''' option, so option 1 with Φ=24 gives 72. An unmatched option leaves the multiplier at 0 and
    ''' the result at 0.
    ''' </summary>
    Private Function Calcola_wbr_min() As Double

        On Error Resume Next
        Dim Lambda As Integer
        Dim Riferimento As Single = CSng(txtB3_ficn.TextBox.Value)

        Select Case cmbB3_Wbr_min.SelectedIndex

            Case 0 : Lambda = 2
            Case 1 : Lambda = 3
            Case 2 : Lambda = 4
            Case 3 : Lambda = 20

        End Select
        Return Lambda * Riferimento
    End Function
    ''' <summary>
    ''' Returns 100 + 2·Φ with fixed coefficients, so Φ=24 gives 148.
    ''' </summary>
    Private Function Calcola_waf() As Double

        On Error Resume Next
        Dim Riferimento As Single = CSng(txtB3_ficn.TextBox.Value) * 1000
        Dim esp As Single = 1, B As Single = 100, A As Single = 2

        Calcola_waf = B + A * (Riferimento / 1000) ^ esp

    End Function
    Private Sub cmbB3_Wbr_min_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbB3_Wbr_min.SelectedIndexChanged

        On Error Resume Next
        txtB3_wbrmin.Value = Calcola_wbr_min()

    End Sub
    ''' <summary>
    ''' Sets the minimum dry-flue O2 to 6 or 15 by option. Other indices leave it unchanged.
    ''' </summary>
    Private Sub cmbB3_O2_Pm_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbB3_O2_Pm.SelectedIndexChanged

        On Error Resume Next
        Select Case cmbB3_O2_Pm.SelectedIndex
            Case 0 : txtB3_o2fldrymin.Value = 6
            Case 1 : txtB3_o2fldrymin.Value = 15
        End Select

    End Sub
    ''' <summary>
    ''' A fuel change recomputes both minimum powers, only in B3 mode. Unlike the LostFocus seeding,
    ''' this overwrites any minimum the user had entered.
    ''' </summary>
    Private Sub cmbTipoCombustibile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCombustibile.SelectedIndexChanged

        On Error Resume Next
        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.Analitico_B3 Then
            Calcola_Fi_cn_min()
            Calcola_Fi_cn_minW()
        End If

    End Sub
    ''' <summary>
    ''' Every edit of the W nominal power recomputes its minimum, whatever the calculation method.
    ''' </summary>
    Private Sub txtB3_ficnW_TextChanged(sender As Object, e As EventArgs) Handles txtB3_ficnW.TextChanged
        On Error Resume Next
        Call Calcola_Fi_cn_minW()
    End Sub
End Class
