' Fills in derived inputs for the biomass generator control under the simplified, B2 analytical
' and B3 analytical methods. A change of generator type is the main entry point. For the
' simplified method it sets the F-panel enablement and the F3/F6 options. For B2 it writes
' correction factors and test temperatures, then replays every B2 button through
' AggiornaCalcoliB2. For B3 it hands off to PreparaPerTipologia_B3. The B2 button handlers read
' txtFi_gn_Pn, pick coefficients by generator type (or, for Lombardy projects, by construction
' year) and write a formatted result. Most routines use On Error Resume Next, so a failing
' statement is skipped and execution continues.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Imports RensaTra.Controlli

Partial Public Class ctrGEN_Biomassa
    Inherits System.Windows.Forms.UserControl



#Region "gestione Pnominale semplificato"
    '1. Una caldaia da riscaldamento ad acqua calda, senza ventilatore per il tiraggio, utilizza le perdite del 
    'camino che avvengo in quella condizione in base alla formula (fonte: UNI EN 440-4): 
    'Pcalo,s= 8*(Ns*1000/Pns/1000)^(-0.4). 
    'Ove Ns= P/1000 +8
    Private Sub AggiornaValoreBase_Semplificato()

        ' Any failed read or conversion below is skipped silently, so txtValoreBase keeps its
        ' previous value.
        On Error Resume Next
        ' A value declared by the manufacturer takes precedence, so nothing is overwritten while
        ' that box is ticked.
        If chkValoreBaseDichiaratoFabbricante.Checked Then Exit Sub

        ' Indices without a case here, such as 6 or -1, leave txtValoreBase unchanged.
        Select Case (cmbTipoGeneratore.SelectedIndex)
            Case 0 'caldaia murale acqua calda
                txtValoreBase.Value = 0.5
            Case 1 'caldaia standard acqua calda
                ' Math.Log is the natural logarithm. With a power of 24: ln 24 ≈ 3.178, 47 + 6 *
                ' 3.178 ≈ 66.07, divided by 100 gives about 0.661.
                txtValoreBase.Value = (47 + 6 * Math.Log(txtFi_gn_Pn_Semp.TextBox.Value)) / 100
            Case 2 'a condensazione nom. cal. acqua calda
                txtValoreBase.Value = 0.75
            Case 3
                txtValoreBase.Value = 0.75
            Case 4 'generatori d'aria calda - potenza al focolare fino a 70 kW
                txtValoreBase.Value = 0.5
            Case 5 'generatori d'aria calda - potenza al focolare superiore a 70 kW, gli stessi generatori dipotenza focolare fino a 70 kW
                txtValoreBase.Value = 0.75
        End Select
    End Sub

    ''' <summary>
    ''' The fan checkbox is shown only for types 0 and 4. These are the same two types for which
    ''' boolGeneratoreACQUA_ATMOSFERICO and boolGeneratoreARIA_PRIVI_AUSILIARI read
    ''' chkConVentilatore, so a hidden checkbox has no effect on the auxiliary-power functions.
    ''' </summary>
    Private Sub VisualizzachkConVentilatore_Semplificato()
        On Error Resume Next
        Select Case (cmbTipoGeneratore.SelectedIndex)
            'caldaia murale acqua calda() = 0
            'caldaia standard acqua calda() =1
            'a condensazione nom. cal. acqua calda=2
            'generatori d'aria calda - potenza al focolare fino a 70 kW=4
            'generatori d'aria calda - potenza al focolare superiore a 70 kW, gli stessi generatori dipotenza focolare fino a 70 kW.=5
            'STUFE=6
            Case 0 'caldaia murale acqua calda
                chkConVentilatore.Visible = True
            Case 4 'generatori d'aria calda - potenza al focolare fino a 70 kW
                chkConVentilatore.Visible = True
            Case Else
                chkConVentilatore.Visible = False
        End Select
    End Sub

    Private Sub PnMinMax_Semplificato_Visibile()
        On Error Resume Next
        ' The minimum-power fields and their panel are visible only for a modulating generator.
        PanelPnSempMinMax.Visible = chkModulante.Checked
        txtFi_gn_Pn_SempMIN.Visible = chkModulante.Checked
        txtFi_gn_Pn_SempMINW.Visible = chkModulante.Checked

        ' The unit labels are chained left to right, 7 pixels after the last visible field, so
        ' hiding the minimum field pulls the labels back next to the nominal field. IIf evaluates
        ' both branches, so both referenced controls must exist.
        lblUMPnSempMIN.Left = IIf(chkModulante.Checked = True, txtFi_gn_Pn_SempMIN.Right + 7, lockPn_Semp.Right + 7)
        lblPnSemplificato.Left = lblUMPnSempMIN.Right + 7
        lblUMPnSempMINW.Left = IIf(chkModulante.Checked = True, txtFi_gn_Pn_SempMINW.Right + 7, txtFi_gn_Pn_SempW.Right + 7)
        Label277.Left = lblUMPnSempMINW.Right + 7

        ' SistemaPannelli runs after visibility and positions have been set.
        SistemaPannelli()
    End Sub
#End Region
    ''' <summary>
    ''' While dataListener is suspended the call does nothing. Setting the flag only records
    ''' pModificato, while clearing it also resets the listener.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)

        If dataListener.IsSospeso Then Return


        pModificato = Valore

        If Not Valore Then dataListener.ResetListener()
    End Sub

    ''' <summary>
    ''' PerformClick runs each button's Click handler in turn. Every one of those handlers reads
    ''' txtFi_gn_Pn and the generator type rather than another handler's output, and each marks the
    ''' control as modified.
    ''' </summary>
    Private Sub AggiornaCalcoliB2()
        On Error Resume Next
        butEta_gn_Pn.PerformClick()
        butW_aux_Pn.PerformClick()

        butFi_gn_Pint.PerformClick()
        butEta_gn_Pint.PerformClick()
        butW_aux_Pint.PerformClick()

        butFi_gn_l_Po.PerformClick()
        butW_aux_Po.PerformClick()
    End Sub

    ''' <summary>
    ''' For every water generator, and for air generators with auxiliaries, a = 15 and b = 0, so the
    ''' result is 15 whatever the power. Only an air generator without auxiliaries gives 0.
    ''' </summary>
    Private Function Calcola_Waux_P0_Semplificato() As Double
        'Variabili di appoggio: 
        On Error Resume Next

        Dim lgAcqua As Boolean
        ' If the simplified power cannot be read, this assignment is skipped and Fn stays 0.
        Dim Fn As Double = txtFi_gn_Pn_Semp.TextBox.Value
        Dim a, b, c As Double
        lgAcqua = boolGeneratoreACQUA()
        If lgAcqua Then
            If boolGeneratoreACQUA_ATMOSFERICO() Then
                a = 15
                b = 0
                c = 0
            Else
                a = 15
                b = 0
                c = 0
            End If
        Else 'generatore a aria
            If boolGeneratoreARIA_PRIVI_AUSILIARI() Then
                a = 0
                b = 0
                c = 0
            Else
                a = 15
                b = 0
                c = 0
            End If
        End If

        Dim Waux As Double

        ' The all-zero coefficient triple marks a generator without auxiliaries and yields 0
        ' directly.
        If a = 0 And b = 0 And c = 0 Then
            Waux = 0
        Else
            Waux = a + b * ((Fn / 1000) ^ c)
        End If


        Return Waux
    End Function

    ''' <summary>
    ''' Same structure as the P0 version. Atmospheric water boilers use a linear law (20 + 0.1 *
    ''' Fn), other water boilers and ventilated air generators use 15 * Fn^0.48, and air generators
    ''' without auxiliaries give 0.
    ''' </summary>
    Private Function Calcola_Waux_Pint_Semplificato() As Double
        'Variabili di appoggio: 
        On Error Resume Next

        Dim lgAcqua As Boolean
        Dim Fn As Double = txtFi_gn_Pn_Semp.TextBox.Value
        Dim a, b, c As Double
        lgAcqua = boolGeneratoreACQUA()
        If lgAcqua Then
            If boolGeneratoreACQUA_ATMOSFERICO() Then
                a = 20
                b = 0.1
                c = 1
            Else
                a = 0
                b = 15
                c = 0.48
            End If
        Else 'generatore a aria
            If boolGeneratoreARIA_PRIVI_AUSILIARI() Then
                a = 0
                b = 0
                c = 0
            Else
                a = 0
                b = 15
                c = 0.48
            End If
        End If

        Dim Waux As Double

        If a = 0 And b = 0 And c = 0 Then
            Waux = 0
        Else
            ' Fn is already in kW and enters the power as it is. With Fn 24, atmospheric: 20 + 0.1 * 24 =
            ' 22.4. Otherwise: 15 * 24^0.48 ≈ 15 * 4.60 ≈ 69.0.
            Waux = a + b * (Fn ^ c)
        End If


        Return Waux
    End Function

    ''' <summary>
    ''' Returns True only for type 4 with the fan unchecked. Every other index falls through the
    ''' Select and returns the default False.
    ''' </summary>
    Private Function boolGeneratoreARIA_PRIVI_AUSILIARI() As Boolean
        On Error Resume Next
        Select Case (cmbTipoGeneratore.SelectedIndex)
            Case 4 'Generatori d'aria calda senza ventilatore
                boolGeneratoreARIA_PRIVI_AUSILIARI = (chkConVentilatore.Checked = False)
            Case 5 'Geneartori con ventilatore
                boolGeneratoreARIA_PRIVI_AUSILIARI = False
        End Select
    End Function

    ''' <summary>
    ''' Returns True only for a wall boiler (type 0) without a fan. Types 1 to 3 and every unlisted
    ''' index return False.
    ''' </summary>
    Private Function boolGeneratoreACQUA_ATMOSFERICO() As Boolean
        On Error Resume Next
        Select Case (cmbTipoGeneratore.SelectedIndex)
            Case 0 'caldaia murale acqua calda
                boolGeneratoreACQUA_ATMOSFERICO = (chkConVentilatore.Checked = False)
            Case 1 'caldaia standard acqua calda
                boolGeneratoreACQUA_ATMOSFERICO = False
            Case 2 'a condensazione nom. cal. acqua calda
                boolGeneratoreACQUA_ATMOSFERICO = False
            Case 3
                boolGeneratoreACQUA_ATMOSFERICO = False

        End Select
    End Function

    ''' <summary>
    ''' Types 0 to 3 count as water generators. Any other index, including 6 and -1, returns False,
    ''' so the Calcola functions take the air branch and, because ARIA_PRIVI_AUSILIARI is also False
    ''' there, use the ventilated coefficients.
    ''' </summary>
    Private Function boolGeneratoreACQUA() As Boolean
        On Error Resume Next
        Select Case (cmbTipoGeneratore.SelectedIndex)
            Case 0 'caldaia murale acqua calda
                boolGeneratoreACQUA = True
            Case 1 'caldaia standard acqua calda
                boolGeneratoreACQUA = True
            Case 2 'a condensazione nom. cal. acqua calda
                boolGeneratoreACQUA = True
            Case 3
                boolGeneratoreACQUA = True
            Case 4 'Generatori d'aria calda senza ventilatore
                boolGeneratoreACQUA = False
            Case 5 'Geneartori con ventilatore
                boolGeneratoreACQUA = False
        End Select
    End Function

    ''' <summary>
    ''' Coefficients follow the same branch structure as the Pint version with larger values: 40 +
    ''' 0.35 * Fn for atmospheric water boilers, 45 * Fn^0.48 for other water boilers and ventilated
    ''' air generators, and 0 without auxiliaries.
    ''' </summary>
    Private Function Calcola_Waux_Pn_Semplificato() As Double
        'Variabili di appoggio: 
        On Error Resume Next

        Dim lgAcqua As Boolean
        Dim Fn As Double = txtFi_gn_Pn_Semp.TextBox.Value
        Dim a, b, c As Double
        lgAcqua = boolGeneratoreACQUA()
        If lgAcqua Then
            If boolGeneratoreACQUA_ATMOSFERICO() Then
                a = 40
                b = 0.35
                c = 1
            Else
                a = 0
                b = 45
                c = 0.48
            End If
        Else 'generatore a aria
            If boolGeneratoreARIA_PRIVI_AUSILIARI() Then
                a = 0
                b = 0
                c = 0
            Else
                a = 0
                b = 45
                c = 0.48
            End If
        End If

        Dim Waux As Double

        If a = 0 And b = 0 And c = 0 Then
            Waux = 0
        Else
            ' Unlike the P0 version, Fn enters here without dividing by 1000. With Fn
            ' 24, atmospheric: 40 + 0.35 * 24 = 48.4. Otherwise: 45 * 24^0.48 ≈ 207.
            Waux = a + b * (Fn ^ c)
        End If


        Return Waux
    End Function

    Private Sub cmbTipoGeneratore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmbTipoGeneratore.SelectedIndexChanged
        'gestione Pnominale semplificato
        On Error Resume Next

        ' The response to a type change depends entirely on the calculation method of the current
        ' generator instance. Methods not listed here only reach the fuel consistency check.
        Select Case (istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione)
            Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato
                VisualizzachkConVentilatore_Semplificato()
                Select Case (cmbTipoGeneratore.SelectedIndex)
                    Case 0 'caldaia murale acqua calda

                        ' The F3/F6 options are rebuilt on every type change and default to index
                        ' 1, "inferiore a 10 metri", whatever was selected before.
                        cmbF3_F6.Items.Clear()
                        cmbF3_F6.Items.Add("superiore a 10 metri")
                        cmbF3_F6.Items.Add("inferiore a 10 metri")
                        cmbF3_F6.SelectedIndex = 1

                        PanelF2.Enabled = False
                        PanelF3_F6.Enabled = True
                        PanelF4.Enabled = False
                        PanelF5.Enabled = False
                        PanelF7.Enabled = False

                    Case 1 'caldaia standard acqua calda

                        cmbF3_F6.Items.Clear()
                        cmbF3_F6.Items.Add("superiore a 10 metri")
                        cmbF3_F6.Items.Add("inferiore a 10 metri")
                        cmbF3_F6.SelectedIndex = 1

                        PanelF3_F6.Enabled = True
                        PanelF2.Enabled = True
                        PanelF3_F6.Enabled = True
                        PanelF4.Enabled = True
                        PanelF5.Enabled = False
                        PanelF7.Enabled = False

                    Case 2 'a condensazione nom. cal. acqua calda

                        cmbF3_F6.Items.Clear()
                        cmbF3_F6.Items.Add("superiore a 10 metri in assenza di aria comburente all'arresto")
                        cmbF3_F6.Items.Add("inferiore a 10 metri")
                        cmbF3_F6.SelectedIndex = 1

                        PanelF2.Enabled = True
                        PanelF3_F6.Enabled = True
                        PanelF4.Enabled = True
                        PanelF5.Enabled = True
                        PanelF7.Enabled = False

                    Case 3


                        cmbF3_F6.Items.Clear()
                        cmbF3_F6.Items.Add("superiore a 10 metri in assenza di aria comburente all'arresto")
                        cmbF3_F6.Items.Add("inferiore a 10 metri")
                        cmbF3_F6.SelectedIndex = 1

                        PanelF2.Enabled = True
                        PanelF3_F6.Enabled = True
                        PanelF4.Enabled = False
                        PanelF5.Enabled = True
                        PanelF7.Enabled = True

                    Case 4 'generatori d'aria calda - potenza al focolare fino a 70 kW

                        cmbF3_F6.Items.Clear()
                        cmbF3_F6.Items.Add("superiore a 10 metri")
                        cmbF3_F6.Items.Add("inferiore a 10 metri")
                        cmbF3_F6.SelectedIndex = 1

                        PanelF2.Enabled = False
                        PanelF3_F6.Enabled = True
                        PanelF4.Enabled = False
                        PanelF5.Enabled = False
                        PanelF7.Enabled = False

                    ' Type 5 does not rebuild cmbF3_F6, so it keeps the items and selection left
                    ' by the previous type, while every F panel is disabled.
                    Case 5  'generatori d'aria calda - potenza al focolare superiore a 70 kW, gli stessi generatori dipotenza focolare fino a 70 kW.

                        PanelF2.Enabled = False
                        PanelF3_F6.Enabled = False
                        PanelF4.Enabled = False
                        PanelF5.Enabled = False
                        PanelF7.Enabled = False

                End Select
                ' The power-change handler is called directly with no sender, so the simplified
                ' values are recomputed for the new type from the current power.
                txtFi_gn_Pn_Semp_Changed(Nothing, EventArgs.Empty)

            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
                Select Case (cmbTipoGeneratore.SelectedIndex)
                    Case 0, 1 '<Item>caldaia murale acqua calda</Item>
                        ' Only types 0 to 2 have a correction factor here. Other types keep
                        ' whatever txtf_cor_Pn already held, while the nominal test temperature is
                        ' always reset to 70.
                        txtf_cor_Pn.Text = Format(0.0004, "0.0000")
                    Case 2 '<Item>a condensazione nom. cal. acqua calda</Item>
                        txtf_cor_Pn.Text = Format(0.002, "0.0000")

                End Select
                txtTeta_gn_test_Pn.Text = Format(70, "0.0")
                Select Case (cmbTipoGeneratore.SelectedIndex)
                    Case 0 '<Item>caldaia murale acqua calda</Item>
                        txtf_cor_Pint.Text = Format(0.0005, "0.0000")
                        txtTeta_gn_test_Pint.Text = Format(50, "0.0")

                    Case 1 '                    <Item>caldaia standard acqua calda</Item>
                        txtf_cor_Pint.Text = Format(0.0005, "0.0000")
                        txtTeta_gn_test_Pint.Text = Format(40, "0.0")


                    Case 2 '                    <Item>a condensazione nom. cal. acqua calda</Item>
                        txtf_cor_Pint.Text = Format(0.002, "0.0000")
                        txtTeta_gn_test_Pint.Text = Format(30, "0.0")
                End Select
                ' The inputs above are written first, so the replayed B2 buttons work with the new
                ' type's factors.
                AggiornaCalcoliB2()

            Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
                PreparaPerTipologia_B3()

        End Select

        ' Runs after every type change, whatever the calculation method.
        CheckCoerenzaCombustibile()

    End Sub

    ''' <summary>
    ''' The intermediate load is 30% of the nominal firepower: with 24 the field shows 7.20. The
    ''' text is converted implicitly, and a non-numeric value skips the assignment.
    ''' </summary>
    Private Sub butFi_gn_Pint_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butFi_gn_Pint.Click

        On Error Resume Next
        FlipModificato(True)
        ' indicato l abbattimento del 30% di Fi

        txtFi_gn_Pint.Text = Format(txtFi_gn_Pn.Text * 0.3, "0.00")
    End Sub

    Private Sub butEta_gn_Pint_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butEta_gn_Pint.Click

        On Error Resume Next
        FlipModificato(True)
        Dim p, a, b, c, EtaP As Double
        If progettoCorrente.IsLombardia Then
            ' Lombardy projects choose coefficients by construction year instead of generator
            ' type. The range 1978 To 1994 includes both ends.
            Select Case CInt(txtCENED2_AnnoCostruzione.Value)
                Case Is < 1978
                    a = 72
                    b = 3
                Case 1978 To 1994
                    a = 75
                    b = 3

                Case Else
                    a = 77
                    b = 3
            End Select
        Else

            ' Types other than 0 to 2 leave a and b at 0, so the efficiency comes out as 0.
            Select Case (cmbTipoGeneratore.SelectedIndex)
                Case 0 'caldaia murale acqua calda

                    'Pn limitato ad 400 
                    '         Eta_gn_Pn=a+b*Log10Pn
                    'Or 
                    'Eta_gn_Pn=80+3*Log10Pn
                    a = 80
                    b = 3
                Case 1 'caldaia standard acqua calda
                    a = 87.5
                    b = 1.5

                Case 2 'a condensazione nom. cal. acqua calda
                    'Eta_gn_Pn=97+1*Log10Pn
                    a = 97
                    b = 1

            End Select


        End If

        ' Power above 400 is capped. With 500 in a post-1994 Lombardy project: log10 400 ≈ 2.602,
        ' 77 + 3 * 2.602 ≈ 84.81, shown as 0.848.
        If txtFi_gn_Pn.Text > 400 Then
            p = 400
        Else
            p = txtFi_gn_Pn.Text
        End If

        EtaP = a + b * Math.Log10(p)
        EtaP = EtaP / 100
        ' A power of zero or below makes Log10 return -Infinity or NaN, which is shown as 0.
        If Double.IsNaN(EtaP) Then EtaP = 0
        If Double.IsInfinity(EtaP) Then EtaP = 0
        txtEta_gn_Pint.Text = Format(EtaP, "0.000")
    End Sub

    ''' <summary>
    ''' Same scheme as the intermediate-load efficiency, with higher constant terms. A wall boiler
    ''' of 24 outside Lombardy gives 84 + 2 * 1.380 ≈ 86.76, shown as 0.868.
    ''' </summary>
    Private Sub butEta_gn_Pn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butEta_gn_Pn.Click

        On Error Resume Next
        FlipModificato(True)
        Dim p, a, b, c, EtaP As Double
        If progettoCorrente.IsLombardia Then
            Select Case CInt(txtCENED2_AnnoCostruzione.Value)
                Case Is < 1978
                    a = 78
                    b = 2
                Case 1978 To 1994
                    a = 80
                    b = 2

                Case Else
                    a = 81
                    b = 2
            End Select
        Else


            Select Case (cmbTipoGeneratore.SelectedIndex)
                Case 0 'caldaia murale acqua calda


                    'Eta_gn_Pn=a+b*Log10Pn
                    'Or 
                    'Eta_gn_Pn=84+2*Log10Pn
                    a = 84
                    b = 2
                Case 1 'caldaia standard acqua calda
                    a = 87.5
                    b = 1.5

                Case 2 'a condensazione nom. cal. acqua calda
                    'Eta_gn_Pn=91+1*Log10Pn
                    a = 91
                    b = 1


            End Select
        End If
        If txtFi_gn_Pn.Text > 400 Then
            p = 400
        Else
            p = txtFi_gn_Pn.Text
        End If
        EtaP = a + b * Math.Log10(p)
        EtaP = EtaP / 100
        If Double.IsNaN(EtaP) Then EtaP = 0
        If Double.IsInfinity(EtaP) Then EtaP = 0
        txtEta_gn_Pn.Text = Format(EtaP, "0.000")
    End Sub


    ''' <summary>
    ''' The loss equals (a/100) * p^(1 + b). A wall boiler of 24 outside Lombardy gives 24 * 0.085 *
    ''' 24^-0.4 ≈ 24 * 0.085 * 0.2805 ≈ 0.57.
    ''' </summary>
    Private Sub butFi_gn_l_Po_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butFi_gn_l_Po.Click

        On Error Resume Next
        FlipModificato(True)
        Dim p, a, b, c, FipO As Double

        '
        ' FiP0 = Pn*(a/100)*Pn^b
        '

        If progettoCorrente.IsLombardia Then
            Select Case CInt(txtCENED2_AnnoCostruzione.Value)
                Case Is < 1978
                    a = 12.5
                    b = -0.28
                Case 1978 To 1994
                    a = 10.5
                    b = -0.28

                Case Else
                    a = 8
                    b = -0.28
            End Select
        Else


            Select Case (cmbTipoGeneratore.SelectedIndex)
                Case 0 'caldaia murale acqua calda
                    a = 8.5
                    b = -0.4

                Case 1 'caldaia standard acqua calda
                    ' For a standard boiler only, the burner radio selects the coefficient: 6.5
                    ' for an atmospheric burner, 5 otherwise. The exponent is the same in both
                    ' cases.
                    If RadioBruciatoreAtmosferico.Checked = True Then
                        a = 6.5
                        b = -0.35
                    Else
                        a = 5
                        b = -0.35
                    End If
                Case 2 'a condensazione nom. cal. acqua calda
                    a = 4.8
                    b = -0.35

            End Select
        End If
        ' As in the efficiency handlers, power is capped at 400. Zero or negative power gives 0
        ' through the NaN and Infinity checks.
        If txtFi_gn_Pn.Text > 400 Then
            p = 400
        Else
            p = txtFi_gn_Pn.Text
        End If
        FipO = p * (a / 100) * p ^ b
        If Double.IsNaN(FipO) Then FipO = 0
        If Double.IsInfinity(FipO) Then FipO = 0
        txtFi_gn_l_Po.Text = Format(FipO, "0.00")
    End Sub

    Private Sub cmbUbicazioneGeneratore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmbUbicazioneGeneratore.SelectedIndexChanged
        'gestione Pnominale semplificato
        On Error Resume Next


        ' Sets b_gn from the location: 1 for a heated room, 0.3 for a closed unheated space, 0 for
        ' an unheated space open to the outside. Other indices leave the field unchanged.
        Select Case (cmbUbicazioneGeneratore.SelectedIndex)
            Case 0 ' "Ambiente riscaldato"

                txtb_gn.Text = Format(1, "0.0")
            Case 1 '"Vano non riscaldato chiuso verso l'esterno"
                txtb_gn.Text = Format(0.3, "0.0")
            Case 2 '"Vano non riscaldato aperto verso l'esterno"
                txtb_gn.Text = Format(0, "0.0")

        End Select
    End Sub

    ''' <summary>
    ''' Every listed branch sets a = 15 with b = 0, so types 0 to 2 always give 15.00 whatever the
    ''' power. Other types leave all coefficients at 0 and give 0.00.
    ''' </summary>
    Private Sub butW_aux_Po_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butW_aux_Po.Click

        On Error Resume Next
        FlipModificato(True)
        Dim a, b, c, WauxP0 As Double
        Select Case (cmbTipoGeneratore.SelectedIndex)
            Case 0 'caldaia murale acqua calda
                If RadioBruciatoreAtmosferico.Checked = True Then
                    a = 15
                    b = 0
                    c = 0
                Else
                    a = 15
                    b = 0
                    c = 0
                End If
            Case 1 'caldaia standard acqua calda
                If RadioBruciatoreAtmosferico.Checked = True Then
                    a = 15
                    b = 0
                    c = 0
                Else
                    a = 15
                    b = 0
                    c = 0
                End If
            Case 2 'a condensazione nom. cal. acqua calda
                a = 15
                b = 0
                c = 0

        End Select
        WauxP0 = a + b * (txtFi_gn_Pn.Text ^ c)
        If Double.IsNaN(WauxP0) Then WauxP0 = 0
        If Double.IsInfinity(WauxP0) Then WauxP0 = 0
        txtW_aux_Po.Text = Format(WauxP0, "0.00")
    End Sub

    ''' <summary>
    ''' For types 0 and 1 the burner radio chooses between a linear law and a power law. At 24
    ''' atmospheric: 40 + 0.148 * 24 ≈ 43.55. Non-atmospheric and condensing: 45 * 24^0.48 ≈ 206.9.
    ''' </summary>
    Private Sub butW_aux_Pn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butW_aux_Pn.Click

        On Error Resume Next
        FlipModificato(True)
        Dim a As Double = 0
        Dim b As Double = 0
        Dim c As Double = 0
        ' Types above 2 keep the zero initialisers and give 0.00.
        Select Case (cmbTipoGeneratore.SelectedIndex)
            Case 0, 1 '<Item>caldaia murale acqua calda</Item>
                If RadioBruciatoreAtmosferico.Checked = True Then
                    a = 40
                    b = 0.148
                    c = 1
                Else
                    a = 0
                    b = 45
                    c = 0.48
                End If
            Case 2 '<Item>a condensazione nom. cal. acqua calda</Item>
                a = 0
                b = 45
                c = 0.48

        End Select
        Dim WauxPn As Double
        WauxPn = a + b * (txtFi_gn_Pn.Text ^ c)
        If Double.IsNaN(WauxPn) Then WauxPn = 0
        If Double.IsInfinity(WauxPn) Then WauxPn = 0
        txtW_aux_Pn.Text = Format(WauxPn, "0.00")
    End Sub

    ''' <summary>
    ''' Same laws as the nominal case, but the power-law coefficient is 15 instead of 45. At 24
    ''' non-atmospheric this gives 15 * 24^0.48 ≈ 69.0.
    ''' </summary>
    Private Sub butW_aux_Pint_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles butW_aux_Pint.Click

        On Error Resume Next
        FlipModificato(True)
        Dim a, b, c, WauxPint As Double
        Select Case (cmbTipoGeneratore.SelectedIndex)
            Case 0 'caldaia murale acqua calda
                If RadioBruciatoreAtmosferico.Checked = True Then
                    a = 40
                    b = 0.148
                    c = 1
                Else
                    a = 0
                    b = 15
                    c = 0.48
                End If
            Case 1 'caldaia standard acqua calda
                If RadioBruciatoreAtmosferico.Checked = True Then
                    a = 40
                    b = 0.148
                    c = 1
                Else
                    a = 0
                    b = 15
                    c = 0.48
                End If
            Case 2 'a condensazione nom. cal. acqua calda
                a = 0
                b = 15
                c = 0.48
        End Select
        WauxPint = a + b * (txtFi_gn_Pn.Text ^ c)
        If Double.IsNaN(WauxPint) Then WauxPint = 0
        If Double.IsInfinity(WauxPint) Then WauxPint = 0
        txtW_aux_Pint.Text = Format(WauxPint, "0.00")
    End Sub

    Private Sub RadioBruciatoreAtmosferico_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles RadioBruciatoreAtmosferico.CheckedChanged

        On Error Resume Next
        ' The envelope loss follows the burner choice: 0.50 for atmospheric, 0.75 otherwise. It is
        ' rewritten on every check change, overriding any value typed by hand.
        If RadioBruciatoreAtmosferico.Checked = True Then
            txtP_gn_env.Text = Format(0.5, "0.00")
        Else
            txtP_gn_env.Text = Format(0.75, "0.00")
        End If
    End Sub

    ''' <summary>
    ''' Computes the primary pump power as 100 + 2 * (power in kW). Because the power is multiplied
    ''' and then divided by 1000, a nominal value of 24 gives 148.00. Calculations use Single
    ''' precision.
    ''' </summary>
    Private Sub PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem_Click( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PompaPrimariavalorePerTuttiIGeneratoriToolStripMenuItem.Click

        On Error Resume Next
        Dim a, b, c As Single
        Dim Fn_Ws As Single


        Fn_Ws = txtB3_ficn.Text
        Fn_Ws = Fn_Ws * 1000


        '100 + (2 * ((P_Caldaia/1000) ^ 1))
        a = 1
        b = 100
        c = 2

        txtB3_waf.Text = Format(b + (c * ((Fn_Ws / 1000) ^ a)), "0.00")

    End Sub

    Private Sub butWaf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles butWaf.Click
        ' The menu opens at the button's right edge, aligned with its top.
        ContextMenuStrip_Waf.Show(butWaf, butWaf.Width, 0)
        FlipModificato(True)
    End Sub


    ''' <summary>
    ''' fornisce solo i valori del combo se è selezionato un tipo base senza considerare i minimi e il combombilibile solido
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmbB3_B14_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmbB3_B14.SelectedIndexChanged

        ' Any non-empty Tag makes the handler return without recalculating.
        On Error Resume Next
        Dim val As Single
        If cmbB3_B14.Tag <> "" Then Exit Sub

        Dim a As Single ' bruciatore atmosferico
        Dim b As Single ' bruciatore non atmosferico

        ' If the power cannot be converted, this assignment is skipped and pn stays 0.
        Dim pn As Single = txtB3_ficn.Text 'assumiamo che questo sia il minimo


        ' Indices outside 0 to 4 leave a and b at 0, so the result is 0.00.
        Select Case cmbB3_B14.SelectedIndex
            Case 0
                a = 1.72 : b = 0.44
            Case 1
                a = 3.45 : b = 0.88
            Case 2
                a = 6.9 : b = 1.76
            Case 3
                a = 8.36 : b = 2.2
            Case 4
                a = 10.35 : b = 2.64

        End Select


        ' Index 0 at 24 gives 1.72 - 0.44 * 1.380 ≈ 1.11. A zero power makes the logarithm
        ' infinite.
        val = a - b * Math.Log10(pn)


        ' Values that isNumero rejects are written as 0.00.
        If Not TERMOLOG.Strumenti.Programma.isNumero(val) Then
            txtB3_pgnenv.Text = Format(0, "0.00")
        Else
            txtB3_pgnenv.Text = Format(val, "0.00")
        End If
    End Sub

    'quando cambio la potenza da inserire aggiorno solo se la potenza inserita dal manutentore è maggiore rispetto a quella del combo (che si presume dichiarata dal fabricante
    Private Sub txtB3_ficnW_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtB3_ficnW.LostFocus

        On Error Resume Next
        Dim val As Single
        val = txtB3_ficnW.Text

        ' A non-positive or unreadable power leaves the companion fields untouched.
        If val <= 0 Then Exit Sub

        ' The minimum and reference powers are seeded from the nominal value only when they are
        ' still zero, so values already entered are kept.
        val = txtB3_ficnminW.Text
        If val = 0 Then txtB3_ficnminW.Text = txtB3_ficnW.Text
        val = txtB3_firefW.Text
        If val = 0 Then txtB3_firefW.Text = txtB3_ficnW.Text


    End Sub

    ''' <summary>
    ''' Same seeding as the W fields, applied to the minimum and reference fields paired with
    ''' txtB3_ficn.
    ''' </summary>
    Private Sub txtB3_ficn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtB3_ficn.LostFocus

        On Error Resume Next
        Dim val As Single
        val = txtB3_ficn.Text

        If val <= 0 Then Exit Sub

        val = txtB3_ficnmin.Text
        If val = 0 Then txtB3_ficnmin.Text = txtB3_ficn.Text
        val = txtB3_firef.Text
        If val = 0 Then txtB3_firef.Text = txtB3_ficn.Text


    End Sub


End Class
