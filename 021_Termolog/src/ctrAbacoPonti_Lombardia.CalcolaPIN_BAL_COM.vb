' Computes the two linear thermal transmittances ψE and ψI for the thermal-bridge case in
' pCasoScelto, with one method per family of cases: PIN, BAL and COM. Each method reads one main
' input from a text box and loads the wall build-up (Opaca) selected in cmbStru1. It derives the
' wall transmittance and passes it to a PonteTermicoLombardo lookup, then to a matching Valida_*
' check. The results are copied into pPonte, redrawn with a Disegna_* call and listed row by row
' in gridRisultati. All three methods run under On Error Resume Next and share the fields
' pCasoScelto, plambdaCutOff, pPonte and MostraRisultati.
Imports System.Web.UI.WebControls
Imports RensaTra
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.PonteTermico
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardo
Imports TERMOLOG.Strumenti

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

#Region "Calcolo"

    ''' <summary>
    ''' Handles only the four PIN_SPA cases and PIN_PDA_99; any other case leaves pPonte, the
    ''' drawing and the grid exactly as they were.
    ''' </summary>
    Private Sub Calcola_PIN()
        'See pagg.25-32 “Saint-Gobain_Spagna”
        'in particolare vedi pag.32

        Dim U_star As Double
        Dim Lpin As Double
        ' Liso is never assigned directly in this method; its only chance to change is the
        ' LambdaISO call, so it stays 0 unless that call sets it.
        Dim Liso As Double
        Dim uncas As Double
        Dim _lambdaEq As Double
        Dim Rse As Double
        Dim Rsi As Double
        Dim Iso As Double
        Dim Str As Double
        Dim PsiE As Double
        Dim PsiI As Double
        Dim NodoAvviso As String = ""
        Dim ValidaS As Boolean

        ' A failing statement is skipped rather than raised, so a bad input or a missing object
        ' leaves the variables it would have set at their previous values, usually 0.
        On Error Resume Next

        Dim nIsolante As Integer
        Dim opacaS As Opaca = Nothing
        ' The combo's first item maps to -1 and no selection maps to -2; the index is passed
        ' unchanged to LambdaEq and LambdaISO.
        nIsolante = Me.cmbStratoIsolante.SelectedIndex - 1

        ' A non-positive cutoff is replaced before any case is computed, so every later use of
        ' plambdaCutOff sees a positive value.
        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        Select Case pCasoScelto
            Case _
                PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_25_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_26_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_27_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_32_99

                ' If the text does not convert, the assignment is skipped and Lpin stays 0, so the
                ' Lpin > 0 guard below stops the calculation.
                Lpin = CDbl(txt_PareteInterna_Lpin.Value)
                If Lpin > 0 Then
                    ' If no build-up loads, opacaS stays Nothing and the final block is skipped,
                    ' leaving the previous grid and pPonte values in place.
                    opacaS = CaricaOpaca(Me.cmbStru1)

                    If Not opacaS Is Nothing Then

                        ' PIN takes the surface resistances from the build-up, while Calcola_BAL
                        ' uses fixed values.
                        Rse = opacaS.Rse
                        Rsi = opacaS.Rsi
                        _lambdaEq = opacaS.LambdaEq(nIsolante)
                        Iso = opacaS.LambdaISO(Liso, nIsolante)
                        ' Str is the wall thickness without the insulation layer, in metres, since
                        ' Spessore is divided by 1000; e.g. 300 mm with Liso 0.1 gives 0.2.
                        Str = opacaS.Spessore / 1000 - Liso

                        ' Series resistance of the plain wall: with Rsi 0.13, Str 0.2, λeq 0.5,
                        ' Liso 0.1, λiso 0.04 and Rse 0.04 the sum is 0.13+0.4+2.5+0.04 = 3.07, so
                        ' uncas ≈ 0.326. IIf evaluates both branches, so Liso/Iso is still
                        ' computed when Iso is 0, and Double division then yields no exception.
                        uncas = 1 / (Rsi + Str / _lambdaEq + (IIf(Iso > 0, Liso / Iso, 0)) + Rse)

                        ' PsiE and PsiI start at 0 and get no other assignment here, so the values
                        ' stored and shown are whatever this call leaves in them.
                        Call PonteTermicoLombardo.GetValore_PIN(pCasoScelto, _lambdaEq, Lpin, uncas, PsiE, PsiI)
                        ' NodoAvviso starts empty and is handed to the check; it is only used
                        ' below, when the check returns False.
                        ValidaS = Valida_PIN(pCasoScelto, _lambdaEq, uncas, Lpin, NodoAvviso)
                    End If
                End If

            ' PIN_PDA_99 uses the same inputs and formula as the SPA group and differs only in the
            ' case passed to the lookup and the check.
            Case _
                PonteTermicoLombardo.E_TIPO_PONTE.PIN_PDA_99
                Lpin = CDbl(txt_PareteInterna_Lpin.Value)
                If Lpin > 0 Then
                    opacaS = CaricaOpaca(Me.cmbStru1)

                    If Not opacaS Is Nothing Then

                        Rse = opacaS.Rse
                        Rsi = opacaS.Rsi
                        _lambdaEq = opacaS.LambdaEq(nIsolante)
                        Iso = opacaS.LambdaISO(Liso, nIsolante)
                        Str = opacaS.Spessore / 1000 - Liso

                        uncas = 1 / (Rsi + Str / _lambdaEq + (IIf(Iso > 0, Liso / Iso, 0)) + Rse)

                        Call PonteTermicoLombardo.GetValore_PIN(pCasoScelto, _lambdaEq, Lpin, uncas, PsiE, PsiI)
                        ValidaS = Valida_PIN(pCasoScelto, _lambdaEq, uncas, Lpin, NodoAvviso)

                    End If
                End If


            Case Else
                Exit Sub
        End Select


        ' Only a loaded build-up means a calculation ran; otherwise nothing is stored, drawn or
        ' listed.
        If Not opacaS Is Nothing Then

            If Not pPonte Is Nothing Then

                pPonte.Abaco_Rsi = Rsi
                pPonte.Abaco_Rse = Rse
                ' U_star is not computed in this method, so the value written here is 0.
                pPonte.Abaco_UStar = U_star
                pPonte.Abaco_LPareteInterna = Lpin
                pPonte.Abaco_LambdaEq = _lambdaEq
                pPonte.Abaco_LisoPAR = Liso
                pPonte.Abaco_LPAR = opacaS.Spessore / 1000
                pPonte.Abaco_LambdaISOPAR = Iso
                pPonte.Abaco_UPAR = uncas
                pPonte.PsiE = PsiE
                pPonte.PsII = PsiI
            End If

            ' The drawing gets the total thickness in metres, the insulation thickness and Lpin,
            ' the same values listed below.
            Call Disegna_PIN(opacaS.Spessore / 1000, Liso, Lpin)

            Dim idx As Integer = 1

            ' Setting 0 first drops every row of the previous result, then 30 rows give room for
            ' the longest list before it is trimmed to idx.
            gridRisultati.RowCount = 0
            gridRisultati.RowCount = 30

            ' With the heading shown, rows 1 to 4 hold the ψ title, ψE, ψI and the parameter
            ' title, and the parameters start at row 5; otherwise they start at row 1 and the ψ
            ' values are not listed.
            If Me.MostraRisultati Then
                gridRisultati(idx, 1).Text = My.Resources.Trasmittanze_lineiche_ponte_te
                gridRisultati(idx, 1).Font.Bold = True
                gridRisultati(idx, 1).TextColor = Color.Black
                ' Merges the heading row across every column so the title is not cut by column 1's
                ' width.
                gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(idx, 1, idx, gridRisultati.ColCount))

                idx += 1
                gridRisultati(idx, 1).Text = "• ψE"
                gridRisultati(idx, 2).Text = PsiE.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"

                idx += 1
                gridRisultati(idx, 1).Text = "• ψI"
                gridRisultati(idx, 2).Text = PsiI.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"

                idx += 1
                gridRisultati(idx, 1).Text = My.Resources.Parametri_di_calcolo
                gridRisultati(idx, 1).Font.Bold = True
                gridRisultati(idx, 1).TextColor = Color.Black
                gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(idx, 1, idx, gridRisultati.ColCount))

                idx += 1
            End If

            gridRisultati(idx, 1).Text = "• Upar"
            gridRisultati(idx, 2).Text = uncas.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/m²K"

            idx += 1
            gridRisultati(idx, 1).Text = "• Lpar"
            gridRisultati(idx, 2).Text = (opacaS.Spessore / 1000).ToString(Formattazione.FormatL)
            gridRisultati(idx, 3).Text = " m"


            ' SPA_25 and SPA_26 show the uninsulated thickness as one L' row, SPA_27 splits it in
            ' two equal halves, and SPA_32 and PDA add no row.
            Select Case pCasoScelto
                Case _
                    PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_25_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_26_99

                    idx += 1
                    gridRisultati(idx, 1).Text = "• L'"
                    gridRisultati(idx, 2).Text = Str.ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                Case PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_27_99
                    idx += 1
                    gridRisultati(idx, 1).Text = "• L'"
                    gridRisultati(idx, 2).Text = (Str / 2).ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                    idx += 1
                    gridRisultati(idx, 1).Text = "• L''"
                    gridRisultati(idx, 2).Text = (Str / 2).ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                Case PonteTermicoLombardo.E_TIPO_PONTE.PIN_SPA_32_99

            End Select
            idx += 1
            gridRisultati(idx, 1).Text = "• λeq"
            gridRisultati(idx, 2).Text = _lambdaEq.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/mK"
            ' Insulation rows appear only when LambdaISO left a positive thickness.
            If Liso > 0 Then
                idx += 1
                gridRisultati(idx, 1).Text = "• Liso"
                gridRisultati(idx, 2).Text = Liso.ToString(Formattazione.FormatL)
                gridRisultati(idx, 3).Text = " m"

                idx += 1
                gridRisultati(idx, 1).Text = "• λiso"
                gridRisultati(idx, 2).Text = Iso.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"
            End If


            idx += 1
            gridRisultati(idx, 1).Text = "• Rsi"
            gridRisultati(idx, 2).Text = Rsi.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " m²K/W"

            idx += 1
            gridRisultati(idx, 1).Text = "• Rse"
            gridRisultati(idx, 2).Text = Rse.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " m²K/W"


            gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
            gridRisultati.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center


            ' Trims the 30 prepared rows to the last one filled; e.g. SPA_25 with the heading and
            ' insulation ends on row 12 (Rse).
            gridRisultati.RowCount = idx

            ' The warning comes after the grid is filled, so the computed values stay visible even
            ' when they fall outside the checked range.
            If Not ValidaS Then
                Calcolo_Avvisa(NodoAvviso)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Covers the BAL_SPA_CLASSIC group, the BAL_SPA_4/12/40/41/42 group, and three further cases
    ''' with no calculation. The lookup key is U_star, the ratio of the beam transmittance to the
    ''' wall transmittance.
    ''' </summary>
    Private Sub Calcola_BAL()
        'See pagg.47-83 “Saint-Gobain_Spagna”
        'in particolare vedi pag.81
        Dim U_star As Double
        Dim Ltrave As Double
        Dim ltr As Double
        Dim Liso As Double
        Dim _lambdaEq As Double
        Dim Rse As Double
        Dim Rsi As Double
        Dim Iso As Double
        Dim IsoSupL As Double
        Dim LambdaIsoSup As Double
        Dim Str As Double
        Dim PsiE As Double
        Dim PsiI As Double
        Dim U_TRV As Double
        Dim U_PAR As Double

        Dim NodoAvviso As String = ""
        Dim ValidaS As Boolean

        On Error Resume Next

        Dim nIsolante As Integer
        Dim opacaS As Opaca = Nothing
        nIsolante = Me.cmbStratoIsolante.SelectedIndex - 1

        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        Select Case pCasoScelto
            Case _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_2_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_3_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_53_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_57_99

                ' The beam conductivity must be positive both as a guard and because it divides
                ' Ltrave below.
                ltr = CDbl(txt_balcone_lambda_trave.Value)
                If ltr > 0 Then
                    opacaS = CaricaOpaca(Me.cmbStru1)
                    If Not opacaS Is Nothing Then

                        ' Unlike PIN and COM, BAL ignores the build-up's own surface resistances
                        ' and always uses 0.04 and 0.1.
                        Rse = 0.04
                        Rsi = 0.1
                        _lambdaEq = opacaS.LambdaEq(nIsolante)
                        Iso = opacaS.LambdaISO(Liso, nIsolante)
                        Str = opacaS.Spessore / 1000 - Liso

                        ' The beam is taken as deep as the whole wall, in metres.
                        Ltrave = opacaS.Spessore / 1000
                        ' With zero thickness the else branch does nothing: opacaS is still set,
                        ' so zeros are stored and listed, and ValidaS stays False, which raises
                        ' the warning with NodoAvviso still empty.
                        If Ltrave > 0 Then
                            ' E.g. Ltrave 0.3 and λtr 2.0 give 0.1+0.15+0.04 = 0.29, so U_TRV ≈
                            ' 3.45; with the wall of the PIN example and Rsi 0.1, U_PAR = 1/3.04 ≈
                            ' 0.329 and U_star ≈ 10.5.
                            U_TRV = 1 / (Rsi + Ltrave / ltr + Rse)
                            U_PAR = 1 / (Rsi + Str / _lambdaEq + (IIf(Iso > 0, Liso / Iso, 0)) + Rse)
                            U_star = U_TRV / U_PAR

                            Call PonteTermicoLombardo.GetValore_BAL(pCasoScelto, _lambdaEq, Ltrave, U_star, PsiE, PsiI)
                            ValidaS = Valida_BAL(pCasoScelto, _lambdaEq, U_star, Ltrave, NodoAvviso)

                        Else
                        End If

                    End If
                End If

            Case _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_4_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_12_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_40_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_41_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_42_99
                'BALCONE SPA 12, SPA BALCONE SPA 40 BAL_SPA_40_99: 
                ltr = CDbl(Me.txt_balcone_lambda_trave.Value)
                ' This group also needs the thickness and conductivity of an extra insulation
                ' layer on the beam; in the CLASSIC group both stay 0.
                IsoSupL = CDbl(Me.txt_balcone_liso_balcone.Value)
                LambdaIsoSup = CDbl(Me.txt_balcone_lambda_iso_balcone.Value)
                ' The beam conductivity and the secondary insulant thickness and conductivity must
                ' be positive; otherwise nothing is computed.
                If ltr > 0 And IsoSupL > 0 And LambdaIsoSup > 0 Then
                    opacaS = CaricaOpaca(Me.cmbStru1)
                    If Not opacaS Is Nothing Then

                        Rse = 0.04
                        Rsi = 0.1
                        _lambdaEq = opacaS.LambdaEq(nIsolante)
                        Iso = opacaS.LambdaISO(Liso, nIsolante)
                        Str = opacaS.Spessore / 1000 - Liso

                        Ltrave = opacaS.Spessore / 1000
                        If Ltrave > 0 Then
                            ' The extra layer adds IsoSupL/LambdaIsoSup to the beam path; e.g.
                            ' 0.04/0.04 = 1 turns the 0.29 sum above into 1.29, so U_TRV ≈ 0.775
                            ' and U_star ≈ 2.36.
                            U_TRV = 1 / (Rsi + Ltrave / ltr + IsoSupL / LambdaIsoSup + Rse)
                            U_PAR = 1 / (Rsi + Str / _lambdaEq + (IIf(Iso > 0, Liso / Iso, 0)) + Rse)
                            U_star = U_TRV / U_PAR

                            Call PonteTermicoLombardo.GetValore_BAL(pCasoScelto, _lambdaEq, Ltrave, U_star, PsiE, PsiI)
                            ValidaS = Valida_BAL(pCasoScelto, _lambdaEq, U_star, Ltrave, NodoAvviso)

                        Else
                        End If

                    End If
                End If
            ' These cases compute nothing and leave opacaS Nothing, so the block below is skipped
            ' and the grid is not rebuilt.
            Case _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_PDA_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_PDA_BRISE_221_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_A_220_99
            Case Else
                Exit Sub
        End Select

        If Not opacaS Is Nothing Then

            If Not pPonte Is Nothing Then

                pPonte.Abaco_Rsi = Rsi
                pPonte.Abaco_Rse = Rse
                pPonte.Abaco_UStar = U_star
                pPonte.Abaco_LTrave = Ltrave
                pPonte.Abaco_UPAR = U_PAR
                pPonte.Abaco_LambdaEq = _lambdaEq
                pPonte.Abaco_LisoPAR = Liso
                pPonte.Abaco_LPAR = opacaS.Spessore / 1000
                pPonte.Abaco_LambdaISOPAR = Iso
                pPonte.Abaco_UTRV = U_TRV
                pPonte.PsiE = PsiE
                pPonte.PsII = PsiI
                ' For the CLASSIC group these two values are stored as 0.
                pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = LambdaIsoSup
                pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = IsoSupL

            End If

            ' The third drawing argument is the beam's extra insulation thickness, 0 for the
            ' CLASSIC group.
            Call Disegna_BAL(opacaS.Spessore / 1000, Liso, IsoSupL)

            Dim idx As Integer = 1

            gridRisultati.RowCount = 0
            gridRisultati.RowCount = 30

            If Me.MostraRisultati Then
                gridRisultati(idx, 1).Text = My.Resources.Trasmittanze_lineiche_ponte_te
                gridRisultati(idx, 1).Font.Bold = True
                gridRisultati(idx, 1).TextColor = Color.Black
                gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(idx, 1, idx, gridRisultati.ColCount))

                idx += 1
                gridRisultati(idx, 1).Text = "• ψE"
                gridRisultati(idx, 2).Text = PsiE.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"

                idx += 1
                gridRisultati(idx, 1).Text = "• ψI"
                gridRisultati(idx, 2).Text = PsiI.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"

                idx += 1
                gridRisultati(idx, 1).Text = My.Resources.Parametri_di_calcolo
                gridRisultati(idx, 1).Font.Bold = True
                gridRisultati(idx, 1).TextColor = Color.Black
                gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(idx, 1, idx, gridRisultati.ColCount))

                idx += 1
            End If

            ' Rows start at 5 with the heading or at 1 without; e.g. without it, the SPA_4 group
            ' lists Utr through Rse in rows 1 to 12.
            gridRisultati(idx, 1).Text = "• Utr"
            gridRisultati(idx, 2).Text = U_TRV.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/m²K"

            idx += 1
            gridRisultati(idx, 1).Text = "• Ltr"
            gridRisultati(idx, 2).Text = Ltrave.ToString(Formattazione.FormatL)
            gridRisultati(idx, 3).Text = " m"

            idx += 1
            gridRisultati(idx, 1).Text = "• λtr"
            gridRisultati(idx, 2).Text = ltr.ToString(Formattazione.FormatL)
            gridRisultati(idx, 3).Text = " W/mk"

            idx += 1
            gridRisultati(idx, 1).Text = "• Upar"
            gridRisultati(idx, 2).Text = U_PAR.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/m²K"

            idx += 1
            gridRisultati(idx, 1).Text = "• Lpar"
            gridRisultati(idx, 2).Text = (opacaS.Spessore / 1000).ToString(Formattazione.FormatL)
            gridRisultati(idx, 3).Text = " m"

            ' Only the SPA_4/12/40/41/42 group reaches this select with an L' row; the CLASSIC
            ' group adds none.
            Select Case pCasoScelto
                Case _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_4_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_12_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_40_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_41_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_42_99

                    idx += 1
                    gridRisultati(idx, 1).Text = "• L'"
                    gridRisultati(idx, 2).Text = Str.ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                Case PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_A_220_99
                    idx += 1
                    gridRisultati(idx, 1).Text = "• L'"
                    gridRisultati(idx, 2).Text = (Str / 2).ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                    idx += 1
                    gridRisultati(idx, 1).Text = "• L''"
                    gridRisultati(idx, 2).Text = (Str / 2).ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                Case _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_2_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_3_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_53_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.BAL_SPA_CLASSIC_57_99

            End Select


            idx += 1
            gridRisultati(idx, 1).Text = "• λeq"
            gridRisultati(idx, 2).Text = _lambdaEq.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/mK"
            If Liso > 0 Then
                idx += 1
                gridRisultati(idx, 1).Text = "• Liso"
                gridRisultati(idx, 2).Text = Liso.ToString(Formattazione.FormatL)
                gridRisultati(idx, 3).Text = " m"

                idx += 1
                gridRisultati(idx, 1).Text = "• λiso"
                gridRisultati(idx, 2).Text = Iso.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"
            End If


            ' U* is the dimensionless ratio that the lookup and the check used.
            idx += 1
            gridRisultati(idx, 1).Text = "• U*"
            gridRisultati(idx, 2).Text = U_star.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/m²K"


            idx += 1
            gridRisultati(idx, 1).Text = "• Rsi"
            gridRisultati(idx, 2).Text = Rsi.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " m²K/W"

            idx += 1
            gridRisultati(idx, 1).Text = "• Rse"
            gridRisultati(idx, 2).Text = Rse.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " m²K/W"


            gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
            gridRisultati.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center

            gridRisultati.RowCount = idx


            ' As in Calcola_PIN, the grid is already filled when the warning is raised.
            If Not ValidaS Then
                Calcolo_Avvisa(NodoAvviso)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles the three COM_SPA cases; the angle Alfa, in degrees, sets the height h that the
    ''' lookup uses instead of a thickness.
    ''' </summary>
    Private Sub Calcola_COM()
        'See pagg.96-100 “Saint-Gobain_Spagna”; Use Annexe B in “Saint_Gobain_Espana.pdf”
        Dim U_com As Double
        Dim h As Double
        Dim Alfa As Double
        Dim Liso As Double
        Dim uncas As Double
        Dim _lambdaEq As Double
        Dim Rse As Double
        Dim Rsi As Double
        Dim Iso As Double
        Dim Str As Double
        Dim PsiE As Double
        Dim PsiI As Double
        Dim NodoAvviso As String = ""
        Dim ValidaS As Boolean

        On Error Resume Next

        Dim nIsolante As Integer
        Dim opacaS As Opaca = Nothing
        nIsolante = Me.cmbStratoIsolante.SelectedIndex - 1

        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        Select Case pCasoScelto
            Case _
                PonteTermicoLombardo.E_TIPO_PONTE.COM_SPA_D1_N_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.COM_SPA_D1_D_99, _
                PonteTermicoLombardo.E_TIPO_PONTE.COM_SPA_D2_D_99

                ' A non-convertible or non-positive angle leaves Alfa at 0 or below, and nothing
                ' is computed or shown.
                Alfa = CDbl(txt_alfa.Value)
                If Alfa > 0 Then
                    opacaS = CaricaOpaca(Me.cmbStru1)

                    If Not opacaS Is Nothing Then

                        Rse = opacaS.Rse
                        Rsi = opacaS.Rsi
                        _lambdaEq = opacaS.LambdaEq(nIsolante)
                        Iso = opacaS.LambdaISO(Liso, nIsolante)
                        Str = opacaS.Spessore / 1000 - Liso

                        ' h is the total thickness times the tangent of Alfa converted to radians;
                        ' e.g. 0.3 m at 30° gives 0.3 × 0.577 ≈ 0.173 m, and 45° gives 0.3 m.
                        h = opacaS.Spessore / 1000 * Math.Tan(Alfa * Math.PI / 180)
                        uncas = 1 / (Rsi + Str / _lambdaEq + (IIf(Iso > 0, Liso / Iso, 0)) + Rse)

                        ' Unlike PIN and BAL, the lookup gets no λeq, only h and the wall
                        ' transmittance.
                        Call PonteTermicoLombardo.GetValore_COM_DIS(pCasoScelto, h, uncas, PsiE, PsiI)

                        ' The check here looks only at the angle, not at h or the transmittance.
                        ValidaS = Valida_COM_DIS(pCasoScelto, Alfa, NodoAvviso)
                    End If
                End If

                ' Assigned outside the guards, so it is 0 when no calculation ran; in that case
                ' opacaS is Nothing and the value is never shown.
                U_com = uncas

            Case Else
                Exit Sub
        End Select

        If Not opacaS Is Nothing Then

            If Not pPonte Is Nothing Then

                pPonte.Abaco_Rsi = Rsi
                pPonte.Abaco_Rse = Rse
                ' Stores the angle rather than h, so h is derived again from Alfa and the
                ' thickness wherever it is needed.
                pPonte.Abaco_Alfa = Alfa
                pPonte.Abaco_UPAR = uncas
                pPonte.Abaco_LambdaEq = _lambdaEq
                pPonte.Abaco_LisoPAR = Liso
                pPonte.Abaco_LPAR = opacaS.Spessore / 1000
                pPonte.Abaco_LambdaISOPAR = Iso
                pPonte.PsiE = PsiE
                pPonte.PsII = PsiI
            End If

            ' The drawing gets the angle, not h.
            Call Disegna_COM(opacaS.Spessore / 1000, Liso, Alfa)

            Dim idx As Integer = 1

            gridRisultati.RowCount = 0
            gridRisultati.RowCount = 30

            If Me.MostraRisultati Then
                gridRisultati(idx, 1).Text = My.Resources.Trasmittanze_lineiche_ponte_te
                gridRisultati(idx, 1).Font.Bold = True
                gridRisultati(idx, 1).TextColor = Color.Black
                gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(idx, 1, idx, gridRisultati.ColCount))

                idx += 1
                gridRisultati(idx, 1).Text = "• ψE"
                gridRisultati(idx, 2).Text = PsiE.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"

                idx += 1
                gridRisultati(idx, 1).Text = "• ψI"
                gridRisultati(idx, 2).Text = PsiI.ToString(Formattazione.FormatU)
                gridRisultati(idx, 3).Text = " W/mK"

                idx += 1
                gridRisultati(idx, 1).Text = My.Resources.Parametri_di_calcolo
                gridRisultati(idx, 1).Font.Bold = True
                gridRisultati(idx, 1).TextColor = Color.Black
                gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(idx, 1, idx, gridRisultati.ColCount))

                idx += 1
            End If

            ' Rows start at 5 with the heading or at 1 without; the wall transmittance and
            ' thickness are labelled Usol and Lsol here.
            gridRisultati(idx, 1).Text = "• Usol"
            gridRisultati(idx, 2).Text = U_com.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/m²K"

            idx += 1
            gridRisultati(idx, 1).Text = "• Lsol"
            gridRisultati(idx, 2).Text = (opacaS.Spessore / 1000).ToString(Formattazione.FormatL)
            gridRisultati(idx, 3).Text = " m"


            ' D1_N and D1_D list the uninsulated thickness as one L' row; D2_D splits it into two
            ' equal halves, L' and L''.
            Select Case pCasoScelto
                Case _
                    PonteTermicoLombardo.E_TIPO_PONTE.COM_SPA_D1_N_99, _
                    PonteTermicoLombardo.E_TIPO_PONTE.COM_SPA_D1_D_99

                    idx += 1
                    gridRisultati(idx, 1).Text = "• L'"
                    gridRisultati(idx, 2).Text = Str.ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                Case PonteTermicoLombardo.E_TIPO_PONTE.COM_SPA_D2_D_99
                    idx += 1
                    gridRisultati(idx, 1).Text = "• L'"
                    gridRisultati(idx, 2).Text = (Str / 2).ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"

                    idx += 1
                    gridRisultati(idx, 1).Text = "• L''"
                    gridRisultati(idx, 2).Text = (Str / 2).ToString(Formattazione.FormatL)
                    gridRisultati(idx, 3).Text = " m"
            End Select
            idx += 1
            gridRisultati(idx, 1).Text = "• λeq"
            gridRisultati(idx, 2).Text = _lambdaEq.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/mK"

            ' Unlike PIN and BAL, the insulation rows are listed even when Liso is 0.
            idx += 1
            gridRisultati(idx, 1).Text = "• Liso"
            gridRisultati(idx, 2).Text = Liso.ToString(Formattazione.FormatL)
            gridRisultati(idx, 3).Text = " m"

            idx += 1
            gridRisultati(idx, 1).Text = "• λiso"
            gridRisultati(idx, 2).Text = Iso.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " W/mK"


            idx += 1
            gridRisultati(idx, 1).Text = "• Rsi"
            gridRisultati(idx, 2).Text = Rsi.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " m²K/W"

            idx += 1
            gridRisultati(idx, 1).Text = "• Rse"
            gridRisultati(idx, 2).Text = Rse.ToString(Formattazione.FormatU)
            gridRisultati(idx, 3).Text = " m²K/W"


            gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
            gridRisultati.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center

            ' The longest list, D2_D with the heading, ends on row 13 (Rse).
            gridRisultati.RowCount = idx


            ' Raised after the grid is filled, with whatever message Valida_COM_DIS left in
            ' NodoAvviso.
            If Not ValidaS Then
                Calcolo_Avvisa(NodoAvviso)
            End If

        End If

    End Sub

#End Region

End Class
