' Each of the three Calcola_ methods handles one group of pCasoScelto bridge types (the PIL_, SER_
' or ASP_ values). It reads inputs from the text boxes, loads the wall chosen in cmbStru1 through
' CaricaOpaca, and derives the surface resistances, the equivalent conductivity and the wall
' transmittance UPAR. It then passes them to the matching PonteTermicoLombardo GetValore_ and
' Valida_ pair to obtain ψE and ψI. Results go into pPonte when it is set, the section is drawn by
' a Disegna_ method, and gridRisultati is rebuilt. A failed validation ends with Calcolo_Avvisa
' showing the message Valida_ produced.
Imports TERMOLOG.Strumenti.Formattazione
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports RensaTra.Strumenti
Imports TERMOLOG.Disegna
Imports TERMOLOG.IG

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Handles the PIL_ bridge types. It builds Upil, a one-dimensional transmittance through the
    ''' wall thickness with the insert's conductivity, and UPAR for the plain wall. Their ratio U*
    ''' is passed, with Spil and λeq, to GetValore_PIL, which fills ψE and ψI.
    ''' </summary>
    Private Sub Calcola_PIL()
        ' Any runtime error makes execution continue at the next statement, so a failing grid or
        ' drawing call leaves the rest of the method running with whatever values the variables
        ' already hold.
        On Error Resume Next

        Dim Spil As Double
        Dim lambda_PIL As Double
        Dim Liso As Double
        Dim LambdaISO As Double
        Dim LambdaEq As Double
        Dim Liso_PAR As Double
        Dim Spar_Interno As Double
        Dim Psi_E As Double
        Dim Psi_I As Double
        Dim AvvisoCalcolo As String = ""
        Dim IsoCorretta As Boolean
        Dim S As Archivi.Elementi.Opaca
        Dim Rsi As Double
        Dim Rse As Double
        Dim Upil As Double
        Dim Ustar As Double
        Dim UPAR As Double
        Dim Lpil As Double
        ' The combo's index is shifted down by one, so the first entry gives -1 and no selection
        ' gives -2. This shifted index selects the layer passed to LambdaEq and LambdaISO.
        Dim StratoIsolante As Integer = cmbStratoIsolante.SelectedIndex - 1

        ' The fields are reset to white on each run, so a red mark from the previous run
        ' disappears once the value is corrected.
        txt_PIL_Spil.BackColor = Color.White
        txt_PIL_LambdaPil.BackColor = Color.White
        txt_PIL_Liso_pil.BackColor = Color.White

        ' A zero or negative plambdaCutOff is replaced by 0.07 before any calculation, so the
        ' field is never left non-positive after this method runs.
        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        ' Two groups of types differ only in whether an extra insulation thickness Liso is read
        ' and subtracted from the pillar path. Any other type leaves the method at once, without
        ' touching pPonte, the drawing or the grid.
        Select Case pCasoScelto
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_ParSolaIso, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_SenzaParSenzaIso, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_SenzaParIsoInQT, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_ParSenzaIso


                'spessore isolante dentro il pilastro
                Spil = txt_PIL_Spil.Value

                'lambda dell'isolante dentro il pilastro
                lambda_PIL = txt_PIL_LambdaPil.Value

                ' Non-positive inputs are marked red, and the same conditions block the
                ' calculation below, so a red field always means nothing was computed in this
                ' group.
                If Spil <= 0 Then txt_PIL_Spil.BackColor = Color.Red
                If lambda_PIL <= 0 Then txt_PIL_LambdaPil.BackColor = Color.Red

                ' When this test fails, S stays Nothing and the check after the Select exits, so
                ' pPonte, the drawing and the grid keep the previous run's results.
                If Spil > 0 And lambda_PIL > 0 Then

                    S = CaricaOpaca(Me.cmbStru1)
                    If Not S Is Nothing Then

                        Rse = S.Rse
                        Rsi = S.Rsi

                        ' λeq of the wall, computed for the chosen insulating layer. It is used
                        ' both in UPAR and as an input to GetValore_PIL and Valida_PIL.
                        LambdaEq = S.LambdaEq(StratoIsolante)

                        ' Liso_PAR is handed to LambdaISO before anything else sets it. The steps
                        ' after it use whatever value it holds on return, as the wall's insulation
                        ' thickness in metres, since nothing else in this method assigns it.
                        LambdaISO = S.LambdaISO(Liso_PAR, StratoIsolante)
                        ' S.Spessore is divided by 1000, which treats it as millimetres and turns
                        ' it into metres. The non-insulating part of the wall is the total
                        ' thickness less Liso_PAR, e.g. 0.30 − 0.10 = 0.20 m.
                        Spar_Interno = S.Spessore / 1000 - Liso_PAR

                        Lpil = S.Spessore / 1000
                        ' With a zero wall thickness, S is still set, so the method goes on and
                        ' stores and shows Upil, UPAR, U* and ψ at their zero defaults.
                        ' IsoCorretta stays False, so Calcolo_Avvisa is called with an empty
                        ' message.
                        If Lpil > 0 Then
                            'verifichiamo la trasmittanza dell'isolante posizionato dentro alla struttura.
                            Upil = 1 / (Rsi + (Lpil) / lambda_PIL + Rse)

                            'calcola Upar, trasmittanza della parete nominale
                            UPAR = 1 / (Rsi + Spar_Interno / LambdaEq + IIf(LambdaISO > 0, Liso_PAR / LambdaISO, 0) + Rse)

                            ' Example: Rsi 0.13, Rse 0.04, Lpil 0.30 m and λpil 2.0 give Upil =
                            ' 1/(0.13+0.15+0.04) = 3.125. The wall example (0.20 m at λeq 0.5,
                            ' plus 0.10 m at λiso 0.04) gives 1/(0.13+0.4+2.5+0.04) ≈ 0.326, so U*
                            ' ≈ 9.6. When LambdaISO is zero the IIf still evaluates the division,
                            ' but Double division by zero raises no error and that term is
                            ' dropped.
                            Ustar = Upil / UPAR

                            'queste 2 funzioni servono per acquisire lambdaeq dal ponte termico e poi per calcolare il coefficiente lineico.
                            Archivi.Elementi.PonteTermicoLombardo.GetValore_PIL(pCasoScelto, Ustar, Spil, LambdaEq, Psi_E, Psi_I)
                            ' Psi_E and Psi_I are assigned nowhere else in this method, so the
                            ' values shown and stored later are the ones left by GetValore_PIL.
                            ' AvvisoCalcolo holds the text later shown if validation fails.
                            IsoCorretta = Archivi.Elementi.PonteTermicoLombardo.Valida_PIL(pCasoScelto, LambdaEq, Ustar, Spil, AvvisoCalcolo)
                        Else
                            'non dovrebbe succedere.... spessore parete = 0
                        End If

                    End If
                End If

            ' These types add a layer of insulation, of thickness Liso, into the pillar path, so a
            ' third input is read and required.
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_ParIsoInQT, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_IsoSuStrutturaSecondariaInSRQT, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_IsoSuStrutturaSecondariaInCR, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_IsoSuStrutturaSecondariaInSR
                'spessore isolante dentro il pilastro
                Spil = txt_PIL_Spil.Value

                'lambda dell'isolante dentro il pilastro
                lambda_PIL = txt_PIL_LambdaPil.Value

                'spessore dell'isolante
                Liso = txt_PIL_Liso_pil.Value


                If Spil <= 0 Then txt_PIL_Spil.BackColor = Color.Red
                If lambda_PIL <= 0 Then txt_PIL_LambdaPil.BackColor = Color.Red
                If Liso <= 0 Then txt_PIL_Liso_pil.BackColor = Color.Red

                ' All three inputs must be positive. Liso also enters the pillar path length (Lpil
                ' − Liso), so a zero Liso would make this group reduce to the first one.
                If Spil > 0 And lambda_PIL > 0 And Liso > 0 Then
                    S = CaricaOpaca(Me.cmbStru1)
                    If Not S Is Nothing Then


                        Rse = S.Rse
                        Rsi = S.Rsi

                        LambdaEq = S.LambdaEq(StratoIsolante)

                        ' As in the first group, Liso_PAR is only set through this call. The
                        ' returned LambdaISO is also used as the conductivity of the inserted Liso
                        ' layer in Upil.
                        LambdaISO = S.LambdaISO(Liso_PAR, StratoIsolante)

                        Spar_Interno = S.Spessore / 1000 - Liso_PAR

                        Lpil = S.Spessore / 1000

                        ' LambdaISO must be positive here, because Upil divides Liso by it. The
                        ' same "else" is reached when the wall has no insulation layer with a
                        ' conductivity.
                        If Lpil > 0 And LambdaISO > 0 Then
                            'verifichiamo la trasmittanza dell'isolante posizionato dentro alla struttura.
                            Upil = 1 / (Rsi + (Lpil - Liso) / lambda_PIL + Liso / LambdaISO + Rse)

                            'calcola Upar, trasmittanza della parete nominale
                            UPAR = 1 / (Rsi + Spar_Interno / LambdaEq + IIf(LambdaISO > 0, Liso_PAR / LambdaISO, 0) + Rse)

                            ' Example: Lpil 0.30, Liso 0.05, λpil 2.0, λiso 0.04, Rsi 0.13 and Rse
                            ' 0.04 give Upil = 1/(0.13+0.125+1.25+0.04) ≈ 0.647. U* is Upil over
                            ' UPAR, the same ratio as in the first group.
                            Ustar = Upil / UPAR

                            'queste 2 funzioni servono per acquisire lambdaeq dal ponte termico e poi per calcolare il coefficiente lineico.
                            Archivi.Elementi.PonteTermicoLombardo.GetValore_PIL(pCasoScelto, Ustar, Spil, LambdaEq, Psi_E, Psi_I)
                            IsoCorretta = Archivi.Elementi.PonteTermicoLombardo.Valida_PIL(pCasoScelto, LambdaEq, Ustar, Spil, AvvisoCalcolo)
                        Else
                            'non dovrebbe succedere.... spessore parete = 0

                        End If

                    End If
                End If

            ' Any pCasoScelto outside the PIL_ types listed above exits here, so the method can be
            ' called for any bridge type.
            Case Else

                Exit Sub
        End Select

        ' S is only set after the input checks pass, so this exit covers both invalid inputs and a
        ' failed CaricaOpaca.
        If S Is Nothing Then Exit Sub

        ' pPonte is optional: with no bridge object attached, the results are only drawn and
        ' shown, not stored.
        If Not pPonte Is Nothing Then

            pPonte.Abaco_Lambdapil = lambda_PIL
            pPonte.Abaco_Rsi = Rsi
            pPonte.Abaco_Rse = Rse
            pPonte.Abaco_UStar = Ustar
            pPonte.Abaco_Spil = Spil
            ' The stored pillar length is Lpil − Liso, while the grid below shows the full wall
            ' thickness as Lpil. In the first group Liso keeps its default of 0, so both are equal
            ' there.
            pPonte.Abaco_Lpil = Lpil - Liso
            pPonte.Abaco_Upil = Upil
            pPonte.Abaco_LambdaEq = LambdaEq
            pPonte.Abaco_LisoPAR = Liso_PAR
            pPonte.Abaco_LPAR = S.Spessore / 1000
            pPonte.Abaco_LambdaISOPAR = LambdaISO

            ' The same LambdaISO and Liso are stored as the secondary-structure insulation. For
            ' the first group these fields get LambdaISO and 0.
            pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = LambdaISO
            pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = Liso

            pPonte.Abaco_UPAR = UPAR

            pPonte.PsiE = Psi_E
            pPonte.PsII = Psi_I

        End If

        ' The drawing takes metres: the wall thickness, Spil, the wall insulation Liso_PAR and the
        ' inserted Liso (0 for the first group).
        Disegna_PIL(S.Spessore / 1000, Spil, Liso_PAR, Liso)

        Dim RowIndice As Integer = 1
        ' The grid is dropped to zero rows and then given 30. Setting RowCount at the end trims it
        ' to the last row written; the longest list here ends well below 30.
        gridRisultati.RowCount = 0
        gridRisultati.RowCount = 30

        ' When MostraRisultati is False, the title row, the ψE and ψI rows and the parameters
        ' heading are skipped, and the parameter rows start at row 1.
        If MostraRisultati Then


            gridRisultati.Item(RowIndice, 1).Text = My.Resources.Resources.Trasmittanze_lineiche_ponte_te
            gridRisultati.Item(RowIndice, 1).Font.Bold = True
            gridRisultati.Item(RowIndice, 1).TextColor = Color.Black
            ' The heading cell is merged across all columns so the title spans the grid width.
            gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(RowIndice, 1, RowIndice, gridRisultati.ColCount))

            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• ψE"
            gridRisultati.Item(RowIndice, 2).Text = Psi_E.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"

            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• ψI"
            gridRisultati.Item(RowIndice, 2).Text = Psi_I.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"


            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = My.Resources.Resources.Parametri_di_calcolo
            gridRisultati.Item(RowIndice, 1).Font.Bold = True
            gridRisultati.Item(RowIndice, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(RowIndice, 1, RowIndice, gridRisultati.ColCount))

            RowIndice = RowIndice + 1

        End If


        ' The parameter rows follow, each with a label in column 1, the value in column 2 and the
        ' unit in column 3. RowIndice always points at the row just written.
        gridRisultati.Item(RowIndice, 1).Text = "• " & "Upil"
        gridRisultati.Item(RowIndice, 2).Text = Upil.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/m²K"

        RowIndice = RowIndice + 1
        ' The grid shows the full wall thickness as Lpil, not the Lpil − Liso value stored in
        ' pPonte.
        gridRisultati.Item(RowIndice, 1).Text = "• " & "Lpil"
        gridRisultati.Item(RowIndice, 2).Text = Lpil.ToString(FormatL)
        gridRisultati.Item(RowIndice, 3).Text = " m"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• λ"
        gridRisultati.Item(RowIndice, 2).Text = lambda_PIL.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/mK"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Upar"
        gridRisultati.Item(RowIndice, 2).Text = UPAR.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/m²K"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Lpar"
        ' Lpar is the same wall thickness shown as Lpil above, both taken from S.Spessore in
        ' metres.
        gridRisultati.Item(RowIndice, 2).Text = (S.Spessore / 1000).ToString(FormatL)
        gridRisultati.Item(RowIndice, 3).Text = " m"


        ' The display groups differ from the calculation groups. Types with a single inner layer
        ' show L' as the whole non-insulating thickness; types with insulation inside it split
        ' that thickness into two equal halves, e.g. 0.20 m gives L' = L'' = 0.10 m.
        ' PIL_ParSenzaIso falls in neither list and gets no L' row.
        Select Case pCasoScelto
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_ParSolaIso, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_SenzaParSenzaIso, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_IsoSuStrutturaSecondariaInCR, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_IsoSuStrutturaSecondariaInSR
                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L'"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_SenzaParIsoInQT, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_ParIsoInQT, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.PIL_IsoSuStrutturaSecondariaInSRQT
                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L'"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno / 2).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"
                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L''"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno / 2).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"
        End Select

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• λeq"
        gridRisultati.Item(RowIndice, 2).Text = LambdaEq.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/mK"

        ' The insulation rows only appear when the wall returned a positive Liso_PAR, so walls
        ' without insulation show λeq alone.
        If Liso_PAR > 0 Then
            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• Liso"
            gridRisultati.Item(RowIndice, 2).Text = Liso_PAR.ToString(FormatL)
            gridRisultati.Item(RowIndice, 3).Text = " m"
            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• λiso"
            gridRisultati.Item(RowIndice, 2).Text = LambdaISO.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"
        End If

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• U*"
        gridRisultati.Item(RowIndice, 2).Text = Ustar.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/m²K"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Rsi"
        gridRisultati.Item(RowIndice, 2).Text = Rsi.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " m²K/W"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Rse"
        gridRisultati.Item(RowIndice, 2).Text = Rse.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " m²K/W"

        ' Column alignments are set on every run, after all rows are written.
        gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        gridRisultati.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right

        gridRisultati.RowCount = RowIndice

        ' Calcolo_Avvisa runs after the grid is filled, so the warning appears with the results
        ' already visible.
        If Not IsoCorretta Then Calcolo_Avvisa(AvvisoCalcolo)


    End Sub


    ''' <summary>
    ''' Handles the SER_ bridge types. It builds UTEL, a one-dimensional transmittance through the
    ''' frame insulation LTel, and UPAR for the plain wall. Both are passed, with λeq, LTel and
    ''' Liso_PAR, to GetValore_SER, which fills ψE, ψI and the two partial values ψ1 and ψ2 shown in
    ''' the grid.
    ''' </summary>
    Private Sub Calcola_SER()
        On Error Resume Next

        Dim LambdaISO As Double
        Dim LambdaEq As Double
        Dim Liso_PAR As Double
        Dim Spar_Interno As Double
        Dim Psi_E As Double
        Dim Psi_I As Double
        Dim AvvisoCalcolo As String = ""
        Dim IsoCorretta As Boolean
        Dim S As Archivi.Elementi.Opaca
        Dim Rsi As Double
        Dim Rse As Double
        Dim lambda_TEL As Double
        Dim Spart As Double
        Dim LTel As Double
        Dim Ustar As Double
        Dim UPAR As Double
        Dim UTEL As Double
        Dim N_psi1 As Double
        Dim N_psi2 As Double
        Dim StratoIsolante As Integer = cmbStratoIsolante.SelectedIndex - 1

        ' The same red/white marking as in Calcola_PIL is used: fields are reset here and turned
        ' red below if not positive.
        txtSER_LTel.BackColor = Color.White
        txtSER_LambdaTel.BackColor = Color.White


        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        'spessore e conducibilita' dell'isolante dentro il telaio
        LTel = txtSER_LTel.Value
        ' Both inputs are read before the type check, and the check below only marks them, so the
        ' text boxes are read even for types that exit at once.
        lambda_TEL = txtSER_LambdaTel.Value

        Select Case pCasoScelto
            ' A VB range Case, so it matches every enumeration value whose number lies between
            ' SER_TelaioInIso and SER_TelaioInLegnoFilo inclusive. Inserting a new value into that
            ' range of the enumeration makes it a SER type here.
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInIso To TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInLegnoFilo


                If LTel <= 0 Then txtSER_LTel.BackColor = Color.Red
                If lambda_TEL <= 0 Then txtSER_LambdaTel.BackColor = Color.Red

                ' Both LTel and lambda_TEL gate the calculation, so a field marked red skips
                ' it.
                If LTel > 0 And lambda_TEL > 0 Then
                    ' The wall loading and λeq, λiso and Liso_PAR steps repeat those in
                    ' Calcola_PIL. Liso_PAR again gets its value only through S.LambdaISO.
                    S = CaricaOpaca(Me.cmbStru1)
                    If Not S Is Nothing Then


                        Rse = S.Rse
                        Rsi = S.Rsi

                        LambdaEq = S.LambdaEq(StratoIsolante)

                        LambdaISO = S.LambdaISO(Liso_PAR, StratoIsolante)
                        Spar_Interno = S.Spessore / 1000 - Liso_PAR

                        Spart = S.Spessore / 1000
                        ' A zero wall thickness skips the calculation but, with S set, still
                        ' stores and shows zeros and calls Calcolo_Avvisa with an empty message.
                        If Spart > 0 Then
                            'verifichiamo la trasmittanza dell'isolante posizionato dentro al telaio.
                            UTEL = 1 / (Rsi + (LTel) / lambda_TEL + Rse)

                            'calcola Upar, trasmittanza della parete nominale
                            UPAR = 1 / (Rsi + Spar_Interno / LambdaEq + IIf(LambdaISO > 0, Liso_PAR / LambdaISO, 0) + Rse)

                            'queste 2 funzioni servono per acquisire lambdaeq dal ponte termico e poi per calcolare il coefficiente lineico.
                            Archivi.Elementi.PonteTermicoLombardo.GetValore_SER(pCasoScelto, UTEL, UPAR, LambdaEq, LTel, Liso_PAR, Psi_E, Psi_I, N_psi1, N_psi2)
                            ' Example: LTel 0.10 m, λtel 0.05, Rsi 0.13 and Rse 0.04 give UTEL =
                            ' 1/(0.13+2.0+0.04) ≈ 0.461. Psi_E, Psi_I, N_psi1 and N_psi2 are set
                            ' nowhere else in this method, so what is shown depends on
                            ' GetValore_SER filling them.
                            IsoCorretta = Archivi.Elementi.PonteTermicoLombardo.Valida_SER(pCasoScelto, LambdaEq, UTEL, UPAR, AvvisoCalcolo)
                        End If

                    End If
                End If
            ' Every type outside the SER_ range exits without changes.
            Case Else

                Exit Sub
        End Select

        ' S is only set when both inputs were positive, so invalid input leaves the previous
        ' results in pPonte, the drawing and the grid.
        If S Is Nothing Then Exit Sub

        ' Ustar is stored and shown by this method, but no step in it assigns a value, so it keeps
        ' its default of 0.
        If Not pPonte Is Nothing Then
            pPonte.Abaco_Rsi = Rsi
            pPonte.Abaco_Rse = Rse
            pPonte.Abaco_UStar = Ustar
            pPonte.Abaco_LambdaEq = LambdaEq
            pPonte.Abaco_LisoPAR = Liso_PAR
            pPonte.Abaco_LPAR = S.Spessore / 1000
            pPonte.Abaco_LambdaISOPAR = LambdaISO
            pPonte.Abaco_UPAR = UPAR

            ' These two fields are specific to the SER types: the frame transmittance and the
            ' frame insulation thickness LTel as typed by the user.
            pPonte.Abaco_UTEL = UTEL
            pPonte.Abaco_LTelaio = LTel

            pPonte.PsiE = Psi_E
            pPonte.PsII = Psi_I

        End If

        ' The drawing receives the wall thickness in metres, the frame insulation LTel and the
        ' wall insulation Liso_PAR.
        Disegna_SER(S.Spessore / 1000, LTel, Liso_PAR)

        Dim RowIndice As Integer = 1
        gridRisultati.RowCount = 0
        gridRisultati.RowCount = 30

        ' As in Calcola_PIL, when MostraRisultati is False the ψ summary and its headings are
        ' skipped, so the parameter rows start at row 1.
        If MostraRisultati Then


            gridRisultati.Item(RowIndice, 1).Text = My.Resources.Resources.Trasmittanze_lineiche_ponte_te
            gridRisultati.Item(RowIndice, 1).Font.Bold = True
            gridRisultati.Item(RowIndice, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(RowIndice, 1, RowIndice, gridRisultati.ColCount))

            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• ψE"
            gridRisultati.Item(RowIndice, 2).Text = Psi_E.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"

            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• ψI"
            gridRisultati.Item(RowIndice, 2).Text = Psi_I.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"


            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = My.Resources.Resources.Parametri_di_calcolo
            gridRisultati.Item(RowIndice, 1).Font.Bold = True
            gridRisultati.Item(RowIndice, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(RowIndice, 1, RowIndice, gridRisultati.ColCount))

            RowIndice = RowIndice + 1

        End If


        gridRisultati.Item(RowIndice, 1).Text = "• " & "Utel"
        gridRisultati.Item(RowIndice, 2).Text = UTEL.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/m²K"


        ' ψ1 and ψ2 are the two extra values returned by GetValore_SER. They are shown but not
        ' stored in pPonte.
        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• ψ1"
        gridRisultati.Item(RowIndice, 2).Text = N_psi1.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/mK"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• ψ2"
        gridRisultati.Item(RowIndice, 2).Text = N_psi2.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/mK"


        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Upar"
        gridRisultati.Item(RowIndice, 2).Text = UPAR.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/m²K"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Lpar"
        gridRisultati.Item(RowIndice, 2).Text = (S.Spessore / 1000).ToString(FormatL)
        gridRisultati.Item(RowIndice, 3).Text = " m"

        ' Frame types inside the insulation or the wall show one L'. The Rec types split the
        ' non-insulating thickness into two halves. SER types in the Case range but in neither
        ' list, such as SER_TelaioInLegnoFilo, get no L' row.
        Select Case pCasoScelto
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInIso, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInIsoAsimmetrico, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInIsoSimmetrico, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInCIL, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInCIL_Asimmetrico, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInCIL_Simmetrico, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInLegno, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInLegnoAsimmetrico, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInLegnoSimmetrico
                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L'"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInRecIsoCavita, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInRecIsoCavita_Asimmetrico, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInRecCIL, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInRecCIL_Asimmetrico, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInRecLegno, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.SER_TelaioInRecLegno_Asimmetrico
                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L'"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno / 2).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"
                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L''"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno / 2).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"
        End Select

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• λeq"
        gridRisultati.Item(RowIndice, 2).Text = LambdaEq.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/mK"

        ' As in Calcola_PIL, the insulation rows depend only on Liso_PAR being positive.
        If Liso_PAR > 0 Then
            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• Liso"
            gridRisultati.Item(RowIndice, 2).Text = Liso_PAR.ToString(FormatL)
            gridRisultati.Item(RowIndice, 3).Text = " m"
            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• λiso"
            gridRisultati.Item(RowIndice, 2).Text = LambdaISO.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"
        End If

        ' U* is shown here as the default 0, since this method never computes it.
        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• U*"
        gridRisultati.Item(RowIndice, 2).Text = Ustar.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/m²K"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Rsi"
        gridRisultati.Item(RowIndice, 2).Text = Rsi.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " m²K/W"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Rse"
        gridRisultati.Item(RowIndice, 2).Text = Rse.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " m²K/W"

        gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        gridRisultati.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right

        ' Trims the 30 rows to the ones written, so the grid length follows MostraRisultati, the
        ' type and whether the wall has insulation.
        gridRisultati.RowCount = RowIndice

        If Not IsoCorretta Then Calcolo_Avvisa(AvvisoCalcolo)

    End Sub


    ''' <summary>
    ''' Handles the ASP_ bridge types. No user inputs are read: only the wall's λeq and UPAR are
    ''' passed to GetValore_ASP and Valida_ASP, so the result depends on the chosen type and wall
    ''' alone.
    ''' </summary>
    Private Sub Calcola_ASP()
        On Error Resume Next

        Dim LambdaISO As Double
        Dim LambdaEq As Double
        Dim Liso_PAR As Double
        Dim Spar_Interno As Double
        Dim Psi_E As Double
        Dim Psi_I As Double
        Dim AvvisoCalcolo As String = ""
        Dim IsoCorretta As Boolean
        Dim S As Archivi.Elementi.Opaca
        Dim Rsi As Double
        Dim Rse As Double
        Dim UPAR As Double
        ' Same shifted layer index as in the other two methods.
        Dim StratoIsolante As Integer = cmbStratoIsolante.SelectedIndex - 1

        If plambdaCutOff <= 0 Then plambdaCutOff = 0.07

        Select Case pCasoScelto
            ' The eight listed ASP_ types are matched explicitly; any other value exits at the
            ' Case Else.
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SenzaSpallinaSenzaIso, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaIsoSenzaIsoNelMuro, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaSenzaIsoSenzaIsoNelMuro, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaNessunaIsoControtelaio, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SenzaSpallinaIsoNelMuro, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaIsoIsoNelMuro, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaSenzaIsoIsoNelMuro, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaIsoControtelaio


                ' There are no input fields to validate, so the wall is loaded for every listed
                ' type and S is Nothing only when CaricaOpaca returns nothing.
                S = CaricaOpaca(Me.cmbStru1)
                If Not S Is Nothing Then

                    Rse = S.Rse
                    Rsi = S.Rsi

                    LambdaEq = S.LambdaEq(StratoIsolante)

                    ' Liso_PAR again gets its value only through this call; UPAR uses the same
                    ' formula as in the other methods, with no zero-thickness guard.
                    LambdaISO = S.LambdaISO(Liso_PAR, StratoIsolante)
                    Spar_Interno = S.Spessore / 1000 - Liso_PAR


                    'calcola Upar, trasmittanza della parete nominale
                    UPAR = 1 / (Rsi + Spar_Interno / LambdaEq + IIf(LambdaISO > 0, Liso_PAR / LambdaISO, 0) + Rse)


                    'queste 2 funzioni servono per acquisire lambdaeq dal ponte termico e poi per calcolare il coefficiente lineico.
                    Archivi.Elementi.PonteTermicoLombardo.GetValore_ASP(pCasoScelto, LambdaEq, UPAR, Psi_E, Psi_I)
                    ' GetValore_ASP receives λeq and UPAR. Psi_E and Psi_I are assigned nowhere
                    ' else here, so the stored and shown values come from this call.
                    IsoCorretta = Archivi.Elementi.PonteTermicoLombardo.Valida_ASP(pCasoScelto, LambdaEq, UPAR, AvvisoCalcolo)

                End If

            Case Else

                Exit Sub
        End Select

        If S Is Nothing Then Exit Sub

        ' ASP stores no pillar or frame values, and clears the secondary-structure fields to zero
        ' so no values from a previous PIL calculation remain on the same pPonte.
        If Not pPonte Is Nothing Then
            pPonte.Abaco_Rsi = Rsi
            pPonte.Abaco_Rse = Rse
            pPonte.Abaco_LambdaEq = LambdaEq
            pPonte.Abaco_LisoPAR = Liso_PAR
            pPonte.Abaco_LPAR = S.Spessore / 1000
            pPonte.Abaco_LambdaISOPAR = LambdaISO
            pPonte.Abaco_UPAR = UPAR

            pPonte.PsiE = Psi_E
            pPonte.PsII = Psi_I

            pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = 0
            pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = 0
        End If


        ' The third drawing argument is always 0 for these types, which have no extra insulation
        ' layer of their own.
        Disegna_ASP(S.Spessore / 1000, Liso_PAR, 0)


        ' Same clearing and 30-row sizing as in the other methods, trimmed at the end.
        Dim RowIndice As Integer = 1
        gridRisultati.RowCount = 0
        gridRisultati.RowCount = 30

        If MostraRisultati Then

            gridRisultati.Item(RowIndice, 1).Text = My.Resources.Resources.Trasmittanze_lineiche_ponte_te
            gridRisultati.Item(RowIndice, 1).Font.Bold = True
            gridRisultati.Item(RowIndice, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(RowIndice, 1, RowIndice, gridRisultati.ColCount))

            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• ψE"
            gridRisultati.Item(RowIndice, 2).Text = Psi_E.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"

            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = "• ψI"
            gridRisultati.Item(RowIndice, 2).Text = Psi_I.ToString(FormatU)
            gridRisultati.Item(RowIndice, 3).Text = " W/mK"

            RowIndice = RowIndice + 1
            gridRisultati.Item(RowIndice, 1).Text = My.Resources.Resources.Parametri_di_calcolo
            gridRisultati.Item(RowIndice, 1).Font.Bold = True
            gridRisultati.Item(RowIndice, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(RowIndice, 1, RowIndice, gridRisultati.ColCount))

            RowIndice = RowIndice + 1

        End If

        ' Only Upar, Lpar, the optional L' rows and the surface resistances are shown. There are
        ' no λeq, Liso or U* rows for ASP.
        gridRisultati.Item(RowIndice, 1).Text = "• Upar"
        gridRisultati.Item(RowIndice, 2).Text = UPAR.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " W/m²K"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Lpar"
        gridRisultati.Item(RowIndice, 2).Text = (S.Spessore / 1000).ToString(FormatL)
        gridRisultati.Item(RowIndice, 3).Text = " m"

        ' Only the three types listed below show L' rows: one with the whole non-insulating
        ' thickness, or two equal halves for ASP_SpallinaSenzaIsoIsoNelMuro. Every other ASP type,
        ' including the empty ASP_SpallinaIsoControtelaio case, shows none.
        Select Case pCasoScelto
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SenzaSpallinaIsoNelMuro, TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaIsoIsoNelMuro

                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L'"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaSenzaIsoIsoNelMuro

                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L'"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno / 2).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"

                RowIndice = RowIndice + 1
                gridRisultati.Item(RowIndice, 1).Text = "• L''"
                gridRisultati.Item(RowIndice, 2).Text = (Spar_Interno / 2).ToString(FormatL)
                gridRisultati.Item(RowIndice, 3).Text = " m"

            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.ASP_SpallinaIsoControtelaio


        End Select

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Rsi"
        gridRisultati.Item(RowIndice, 2).Text = Rsi.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " m²K/W"

        RowIndice = RowIndice + 1
        gridRisultati.Item(RowIndice, 1).Text = "• Rse"
        gridRisultati.Item(RowIndice, 2).Text = Rse.ToString(FormatU)
        gridRisultati.Item(RowIndice, 3).Text = " m²K/W"

        gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        gridRisultati.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right

        gridRisultati.RowCount = RowIndice

        ' The flag starts False and is only set by Valida_ASP, which always runs once S is loaded,
        ' so the warning reflects that validation alone.
        If Not IsoCorretta Then Calcolo_Avvisa(AvvisoCalcolo)


    End Sub


End Class
