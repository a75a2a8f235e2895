' Both procedures turn the selected case in pCasoScelto, the layer loaded from cmbStru1 and the
' beam values in the txt_TRAVE_ boxes into two transmittances, Utr and Upar, and their ratio U*.
' They then pass these to PonteTermicoLombardo for ψE, ψI and a validity check. Calcola_COP and
' Calcola_SOL each serve their own set of cases and leave everything untouched for any other case.
' Results always go the same way: stored on pPonte when it is set, passed to the matching drawing
' routine, written to gridRisultati, and finally a warning through Calcolo_Avvisa if validation
' failed. Under On Error Resume Next a failing statement is skipped and its target keeps its
' previous value, usually 0.
Imports devDept.Eyeshot.Labels
Imports DevComponents.DotNetBar.Rendering
Imports RensaTra.Controlli
Imports Syncfusion.Diagram
Imports Syncfusion.Windows.Forms.Grid
Imports System.Math
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi
Imports TERMOLOG.pdfTabula
Imports TERMOLOG.Strumenti

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits UserControl

    ''' <summary>
    ''' Reads the pCasoScelto, pPonte and MostraRisultati fields. pStrato stays Nothing whenever an
    ''' input guard fails, and the check after the Select relies on that to skip grid, drawing and
    ''' pPonte.
    ''' </summary>
    Private Sub Calcola_COP()

        On Error Resume Next

        Dim psiE As Double
        Dim psiI As Double
        Dim Ltr As Double
        Dim Liso As Double
        Dim LisoTRAVE As Double
        Dim lambdaISO As Double

        Dim pSpessoreIsoTrave As Double

        Dim Lambdaeq As Double
        Dim lambdaOpaque As Double

        Dim Rse As Double
        Dim Rsi As Double
        Dim Utr As Double

        Dim Upar As Double
        Dim Ustar As Double

        Dim pStrato As Opaca
        Dim pMESG As String = ""

        Dim bValido As Boolean

        ' Shifted down by one, so the first combo entry gives -1 and the second gives 0. This
        ' index picks the insulating layer in LambdaEq and LambdaISO.
        Dim pIndice As Integer = Me.cmbStratoIsolante.SelectedIndex - 1

        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        ' Wall, lintel and REI cases take the bridge thickness from the layer itself, and their
        ' Utr has no insulation term.
        Select Case pCasoScelto
            Case PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_RC_IN_No_INTONACO,
                    PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_M, PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_RC_OUT,
                    PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_RC_IN_No_INTONACO,
                    PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_M, PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_RC_OUT,
                    PonteTermicoLombardo.E_TIPO_PONTE.ARCHITRAVE_IN, PonteTermicoLombardo.E_TIPO_PONTE.ARCHITRAVE_OUT_,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PARETE_PILASTRO_OUT_REI, PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PARETE_PILASTRO_OUT_REI_No_INTONACO,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PARETE_PILASTRO_IN_REI

                ' In this method Ltr holds the beam conductivity λtr, not a length. A blank or
                ' non-positive box leaves pStrato Nothing, so the method ends at the check after
                ' the Select.
                Ltr = CDbl(txt_TRAVE_lambda_trave.Value)
                If Ltr > 0 Then

                    pStrato = CaricaOpaca(Me.cmbStru1)

                    If pStrato IsNot Nothing Then
                        ' Fixed surface resistances in m²K/W, later stored on pPonte and shown in
                        ' the grid.
                        Rse = 0.04
                        Rsi = 0.1

                        Lambdaeq = pStrato.LambdaEq(pIndice)
                        ' Liso has no other assignment in this method, so from here on it holds
                        ' whatever LambdaISO leaves in it, or 0. It is used as the wall insulation
                        ' thickness in metres.
                        lambdaISO = pStrato.LambdaISO(Liso, pIndice)

                        ' For lintels the beam insulation boxes mirror the beam conductivity and
                        ' the wall insulation thickness.
                        If pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.ARCHITRAVE_IN Or pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.ARCHITRAVE_OUT_ Then
                            txt_TRAVE_Lambda_iso_trave.Value = txt_TRAVE_lambda_trave.Value
                            txt_TRAVE_Liso_Tr.Value = Liso
                        End If

                        ' Despite its name, lambdaOpaque is a length: the layer thickness in
                        ' metres minus the insulation. For example, 300 mm with Liso 0.1 gives 0.2
                        ' m.
                        lambdaOpaque = pStrato.Spessore / 1000 - Liso
                        ' The bridge thickness is the whole layer. A zero thickness skips the
                        ' calculation, leaving Utr, Upar, U*, ψE and ψI at 0 and bValido False.
                        pSpessoreIsoTrave = pStrato.Spessore / 1000
                        If pSpessoreIsoTrave > 0 Then
                            ' Layers in series: Rsi + L/λtr + Rse. Example: L 0.3 m and λtr 2.3
                            ' give 0.1 + 0.1304 + 0.04 = 0.2704, so Utr ≈ 3.70 W/m²K.
                            Utr = 1 / (Rsi + pSpessoreIsoTrave / Ltr + Rse)
                            ' IIf evaluates both branches, but Double division by zero yields
                            ' Infinity rather than an error, and the 0 branch is returned.
                            ' Example: 0.3 m, Liso 0, λeq 0.3 give 0.1 + 1 + 0.04 = 1.14, so Upar
                            ' ≈ 0.877.
                            Upar = 1 / (Rsi + lambdaOpaque / Lambdaeq + IIf(lambdaISO > 0, Liso / lambdaISO, 0) + Rse)

                            ' In the example 3.698 / 0.877 ≈ 4.22, which is the same as the ratio
                            ' of total resistances 1.14 / 0.2704.
                            Ustar = Utr / Upar

                            ' psiE and psiI have no other assignment in this method. The values
                            ' they carry after this call are the ones stored on pPonte and shown
                            ' in the grid.
                            PonteTermicoLombardo.GetValore_COP(pCasoScelto, Lambdaeq, Ustar, pSpessoreIsoTrave, psiE, psiI)

                            ' When this returns False, pMESG holds the text that Calcolo_Avvisa
                            ' shows at the end.
                            bValido = PonteTermicoLombardo.Valida_COP(pCasoScelto, Lambdaeq, Ustar, pSpessoreIsoTrave, pMESG)
                        Else
                        End If
                    End If
                End If
            ' Reinforced-concrete floor, beam and pillar cases. Here the beam thickness box only
            ' gates the calculation, and Utr also counts a beam insulation layer.
            Case PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_RC_IN_No_INTONACO,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_IN_No_INTONACO,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_OUT

                ' This overwrite runs before txt_TRAVE_Liso_Tr is read just below; for these two
                ' cases LisoTRAVE is set again to Liso once the layer has been loaded.
                If pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_IN_No_INTONACO Or pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_OUT Then
                    txt_TRAVE_Lambda_iso_trave.Value = txt_TRAVE_lambda_trave.Value
                    txt_TRAVE_Liso_Tr.Value = Liso
                End If

                ' This value only has to be positive to pass the guard below. It is replaced by
                ' the layer thickness once the layer is loaded.
                pSpessoreIsoTrave = CDbl(txt_TRAVE_Ltr.Value)
                Ltr = CDbl(txt_TRAVE_lambda_trave.Value)
                ' Except in the two cases rewritten below, LisoTRAVE is the beam insulation
                ' thickness as typed, in metres.
                LisoTRAVE = CDbl(txt_TRAVE_Liso_Tr.Value)

                If pSpessoreIsoTrave > 0 And Ltr > 0 Then

                    pStrato = CaricaOpaca(Me.cmbStru1)

                    If pStrato IsNot Nothing Then
                        Rse = 0.04
                        Rsi = 0.1

                        Lambdaeq = pStrato.LambdaEq(pIndice)
                        lambdaISO = pStrato.LambdaISO(Liso, pIndice)

                        If pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_IN_No_INTONACO Or pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_OUT Then
                            txt_TRAVE_Lambda_iso_trave.Value = txt_TRAVE_lambda_trave.Value
                            txt_TRAVE_Liso_Tr.Value = Liso
                            ' Keeps the local in step with the box just rewritten, so Utr, pPonte
                            ' and Disegna_COP all see the wall insulation thickness for these two
                            ' cases.
                            LisoTRAVE = Liso
                        End If

                        lambdaOpaque = pStrato.Spessore / 1000 - Liso
                        pSpessoreIsoTrave = pStrato.Spessore / 1000

                        ' Unlike the first group, Utr adds the beam insulation layer with the wall
                        ' insulation conductivity lambdaISO as its λ. The full layer thickness
                        ' stays in the concrete term.
                        Utr = 1 / (Rsi + pSpessoreIsoTrave / Ltr + IIf(lambdaISO > 0, LisoTRAVE / lambdaISO, 0) + Rse)
                        Upar = 1 / (Rsi + lambdaOpaque / Lambdaeq + IIf(lambdaISO > 0, Liso / lambdaISO, 0) + Rse)

                        Ustar = Utr / Upar

                        PonteTermicoLombardo.GetValore_COP(pCasoScelto, Lambdaeq, Ustar, pSpessoreIsoTrave, psiE, psiI)
                        bValido = PonteTermicoLombardo.Valida_COP(pCasoScelto, Lambdaeq, Ustar, pSpessoreIsoTrave, pMESG)
                    End If
                End If
            ' Any other case, including those handled by Calcola_SOL, leaves the grid, the drawing
            ' and pPonte untouched.
            Case Else
                Exit Sub
        End Select

        ' pStrato is only set after an input guard has passed. This check therefore also stops on
        ' a non-positive λtr or beam thickness, or on a layer that failed to load.
        If pStrato Is Nothing Then Exit Sub

        ' For the first case group LisoTRAVE has no assignment, so the secondary-structure
        ' insulation thickness is stored as 0.
        If pPonte IsNot Nothing Then
            pPonte.Abaco_Rsi = Rsi
            pPonte.Abaco_Rse = Rse
            pPonte.Abaco_UStar = Ustar
            pPonte.Abaco_LTrave = pSpessoreIsoTrave
            pPonte.Abaco_UPAR = Upar
            pPonte.Abaco_LambdaEq = Lambdaeq
            pPonte.Abaco_LisoPAR = Liso
            pPonte.Abaco_LPAR = pStrato.Spessore / 1000
            pPonte.Abaco_LambdaISOPAR = lambdaISO
            pPonte.Abaco_UPAR = Upar
            pPonte.PsiE = psiE
            pPonte.PsII = psiI
            pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = lambdaISO
            pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = LisoTRAVE
        End If

        ' Receives the layer thickness in metres, the wall insulation thickness and the beam
        ' insulation thickness, which is 0 for the first group.
        Disegna_COP(pStrato.Spessore / 1000, Liso, LisoTRAVE)

        Dim iRow As Integer = 1
        With gridRisultati
            ' Setting the count to 0 drops the previous result's rows before 30 empty rows are
            ' reserved. The count is trimmed to the last written row at the end.
            .RowCount = 0
            .RowCount = 30

            ' With MostraRisultati set, four rows come first: a heading, ψE, ψI and a second
            ' heading. Each heading is merged across all columns.
            If MostraRisultati Then
                .Item(iRow, 1).Text = My.Resources.Resources.Trasmittanze_lineiche_ponte_te
                .Item(iRow, 1).Font.Bold = True
                .Item(iRow, 1).TextColor = Color.Black
                .CoveredRanges.Add(GridRangeInfo.Cells(iRow, 1, iRow, .ColCount))
                iRow += 1

                .Item(iRow, 1).Text = "• " & "ψE"
                .Item(iRow, 2).Text = psiE.ToString(Formattazione.FormatU)
                .Item(iRow, 3).Text = " W/mK"
                iRow += 1

                .Item(iRow, 1).Text = "• " & "ψI"
                .Item(iRow, 2).Text = psiI.ToString(Formattazione.FormatU)
                .Item(iRow, 3).Text = " W/mK"
                iRow += 1

                .Item(iRow, 1).Text = My.Resources.Resources.Parametri_di_calcolo
                .Item(iRow, 1).Font.Bold = True
                .Item(iRow, 1).TextColor = Color.Black
                .CoveredRanges.Add(GridRangeInfo.Cells(iRow, 1, iRow, .ColCount))
                iRow += 1
            End If

            .Item(iRow, 1).Text = "• " & "Utr"
            .Item(iRow, 2).Text = Utr.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/m²K"
            iRow += 1

            ' The row labelled Ltr shows the bridge thickness, and the λtr row shows the local
            ' Ltr, which holds the conductivity in this method.
            .Item(iRow, 1).Text = "• " & "Ltr"
            .Item(iRow, 2).Text = pSpessoreIsoTrave.ToString(Formattazione.FormatL)
            .Item(iRow, 3).Text = " m"
            iRow += 1

            .Item(iRow, 1).Text = "• λtr"
            .Item(iRow, 2).Text = Ltr.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/mK"
            iRow += 1

            .Item(iRow, 1).Text = "• Upar"
            .Item(iRow, 2).Text = Upar.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/m²K"
            iRow += 1

            ' Unlike the rows above, Lpar does not advance iRow afterwards. Every later row
            ' advances it first, so iRow always points at the last filled row.
            .Item(iRow, 1).Text = "• " & "Lpar"
            .Item(iRow, 2).Text = (pStrato.Spessore / 1000).ToString(Formattazione.FormatL)
            .Item(iRow, 3).Text = " m"

            '------------------------------------------
            Select Case pCasoScelto
                ' These cases show the whole non-insulated thickness as a single L' row.
                Case PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_RC_IN_No_INTONACO,
            PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_RC_IN_No_INTONACO,
            PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_RC_IN_No_INTONACO,
            PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_IN, PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PARETE_PILASTRO_IN_REI

                    iRow += 1
                    .Item(iRow, 1).Text = "• " & "L'"
                    .Item(iRow, 2).Text = lambdaOpaque.ToString(Formattazione.FormatL)
                    .Item(iRow, 3).Text = " m"

                ' These cases split the non-insulated thickness into two equal rows. For example,
                ' 0.2 m shows as L' 0.1 and L'' 0.1.
                Case PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_M,
                        PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_M,
                        PonteTermicoLombardo.E_TIPO_PONTE.ARCHITRAVE_IN,
                        PonteTermicoLombardo.E_TIPO_PONTE.ARCHITRAVE_OUT_,
                        PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_IN_No_INTONACO,
                        PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_RC_OUT,
                        PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PARETE_PILASTRO_OUT_REI_No_INTONACO

                    iRow += 1
                    .Item(iRow, 1).Text = "• " & "L'"
                    .Item(iRow, 2).Text = (lambdaOpaque / 2).ToString(Formattazione.FormatL)
                    .Item(iRow, 3).Text = " m"
                    iRow += 1
                    .Item(iRow, 1).Text = "• " & "L''"
                    .Item(iRow, 2).Text = (lambdaOpaque / 2).ToString(Formattazione.FormatL)
                    .Item(iRow, 3).Text = " m"

                ' The remaining listed cases add no L' row.
                Case PonteTermicoLombardo.E_TIPO_PONTE.PILASTRO_ESTERNO_IN

                Case PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_PIL_RC_OUT

                Case PonteTermicoLombardo.E_TIPO_PONTE.PARETE_ESTERNA_TR_RC_OUT

                Case PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PARETE_PILASTRO_OUT_REI
            End Select
            '---------------------------------

            iRow += 1
            .Item(iRow, 1).Text = "• " & "λeq"
            .Item(iRow, 2).Text = Lambdaeq.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/mK"

            ' The insulation rows appear only when a positive Liso was obtained.
            If Liso > 0 Then
                '-----------
                iRow += 1
                .Item(iRow, 1).Text = "• " & "Liso"
                .Item(iRow, 2).Text = Liso.ToString(Formattazione.FormatL)
                .Item(iRow, 3).Text = " m"
                iRow += 1
                .Item(iRow, 1).Text = "• " & "λiso"
                .Item(iRow, 2).Text = lambdaISO.ToString(Formattazione.FormatU)
                .Item(iRow, 3).Text = " W/mK"
                '-----------
            End If


            iRow += 1
            .Item(iRow, 1).Text = "• " & "U*"
            .Item(iRow, 2).Text = Ustar.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/m²K"
            iRow += 1
            .Item(iRow, 1).Text = "• " & "Rsi"
            .Item(iRow, 2).Text = Rsi.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " m²K/W"
            iRow += 1
            .Item(iRow, 1).Text = "• " & "Rse"
            .Item(iRow, 2).Text = Rse.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " m²K/W"

            .ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center

            ' Trims the grid to the rows written. With MostraRisultati off, Liso 0 and a single-L'
            ' case, that is 10 rows: Utr, Ltr, λtr, Upar, Lpar, L', λeq, U*, Rsi and Rse.
            .RowCount = iRow

            For n = 0 To iRow
            Next

        End With

        ' bValido starts False, so this also runs when the validation was never reached, for
        ' example with a zero layer thickness.
        If Not bValido Then
            Calcolo_Avvisa(pMESG)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same flow as Calcola_COP for its own cases. Here the local Ltr is the bridge
    ''' thickness and lambdaTrave the conductivity, and GetValore_SOL also receives Upar.
    ''' </summary>
    Private Sub Calcola_SOL()

        On Error Resume Next

        Dim psiE As Double
        Dim psiI As Double

        Dim Ltr As Double
        Dim lambdaTrave As Double
        Dim lambdaISO As Double
        Dim LambdaIsoTrave As Double
        Dim Liso As Double
        Dim LisoTRAVE As Double
        Dim Lambdaeq As Double
        Dim lambdaOpaque As Double

        Dim Rse As Double
        Dim Rsi As Double
        Dim Utr As Double

        Dim Upar As Double
        Dim Ustar As Double

        Dim pStrato As Opaca
        Dim pMESG As String = ""

        Dim bValido As Boolean

        Dim pIndice As Integer = Me.cmbStratoIsolante.SelectedIndex - 1

        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        Select Case pCasoScelto
            ' Cases without beam insulation, where Utr covers the concrete layer alone.
            Case PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_SO_IN_No_ISO_INT,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_SO_IN_No_ISO_INT,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_IN_SO_No_ISO_INT,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_PILASTRO_OUT_SO_ISO_ADIACENTE

                Ltr = CDbl(txt_TRAVE_Ltr.Value)
                lambdaTrave = CDbl(txt_TRAVE_lambda_trave.Value)
                If lambdaTrave > 0 Then

                    pStrato = CaricaOpaca(Me.cmbStru1)

                    If pStrato IsNot Nothing Then
                        Rse = 0.04
                        Rsi = 0.1

                        Lambdaeq = pStrato.LambdaEq(pIndice)
                        ' As in Calcola_COP, Liso has no other assignment here and keeps whatever
                        ' LambdaISO leaves in it.
                        lambdaISO = pStrato.LambdaISO(Liso, pIndice)

                        lambdaOpaque = pStrato.Spessore / 1000 - Liso
                        ' The bridge thickness is the whole layer in metres. A zero thickness
                        ' skips the calculation, but the zeros still reach pPonte and the grid.
                        Ltr = pStrato.Spessore / 1000
                        If Ltr > 0 Then
                            Utr = 1 / (Rsi + Ltr / lambdaTrave + Rse)
                            Upar = 1 / (Rsi + lambdaOpaque / Lambdaeq + IIf(lambdaISO > 0, Liso / lambdaISO, 0) + Rse)
                            Ustar = Utr / Upar

                            ' Unlike GetValore_COP, this call also receives Upar. psiE and psiI
                            ' have no other assignment in this method.
                            PonteTermicoLombardo.GetValore_SOL(pCasoScelto, Lambdaeq, Ustar, Upar, Ltr, psiE, psiI)

                            bValido = PonteTermicoLombardo.Valida_SOL(pCasoScelto, Lambdaeq, Ustar, Ltr, pMESG)
                        Else

                        End If

                    End If
                End If
            ' Cases with insulation on the beam, where both λtr and the beam insulation thickness
            ' must be positive.
            Case PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_SO, PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_SO_TR,
                    PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_SO_TR

                lambdaTrave = CDbl(txt_TRAVE_lambda_trave.Value)
                LisoTRAVE = CDbl(txt_TRAVE_Liso_Tr.Value)

                If lambdaTrave > 0 And LisoTRAVE > 0 Then

                    pStrato = CaricaOpaca(Me.cmbStru1)

                    If pStrato IsNot Nothing Then
                        Rse = 0.04
                        Rsi = 0.1

                        Lambdaeq = pStrato.LambdaEq(pIndice)
                        lambdaISO = pStrato.LambdaISO(Liso, pIndice)
                        ' If this box is blank, the failed conversion leaves LambdaIsoTrave 0 and
                        ' the calculation below is skipped.
                        LambdaIsoTrave = CDbl(txt_TRAVE_Lambda_iso_trave.Value)

                        lambdaOpaque = pStrato.Spessore / 1000 - Liso
                        Ltr = pStrato.Spessore / 1000

                        ' The concrete part of the beam is the layer thickness minus its
                        ' insulation, both in metres. Insulation as thick as the layer or thicker
                        ' skips the calculation.
                        Dim LTR_ISO_TRAVE As Double = Ltr - LisoTRAVE
                        If LTR_ISO_TRAVE > 0 And LambdaIsoTrave > 0 Then

                            ' Concrete and insulation in series. Example: a 0.3 m layer, LisoTRAVE
                            ' 0.05, λtr 2.3 and λ 0.035 give 0.1 + 0.1087 + 1.4286 + 0.04 =
                            ' 1.6773, so Utr ≈ 0.596 W/m²K.
                            Utr = 1 / (Rsi + (LTR_ISO_TRAVE) / lambdaTrave + LisoTRAVE / LambdaIsoTrave + Rse)
                            Upar = 1 / (Rsi + lambdaOpaque / Lambdaeq + IIf(lambdaISO > 0, Liso / lambdaISO, 0) + Rse)
                            Ustar = Utr / Upar

                            PonteTermicoLombardo.GetValore_SOL(pCasoScelto, Lambdaeq, Ustar, Upar, Ltr, psiE, psiI)

                            ' This case passes Upar in the slot where the other cases pass U*.
                            If pCasoScelto = PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_SO Then
                                bValido = PonteTermicoLombardo.Valida_SOL(pCasoScelto, Lambdaeq, Upar, Ltr, pMESG)
                            Else
                                bValido = PonteTermicoLombardo.Valida_SOL(pCasoScelto, Lambdaeq, Ustar, Ltr, pMESG)
                            End If
                        Else
                        End If
                    End If
                End If
            Case Else
                Exit Sub
        End Select

        ' pStrato is only set after an input guard has passed, so a non-positive λtr or beam
        ' insulation thickness also stops here.
        If pStrato Is Nothing Then Exit Sub

        If pPonte IsNot Nothing Then
            pPonte.Abaco_Rsi = Rsi
            pPonte.Abaco_Rse = Rse
            pPonte.Abaco_UStar = Ustar
            pPonte.Abaco_LTrave = Ltr
            pPonte.Abaco_UPAR = Upar
            pPonte.Abaco_LambdaEq = Lambdaeq
            pPonte.Abaco_LisoPAR = Liso
            pPonte.Abaco_LPAR = pStrato.Spessore / 1000
            pPonte.Abaco_LambdaISOPAR = lambdaISO

            ' Besides the values Calcola_COP stores, this records λtr, Utr and the beam insulation
            ' conductivity. That conductivity is 0 for the first case group.
            pPonte.Abaco_LambdaTrave = lambdaTrave
            pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = LambdaIsoTrave
            pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = LisoTRAVE

            pPonte.Abaco_UTRV = Utr
            pPonte.Abaco_UPAR = Upar
            pPonte.PsiE = psiE
            pPonte.PsII = psiI
        End If

        ' Receives the layer thickness in metres, the wall insulation thickness and the beam
        ' insulation thickness, which is 0 for the first group.
        Disegna_SOL(pStrato.Spessore / 1000, Liso, LisoTRAVE)

        Dim iRow As Integer = 1
        With gridRisultati
            .RowCount = 0
            .RowCount = 30

            ' With MostraRisultati set, four rows come first: a heading, ψE, ψI and a second
            ' heading, each heading merged across all columns.
            If MostraRisultati Then
                .Item(iRow, 1).Text = My.Resources.Resources.Trasmittanze_lineiche_ponte_te
                .Item(iRow, 1).Font.Bold = True
                .Item(iRow, 1).TextColor = Color.Black
                .CoveredRanges.Add(GridRangeInfo.Cells(iRow, 1, iRow, .ColCount))
                iRow += 1

                .Item(iRow, 1).Text = "• " & "ψE"
                .Item(iRow, 2).Text = psiE.ToString(Formattazione.FormatU)
                .Item(iRow, 3).Text = " W/mK"
                iRow += 1

                .Item(iRow, 1).Text = "• " & "ψI"
                .Item(iRow, 2).Text = psiI.ToString(Formattazione.FormatU)
                .Item(iRow, 3).Text = " W/mK"
                iRow += 1

                .Item(iRow, 1).Text = My.Resources.Resources.Parametri_di_calcolo
                .Item(iRow, 1).Font.Bold = True
                .Item(iRow, 1).TextColor = Color.Black
                .CoveredRanges.Add(GridRangeInfo.Cells(iRow, 1, iRow, .ColCount))
                iRow += 1
            End If

            .Item(iRow, 1).Text = "• " & "Utr"
            .Item(iRow, 2).Text = Utr.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/m²K"
            iRow += 1

            ' In this method the labels match the variables: Ltr is the thickness and lambdaTrave
            ' the conductivity.
            .Item(iRow, 1).Text = "• " & "Ltr"
            .Item(iRow, 2).Text = Ltr.ToString(Formattazione.FormatL)
            .Item(iRow, 3).Text = " m"
            iRow += 1

            .Item(iRow, 1).Text = "• λtr"
            .Item(iRow, 2).Text = lambdaTrave.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/mK"
            iRow += 1

            .Item(iRow, 1).Text = "• " & "Upar"
            .Item(iRow, 2).Text = Upar.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/m²K"
            iRow += 1

            .Item(iRow, 1).Text = "• " & "Lpar"
            .Item(iRow, 2).Text = (pStrato.Spessore / 1000).ToString(Formattazione.FormatL)
            .Item(iRow, 3).Text = " m"

            '------------------------------------------
            Select Case pCasoScelto
                ' These cases show the whole non-insulated thickness as a single L' row.
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_SO_IN_No_ISO_INT,
                PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_SO_IN_No_ISO_INT,
                PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_SO,
                PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_OUT_SO_TR

                    iRow += 1
                    .Item(iRow, 1).Text = "• " & "L'"
                    .Item(iRow, 2).Text = lambdaOpaque.ToString(Formattazione.FormatL)
                    .Item(iRow, 3).Text = " m"

                ' These cases split the non-insulated thickness into two equal halves, L' and L''.
                Case PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_IN_SO_No_ISO_INT,
                        PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_TRAVE_PILASTRO_INTERNO_SO_TR

                    iRow += 1
                    .Item(iRow, 1).Text = "• " & "L'"
                    .Item(iRow, 2).Text = (lambdaOpaque / 2).ToString(Formattazione.FormatL)
                    .Item(iRow, 3).Text = " m"
                    iRow += 1
                    .Item(iRow, 1).Text = "• " & "L''"
                    .Item(iRow, 2).Text = (lambdaOpaque / 2).ToString(Formattazione.FormatL)
                    .Item(iRow, 3).Text = " m"

                ' The remaining listed cases add no L' row.
                Case PonteTermicoLombardo.E_TIPO_PONTE.PILASTRO_ESTERNO_IN

                Case PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_PILASTRO_OUT_SO_ISO_ADIACENTE

            End Select
            '---------------------------------

            iRow += 1
            .Item(iRow, 1).Text = "• " & "λeq"
            .Item(iRow, 2).Text = Lambdaeq.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " W/mK"

            If Liso > 0 Then
                '-----------
                iRow += 1
                .Item(iRow, 1).Text = "• " & "Liso"
                .Item(iRow, 2).Text = Liso.ToString(Formattazione.FormatL)
                .Item(iRow, 3).Text = " m"
                iRow += 1
                .Item(iRow, 1).Text = "• " & "λiso"
                .Item(iRow, 2).Text = lambdaISO.ToString(Formattazione.FormatU)
                .Item(iRow, 3).Text = " W/mK"
                '-----------
            End If

            ' This advance serves the U* row, or goes straight to Rsi when the adjacent-insulation
            ' case hides U*, so no blank row is left.
            iRow += 1
            If pCasoScelto <> PonteTermicoLombardo.E_TIPO_PONTE.SOLAIO_PILASTRO_OUT_SO_ISO_ADIACENTE Then
                .Item(iRow, 1).Text = "• " & "U*"
                .Item(iRow, 2).Text = Ustar.ToString(Formattazione.FormatU)
                .Item(iRow, 3).Text = " W/m²K"
                iRow += 1
            End If

            .Item(iRow, 1).Text = "• " & "Rsi"
            .Item(iRow, 2).Text = Rsi.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " m²K/W"
            iRow += 1

            .Item(iRow, 1).Text = "• " & "Rse"
            .Item(iRow, 2).Text = Rse.ToString(Formattazione.FormatU)
            .Item(iRow, 3).Text = " m²K/W"

            .ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
            .ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Center

            ' Trims the grid to the last row written, since iRow points at the Rse row.
            .RowCount = iRow

            For n = 0 To iRow
            Next

        End With

        ' bValido starts False, so this also runs when the validation was never reached, for
        ' example when the beam insulation fills the whole layer.
        If Not bValido Then
            Calcolo_Avvisa(pMESG)
        End If

    End Sub

End Class
