Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardo

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Handles the wall and floor cases that have a pillar, beam or glazing element. If the case is
    ''' not one of these, or the structure cannot be loaded, the routine returns before touching
    ''' pPonte, the drawing or the grid.
    ''' </summary>
    Private Sub Calcola_ASP2()
        ' Any runtime error is skipped and execution continues on the next line. A CDbl that fails
        ' leaves its variable at 0, which the lambdapil > 0 guards below then reject.
        On Error Resume Next

        Dim psie As Double, psii As Double, lambdaeq As Double, liso As Double, lpar As Double
        Dim lambdaiso As Double, upar As Double, ustar As Double, rsi As Double, rse As Double, upil As Double
        Dim spil As Double, lpil As Double, sdabateriscolopil As Double, lambdapil As Double
        Dim sisopil As Double
        Dim strutt As Boolean

        Dim strati As Integer

        Dim struttura As Archivi.Elementi.Opaca = Nothing

        Dim errore As String = ""

        ' The isolating-layer combo is shifted down by one before it is passed as a layer index.
        ' The first entry becomes -1, the second 0, and so on.
        strati = cmbStratoIsolante.SelectedIndex - 1

        ' A cut-off of zero or less is replaced with 0.07 before any case runs, so later code on
        ' this control never sees a non-positive value.
        If Me.plambdaCutOff <= 0 Then Me.plambdaCutOff = 0.07

        Select Case pCasoScelto
            Case E_TIPO_PONTE.Parete_Pilastro,
                 E_TIPO_PONTE.Parete_Trave,
                 E_TIPO_PONTE.Parete_Vetrocamera,
                 E_TIPO_PONTE.Parete_Vetroisolante

                ' spil is only stored on pPonte; it plays no part in the transmittance formulas
                ' below.
                spil = CDbl(Me.txt_PIL_Spil.Value)
                lambdapil = CDbl(Me.txt_PIL_LambdaPil.Value)

                ' If the pillar conductivity is zero or negative, struttura stays Nothing and the
                ' method exits at the check after the Select.
                If lambdapil > 0 Then
                    struttura = CaricaOpaca(Me.cmbStru1)

                    If Not struttura Is Nothing Then
                        rse = struttura.Rse
                        rsi = struttura.Rsi

                        ' Both conductivities depend on the shifted layer index strati. liso is
                        ' handed to LambdaISO before it is used, so the next line subtracts
                        ' whatever value liso holds after that call.
                        lambdaeq = struttura.LambdaEq(strati)
                        lambdaiso = struttura.LambdaISO(liso, strati)
                        ' lpar is the structure thickness in metres, taken from millimetres by
                        ' dividing by 1000, minus the insulation thickness. For example, 300 mm
                        ' with liso 0.10 gives lpar = 0.20 m.
                        lpar = (struttura.Spessore / 1000) - liso
                        ' The pillar path is taken along the diagonal, √2 times the thickness. For
                        ' example, 300 mm gives lpil = 1.4142 × 0.3 ≈ 0.424 m.
                        lpil = Math.Sqrt(2) * struttura.Spessore / 1000

                        ' In these wall cases sdabateriscolopil is never read from the form, so
                        ' sisopil stays 0 for the drawing and for pPonte.
                        sisopil = sdabateriscolopil

                        If lpil > 0 Then
                            ' Series resistances give Upil. With rsi 0.13, rse 0.04, lpil 0.424
                            ' and lambdapil 2.0, the sum is 0.13 + 0.212 + 0.04 = 0.382, so Upil ≈
                            ' 2.62.
                            upil = 1 / (rsi + (lpil / lambdapil) + rse)
                            ' IIf evaluates both branches, so liso / lambdaiso is always computed.
                            ' With Double division a zero lambdaiso yields Infinity or NaN rather
                            ' than an error, and the 0 branch is then chosen. Example: lpar 0.20 /
                            ' 0.5 plus liso 0.10 / 0.04 gives 0.13 + 0.4 + 2.5 + 0.04 = 3.07, so
                            ' Upar ≈ 0.326.
                            upar = 1 / (rsi + (lpar / lambdaeq) + (IIf(lambdaiso > 0, (liso / lambdaiso), 0)) + rse)

                            ' U* is the ratio of the two transmittances. With the figures above it
                            ' is 2.62 / 0.326 ≈ 8.0.
                            ustar = upil / upar

                            ' psie and psii are passed in and are then stored and displayed from
                            ' whatever values this call leaves in them.
                            Call GetValore_ASP2(pCasoScelto, lambdaeq, ustar, struttura.Spessore / 1000, psie, psii)
                            ' In this wall branch the validation receives the diagonal lpil. The
                            ' floor branch below passes the structure thickness instead.
                            strutt = Valida_ASP2(pCasoScelto, lambdaeq, ustar, lpil, errore)
                        End If
                    End If
                End If

            ' The floor cases also need the thickness of the insulation on the pillar, read from
            ' txt_PIL_Liso_pil.
            Case E_TIPO_PONTE.Solaio_Pilastro,
                 E_TIPO_PONTE.Solaio_Trave,
                 E_TIPO_PONTE.Solaio_Trave_Parapetto

                spil = CDbl(Me.txt_PIL_Spil.Value)
                lambdapil = CDbl(Me.txt_PIL_LambdaPil.Value)
                sdabateriscolopil = CDbl(Me.txt_PIL_Liso_pil.Value)

                ' Both the pillar conductivity and that insulation thickness must be positive, or
                ' the method exits without results.
                If lambdapil > 0 And sdabateriscolopil > 0 Then
                    struttura = CaricaOpaca(Me.cmbStru1)

                    If Not struttura Is Nothing Then
                        rse = struttura.Rse
                        rsi = struttura.Rsi

                        lambdaeq = struttura.LambdaEq(strati)
                        lambdaiso = struttura.LambdaISO(liso, strati)
                        lpar = (struttura.Spessore / 1000) - liso
                        lpil = Math.Sqrt(2) * struttura.Spessore / 1000

                        ' sisopil keeps the thickness as entered, before the diagonal scaling on
                        ' the next line. The drawing and Abaco_SIsopil use this unscaled value.
                        sisopil = sdabateriscolopil

                        ' The insulation is measured along the same diagonal and taken out of the
                        ' pillar path. For example, 300 mm of structure with 0.05 m of insulation
                        ' gives 0.0707 m of insulation, leaving lpil = 0.424 − 0.071 ≈ 0.354 m.
                        sdabateriscolopil = sdabateriscolopil * Math.Sqrt(2)
                        lpil -= sdabateriscolopil

                        ' If this guard fails, upil, upar and ustar stay 0 and strutt stays False.
                        ' Because struttura is loaded, those zeros are still written to pPonte,
                        ' and the grid then raises the warning.
                        If lpil > 0 And lambdaiso > 0 Then
                            ' The pillar insulation layer is given the structure's own lambdaiso
                            ' as its conductivity.
                            upil = 1 / (rsi + (lpil / lambdapil) + (sdabateriscolopil / lambdaiso) + rse)
                            upar = 1 / (rsi + (lpar / lambdaeq) + (IIf(lambdaiso > 0, (liso / lambdaiso), 0)) + rse)

                            ustar = upil / upar

                            Call GetValore_ASP2(pCasoScelto, lambdaeq, ustar, struttura.Spessore / 1000, psie, psii)
                            strutt = Valida_ASP2(pCasoScelto, lambdaeq, ustar, struttura.Spessore / 1000, errore)
                        Else
                        End If
                    End If
                End If
            Case Else
                Exit Sub
        End Select

        ' This catches both a bad pillar conductivity and a failed structure load.
        If struttura Is Nothing Then Exit Sub

        ' pPonte may be Nothing, in which case the results are only drawn and listed.
        If Not Me.pPonte Is Nothing Then
            Me.pPonte.Abaco_Rsi = rsi
            Me.pPonte.Abaco_Rse = rse
            Me.pPonte.Abaco_UStar = ustar
            Me.pPonte.Abaco_Spil = spil
            Me.pPonte.Abaco_Lpil = lpil
            Me.pPonte.Abaco_Upil = upil
            ' Abaco_SIsopil takes the unscaled thickness, while
            ' Abaco_SpessoreIsolanteStrutturaSecondaria below takes the √2-scaled one.
            Me.pPonte.Abaco_SIsopil = sisopil

            Me.pPonte.Abaco_LambdaEq = lambdaeq
            Me.pPonte.Abaco_LisoPAR = liso
            ' Abaco_LPAR holds the full structure thickness, not lpar, which excludes the
            ' insulation.
            Me.pPonte.Abaco_LPAR = struttura.Spessore / 1000
            Me.pPonte.Abaco_LambdaISOPAR = lambdaiso
            Me.pPonte.Abaco_UPAR = upar

            Me.pPonte.PsiE = psie
            Me.pPonte.PsII = psii

            Me.pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = lambdaiso
            Me.pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = sdabateriscolopil
        End If

        Call Disegna_ASP(struttura.Spessore / 1000, liso, sisopil)
        ' Risultati_ARI2 receives the full thickness in its lpar parameter and this routine's lpar
        ' in its lprimo parameter.
        Call Risultati_ARI2(psie, psii, upar, struttura.Spessore / 1000, upil, lpil, lpar, rsi, rse, lambdaeq, liso, lambdaiso, ustar, strutt, errore)
    End Sub
    ''' <summary>
    ''' Handles the four façade and lintel cases that have no pillar. Only Upar is derived, and it
    ''' feeds GetValore_ARI and Valida_ARI directly.
    ''' </summary>
    Private Sub Calcola_ARI()
        On Error Resume Next

        Dim psie As Double, psii As Double
        Dim lambdaeq As Double
        Dim liso As Double, lpar As Double
        Dim lambdaiso As Double, upar As Double
        Dim e As Integer, r As Integer
        Dim rsi As Double, rse As Double

        Dim errore As String = ""
        Dim strutt As Boolean

        Dim strati As Integer
        ' As an uninitialised reference local it starts as Nothing, so the checks below work even
        ' when the Select falls through.
        Dim struttura As Archivi.Elementi.Opaca

        strati = cmbStratoIsolante.SelectedIndex - 1

        If Me.plambdaCutOff <= 0 Then Me.plambdaCutOff = 0.07

        Select Case pCasoScelto
            Case TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.Parete_Architrave_Facciata_Interna_Est,
                 TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.Parete_Architrave_Facciata_Interna_Pacchetto,
                 TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.Facciata_Interna_Est_Infisso_Esterno,
                 TERMOLOG.Archivi.Elementi.PonteTermicoLombardo.E_TIPO_PONTE.Facciata_Interna_Pacchetto_Infisso_Esterno

                struttura = CaricaOpaca(Me.cmbStru1)

                If Not struttura Is Nothing Then
                    rse = struttura.Rse
                    rsi = struttura.Rsi

                    lambdaeq = struttura.LambdaEq(strati)
                    lambdaiso = struttura.LambdaISO(liso, strati)
                    lpar = (struttura.Spessore / 1000) - liso
                    ' Same series sum as in the pillar routines. For example, rsi 0.13 + 0.2/0.5 +
                    ' 0.1/0.04 + rse 0.04 = 3.07, so Upar ≈ 0.326.
                    upar = 1 / (rsi + (lpar / lambdaeq) + (IIf(lambdaiso > 0, (liso / lambdaiso), 0)) + rse)

                    Call GetValore_ARI(pCasoScelto, lambdaeq, upar, psie, psii)
                    strutt = Valida_ARI(pCasoScelto, lambdaeq, upar, errore)
                End If

            Case Else
                Exit Sub
        End Select

        If struttura Is Nothing Then Exit Sub

        ' Abaco_UStar, Abaco_Spil, Abaco_Lpil and Abaco_Upil are not written here, so pPonte keeps
        ' any values set earlier by a pillar case.
        If Not Me.pPonte Is Nothing Then
            Me.pPonte.Abaco_Rsi = rsi
            Me.pPonte.Abaco_Rse = rse

            Me.pPonte.Abaco_LambdaEq = lambdaeq
            Me.pPonte.Abaco_LisoPAR = liso
            Me.pPonte.Abaco_LPAR = struttura.Spessore / 1000
            Me.pPonte.Abaco_LambdaISOPAR = lambdaiso
            Me.pPonte.Abaco_UPAR = upar

            Me.pPonte.PsiE = psie
            Me.pPonte.PsII = psii

            ' With no pillar, the secondary insulation fields are forced to zero.
            Me.pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = 0
            Me.pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = 0
        End If

        ' The third argument, the pillar insulation thickness, is always 0 for these cases.
        Call Disegna_ARI(struttura.Spessore / 1000, liso, 0)

        e = 1
        ' Setting the row count to 0 first discards the previous result rows. 30 rows then leave
        ' room for the variable rows, and the count is trimmed to the last used row at the end.
        Me.gridRisultati.RowCount = 0
        Me.gridRisultati.RowCount = 30

        ' When MostraRisultati is false, the title, ψE, ψI and the parameter heading are left out,
        ' and Upar lands in row 1.
        If Me.MostraRisultati Then
            Me.gridRisultati.Item(e, 1).Text = My.Resources.Trasmittanze_lineiche_ponte_te
            Me.gridRisultati.Item(e, 1).Font.Bold = True
            Me.gridRisultati.Item(e, 1).TextColor = Color.Black
            ' Merges the heading across every column so it reads as a section title.
            gridRisultati.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(e, 1, e, Me.gridRisultati.ColCount))
            e += 1

            Me.gridRisultati.Item(e, 1).Text = "• ψE"
            Me.gridRisultati.Item(e, 2).Text = psie.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
            Me.gridRisultati.Item(e, 3).Text = " W/mK"
            e += 1
            Me.gridRisultati.Item(e, 1).Text = "• ψI"
            Me.gridRisultati.Item(e, 2).Text = psii.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
            Me.gridRisultati.Item(e, 3).Text = " W/mK"
            e += 1

            Me.gridRisultati.Item(e, 1).Text = My.Resources.Parametri_di_calcolo
            Me.gridRisultati.Item(e, 1).Font.Bold = True
            Me.gridRisultati.Item(e, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(e, 1, e, Me.gridRisultati.ColCount))
            e += 1
        End If

        Me.gridRisultati.Item(e, 1).Text = "• Upar"
        Me.gridRisultati.Item(e, 2).Text = upar.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " W/m²K"
        e += 1

        Me.gridRisultati.Item(e, 1).Text = "• Lpar"
        Me.gridRisultati.Item(e, 2).Text = (struttura.Spessore / 1000).ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
        Me.gridRisultati.Item(e, 3).Text = " m"

        ' The L' rows depend on the case. Lintel cases show lpar once, and the Est external-frame
        ' case splits it into two equal halves. For example, lpar 0.20 gives L' = L'' = 0.10 m.
        ' The Pacchetto external-frame case adds no row.
        Select Case pCasoScelto
            Case E_TIPO_PONTE.Parete_Architrave_Facciata_Interna_Est, E_TIPO_PONTE.Parete_Architrave_Facciata_Interna_Pacchetto
                e += 1
                Me.gridRisultati.Item(e, 1).Text = "• L'"
                Me.gridRisultati.Item(e, 2).Text = lpar.ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
                Me.gridRisultati.Item(e, 3).Text = " m"
            Case E_TIPO_PONTE.Facciata_Interna_Est_Infisso_Esterno
                e += 1
                Me.gridRisultati.Item(e, 1).Text = "• L'"
                Me.gridRisultati.Item(e, 2).Text = (lpar / 2).ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
                Me.gridRisultati.Item(e, 3).Text = " m"

                e += 1
                Me.gridRisultati.Item(e, 1).Text = "• L''"
                Me.gridRisultati.Item(e, 2).Text = (lpar / 2).ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
                Me.gridRisultati.Item(e, 3).Text = " m"
            Case E_TIPO_PONTE.Facciata_Interna_Pacchetto_Infisso_Esterno
        End Select

        e += 1
        Me.gridRisultati.Item(e, 1).Text = "• Rsi"
        Me.gridRisultati.Item(e, 2).Text = rsi.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " m²K/W"
        e += 1
        Me.gridRisultati.Item(e, 1).Text = "• Rse"
        Me.gridRisultati.Item(e, 2).Text = rse.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " m²K/W"
        Me.gridRisultati.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridRisultati.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        ' e is the Rse row at this point. For a lintel case with headings shown, the rows are Upar
        ' 5, Lpar 6, L' 7, Rsi 8 and Rse 9, so 9 rows remain.
        Me.gridRisultati.RowCount = e

        For r = 0 To e
        Next

        ' The warning comes only after the grid is filled, so the results are visible when it
        ' appears.
        If Not strutt Then Me.Calcolo_Avvisa(errore)
    End Sub
    ''' <summary>
    ''' Handles the corner, floor-beam and string-course cases with a pillar or beam. The maths
    ''' matches Calcola_ASP2, but the values go through GetValore_ARI2/Valida_ARI2 and the drawing
    ''' through Disegna_ARI.
    ''' </summary>
    Private Sub Calcola_ARI2()
        On Error Resume Next


        Dim psie As Double
        Dim psii As Double
        Dim liso As Double

        Dim ustar As Double
        Dim spil As Double
        Dim lpil As Double

        Dim lambdaiso As Double

        Dim sisopil As Double

        Dim lambdaeq As Double
        Dim rse As Double
        Dim rsi As Double
        Dim upar As Double
        Dim upil As Double
        Dim sdabateriscolopil As Double
        Dim lpar As Double
        Dim lambdapil As Double
        Dim strutt As Boolean

        Dim strati As Integer

        Dim struttura As Archivi.Elementi.Opaca = Nothing

        Dim errore As String = ""

        strati = cmbStratoIsolante.SelectedIndex - 1

        If Me.plambdaCutOff <= 0 Then Me.plambdaCutOff = 0.07

        Select Case pCasoScelto
            Case E_TIPO_PONTE.Angolo_Facciata_Esterna__Pilastro_SPAR_SOTTILE,
                 E_TIPO_PONTE.Angolo_Facciata_Interna__Pilastro_SPAR_SOTTILE,
                 E_TIPO_PONTE.Solaio_Trave_Est, E_TIPO_PONTE.Solaio_Trave_Pacchetto

                spil = CDbl(Me.txt_PIL_Spil.Value)
                lambdapil = CDbl(Me.txt_PIL_LambdaPil.Value)

                If lambdapil > 0 Then
                    struttura = CaricaOpaca(Me.cmbStru1)

                    If Not struttura Is Nothing Then
                        rse = struttura.Rse
                        rsi = struttura.Rsi

                        lambdaeq = struttura.LambdaEq(strati)
                        lambdaiso = struttura.LambdaISO(liso, strati)
                        lpar = (struttura.Spessore / 1000) - liso
                        lpil = Math.Sqrt(2) * struttura.Spessore / 1000

                        ' In this branch sdabateriscolopil has not been read, so sisopil, and the
                        ' insulation passed to the drawing, is 0.
                        sisopil = sdabateriscolopil

                        If lpil > 0 Then
                            upil = 1 / (rsi + (lpil / lambdapil) + rse)
                            upar = 1 / (rsi + (lpar / lambdaeq) + (IIf(lambdaiso > 0, (liso / lambdaiso), 0)) + rse)

                            ustar = upil / upar

                            Call GetValore_ARI2(pCasoScelto, lambdaeq, ustar, struttura.Spessore / 1000, psie, psii)
                            ' As in Calcola_ASP2, this branch validates with the diagonal lpil,
                            ' while the branch below passes the structure thickness.
                            strutt = Valida_ARI2(pCasoScelto, lambdaeq, ustar, lpil, errore)
                        Else

                        End If
                    End If
                End If

            ' These cases subtract the √2-scaled pillar insulation from the diagonal before
            ' computing Upil.
            Case E_TIPO_PONTE.Angolo_Facciata_Interna__Trave_Pacchetto,
                 E_TIPO_PONTE.Solaio_Pilastro_Est, E_TIPO_PONTE.Marcapiano_Trave

                spil = CDbl(Me.txt_PIL_Spil.Value)
                lambdapil = CDbl(Me.txt_PIL_LambdaPil.Value)
                sdabateriscolopil = CDbl(Me.txt_PIL_Liso_pil.Value)

                If lambdapil > 0 And sdabateriscolopil > 0 Then
                    struttura = CaricaOpaca(Me.cmbStru1)

                    If Not struttura Is Nothing Then
                        rse = struttura.Rse
                        rsi = struttura.Rsi

                        lambdaeq = struttura.LambdaEq(strati)
                        lambdaiso = struttura.LambdaISO(liso, strati)
                        lpar = (struttura.Spessore / 1000) - liso
                        lpil = Math.Sqrt(2) * struttura.Spessore / 1000

                        sisopil = sdabateriscolopil

                        sdabateriscolopil = sdabateriscolopil * Math.Sqrt(2)
                        lpil -= sdabateriscolopil

                        ' A failed guard leaves the transmittances at 0 and strutt False, yet they
                        ' are stored and listed, because struttura is set.
                        If lpil > 0 And lambdaiso > 0 Then
                            upil = 1 / (rsi + (lpil / lambdapil) + (sdabateriscolopil / lambdaiso) + rse)
                            upar = 1 / (rsi + (lpar / lambdaeq) + (IIf(lambdaiso > 0, (liso / lambdaiso), 0)) + rse)

                            ustar = upil / upar

                            Call GetValore_ARI2(pCasoScelto, lambdaeq, ustar, struttura.Spessore / 1000, psie, psii)
                            strutt = Valida_ARI2(pCasoScelto, lambdaeq, ustar, struttura.Spessore / 1000, errore)
                        Else

                        End If
                    End If
                End If
            Case Else
                Exit Sub
        End Select

        If struttura Is Nothing Then Exit Sub

        ' Unlike Calcola_ASP2, Abaco_SIsopil is not written here.
        If Not Me.pPonte Is Nothing Then
            Me.pPonte.Abaco_Rsi = rsi
            Me.pPonte.Abaco_Rse = rse
            Me.pPonte.Abaco_UStar = ustar
            Me.pPonte.Abaco_Spil = spil
            Me.pPonte.Abaco_Lpil = lpil
            Me.pPonte.Abaco_Upil = upil

            Me.pPonte.Abaco_LambdaEq = lambdaeq
            Me.pPonte.Abaco_LisoPAR = liso
            Me.pPonte.Abaco_LPAR = struttura.Spessore / 1000
            Me.pPonte.Abaco_LambdaISOPAR = lambdaiso
            Me.pPonte.Abaco_UPAR = upar

            Me.pPonte.PsiE = psie
            Me.pPonte.PsII = psii

            Me.pPonte.Abaco_LambdaIsolanteStrutturaSecondaria = lambdaiso
            Me.pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = sdabateriscolopil
        End If

        ' The unscaled pillar insulation thickness goes to the drawing.
        Call Disegna_ARI(struttura.Spessore / 1000, liso, sisopil)
        Call Risultati_ARI2(psie, psii, upar, struttura.Spessore / 1000, upil, lpil, lpar, rsi, rse, lambdaeq, liso, lambdaiso, ustar, strutt, errore)
    End Sub

    ''' <summary>
    ''' Fills gridRisultati for both pillar routines. lpar is the full thickness shown as Lpar, and
    ''' lprimo is the thickness minus insulation shown as L'. valido and ERRORE decide the closing
    ''' warning.
    ''' </summary>
    Private Sub Risultati_ARI2(psie As Double, psii As Double, upar As Double, lpar As Double,
                                upil As Double, lpil As Double, lprimo As Double, rsi As Double, rse As Double, lambdaeq As Double, liso As Double, lambdaiso As Double, ustar As Double,
                                valido As Boolean, ERRORE As String)
        On Error Resume Next

        Dim e As Integer, r As Integer


        ' Rows are filled from 1, and e always points at the last row written.
        e = 1
        Me.gridRisultati.RowCount = 0
        Me.gridRisultati.RowCount = 30

        If Me.MostraRisultati Then
            Me.gridRisultati.Item(e, 1).Text = My.Resources.Trasmittanze_lineiche_ponte_te
            Me.gridRisultati.Item(e, 1).Font.Bold = True
            Me.gridRisultati.Item(e, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(e, 1, e, Me.gridRisultati.ColCount))
            e += 1

            Me.gridRisultati.Item(e, 1).Text = "• ψE"
            Me.gridRisultati.Item(e, 2).Text = psie.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
            Me.gridRisultati.Item(e, 3).Text = " W/mK"
            e += 1

            Me.gridRisultati.Item(e, 1).Text = "• ψI"
            Me.gridRisultati.Item(e, 2).Text = psii.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
            Me.gridRisultati.Item(e, 3).Text = " W/mK"
            e += 1

            Me.gridRisultati.Item(e, 1).Text = My.Resources.Parametri_di_calcolo
            Me.gridRisultati.Item(e, 1).Font.Bold = True
            Me.gridRisultati.Item(e, 1).TextColor = Color.Black
            gridRisultati.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(e, 1, e, Me.gridRisultati.ColCount))
            e += 1
        End If

        Me.gridRisultati.Item(e, 1).Text = "• Upar"
        Me.gridRisultati.Item(e, 2).Text = upar.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " W/m²K"
        e += 1

        Me.gridRisultati.Item(e, 1).Text = "• Lpar"
        Me.gridRisultati.Item(e, 2).Text = lpar.ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
        Me.gridRisultati.Item(e, 3).Text = " m"
        e += 1

        Me.gridRisultati.Item(e, 1).Text = "• Upil"
        Me.gridRisultati.Item(e, 2).Text = upil.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " W/m²K"
        e += 1

        Me.gridRisultati.Item(e, 1).Text = "• Lpil"
        Me.gridRisultati.Item(e, 2).Text = lpil.ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
        Me.gridRisultati.Item(e, 3).Text = " m"

        ' Among the cases Calcola_ASP2 and Calcola_ARI2 handle, Parete_Vetroisolante,
        ' Solaio_Trave_Parapetto and Solaio_Trave_Pacchetto match neither list and get no L' row.
        Select Case pCasoScelto
            Case _
                        E_TIPO_PONTE.Parete_Pilastro,
                        E_TIPO_PONTE.Parete_Trave,
                        E_TIPO_PONTE.Solaio_Pilastro,
                        E_TIPO_PONTE.Solaio_Trave,
                        E_TIPO_PONTE.Angolo_Facciata_Esterna__Pilastro_SPAR_SOTTILE,
                        E_TIPO_PONTE.Angolo_Facciata_Interna__Pilastro_SPAR_SOTTILE,
                        E_TIPO_PONTE.Angolo_Facciata_Interna__Trave_Pacchetto,
                        E_TIPO_PONTE.Solaio_Pilastro_Est
                e += 1
                Me.gridRisultati.Item(e, 1).Text = "• L'"
                Me.gridRisultati.Item(e, 2).Text = lprimo.ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
                Me.gridRisultati.Item(e, 3).Text = " m"
            Case E_TIPO_PONTE.Parete_Vetrocamera,
                        E_TIPO_PONTE.Solaio_Trave_Est,
                        E_TIPO_PONTE.Marcapiano_Trave
                e += 1
                Me.gridRisultati.Item(e, 1).Text = "• L'"
                ' The split cases show lprimo as two equal halves. For example, 0.20 m becomes
                ' 0.10 m for L' and 0.10 m for L''.
                Me.gridRisultati.Item(e, 2).Text = (lprimo / 2).ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
                Me.gridRisultati.Item(e, 3).Text = " m"

                e += 1
                Me.gridRisultati.Item(e, 1).Text = "• L''"
                Me.gridRisultati.Item(e, 2).Text = (lprimo / 2).ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
                Me.gridRisultati.Item(e, 3).Text = " m"
        End Select

        e += 1
        Me.gridRisultati.Item(e, 1).Text = "• λeq"
        Me.gridRisultati.Item(e, 2).Text = lambdaeq.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " W/mK"

        ' The insulation rows appear only when liso is positive.
        If liso > 0 Then
            e += 1
            Me.gridRisultati.Item(e, 1).Text = "• Liso"
            Me.gridRisultati.Item(e, 2).Text = liso.ToString(TERMOLOG.Strumenti.Formattazione.FormatL)
            Me.gridRisultati.Item(e, 3).Text = " m"
            e += 1
            Me.gridRisultati.Item(e, 1).Text = "• λiso"
            Me.gridRisultati.Item(e, 2).Text = lambdaiso.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
            Me.gridRisultati.Item(e, 3).Text = " W/mK"
        End If


        e += 1
        ' U* is the Upil/Upar ratio computed by the caller.
        Me.gridRisultati.Item(e, 1).Text = "• U*"
        Me.gridRisultati.Item(e, 2).Text = ustar.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " W/m²K"

        Me.gridRisultati.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridRisultati.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        e += 1
        Me.gridRisultati.Item(e, 1).Text = "• Rsi"
        Me.gridRisultati.Item(e, 2).Text = rsi.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " m²K/W"
        e += 1
        Me.gridRisultati.Item(e, 1).Text = "• Rse"
        Me.gridRisultati.Item(e, 2).Text = rse.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        Me.gridRisultati.Item(e, 3).Text = " m²K/W"
        Me.gridRisultati.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.gridRisultati.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        ' Trims the 30 reserved rows down to the last one written, Rse.
        Me.gridRisultati.RowCount = e

        For r = 0 To e
        Next

        ' Raised after the grid is complete. ERRORE holds whatever the Valida_* call set, or its
        ' initial value if validation never ran.
        If Not valido Then Me.Calcolo_Avvisa(ERRORE)
    End Sub

End Class
