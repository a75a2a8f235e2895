' Computes the ψE and ψI linear transmittances for the NTSE501, NTSE501B and NTSE501C bridge cases
' from the wall chosen in a combo box, then stores, draws and tabulates them. Calcola_DIS reads
' the angle and the insulating-layer index from the form and loads the wall through CaricaOpaca.
' It then derives Usol and Lsol, passes them to GetValore_COM_DIS for the ψ values and checks the
' case with Valida_COM_DIS. Results are copied into pPonte when one is set, handed to Disegna_DIS
' and written row by row into gridRisultati. Both routines use On Error Resume Next, so a failing
' statement is skipped and anything it would have assigned keeps its previous value.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports LogicalTermica
Imports RensaTra.Entities
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.PonteTermicoLombardo
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti

Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

#Region "Variabili"

#End Region


#Region "Codice calcolo eComponent -> DIS"

    ''' <summary>
    ''' funzione che gestisce il calcolo dei ponti del DIS
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Calcola_DIS()
        ' If the conversion of txt_alfa.Text fails, alfa stays 0, so no wall is loaded and the
        ' routine ends at the Nothing check below.
        On Error Resume Next


        Dim Dparete As Double
        Dim Rsi As Double
        Dim Rse As Double
        Dim Lsol As Double, Usol As Double, psiE As Double, psiI As Double, LambdaiPer As Double, LambdaisPer As Double
        Dim Liso As Double
        Dim Calcolo_ok As Boolean
        Dim opa1 As Opaca = Nothing
        Dim alfa As Double
        Dim errmsg As String = ""
        'importo i parametri di input
        Dim isoIndex As Integer = cmbStratoIsolante.SelectedIndex - 1
        ' The combo selection is shifted down by one, so its first entry maps to -1; alfa is an
        ' angle in degrees.
        alfa = txt_alfa.Text


        ' A cut-off conductivity that is zero or negative is replaced by the default 0.070 before
        ' any case is computed.
        If (plambdaCutOff <= 0.0) Then
            plambdaCutOff = 0.070
        End If

        Select Case pCasoScelto

            ' Only these three cases are computed; for any other case opa1 stays Nothing and the
            ' routine exits before pPonte or the grid are touched.
            Case E_TIPO_PONTE.NTSE501, E_TIPO_PONTE.NTSE501B, E_TIPO_PONTE.NTSE501C

                'carica opaca
                If alfa > 0 Then
                    ' The wall is loaded only for a positive angle.
                    opa1 = CaricaOpaca(cmbStru1)
                End If

                If opa1 IsNot Nothing Then
                    Rse = opa1.Rse()
                    Rsi = opa1.Rsi()
                    LambdaiPer = opa1.LambdaEq(isoIndex)
                    LambdaisPer = opa1.LambdaISO(Liso, isoIndex)
                    ' Spessore is in millimetres, hence the division by 1000; for example, 300 mm
                    ' with Liso 0.10 m leaves Dparete = 0.20 m.
                    Dparete = opa1.Spessore() / 1000.0 - Liso

                    ' The wall thickness is projected through alfa after a degree-to-radian
                    ' conversion: 0.30 m at 45° gives 0.30 × tan(π/4) = 0.30 m.
                    Lsol = (opa1.Spessore() / 1000.0) * System.Math.Tan((alfa * System.Math.PI) / 180.0)
                    If LambdaisPer > 0 And Liso >= 0 Then
                        ' Usol is the inverse of the resistances in series. For example, 0.13 +
                        ' 0.20/0.50 + 0.10/0.04 + 0.04 = 3.07 m²K/W gives Usol ≈ 0.33 W/m²K.
                        Usol = 1 / (Rsi + (Dparete / LambdaiPer) + IIf(LambdaisPer > 0, Liso / LambdaisPer, 0) + Rse)

                        'Valore di Psi etero e omobase

                        GetValore_COM_DIS(pCasoScelto, Lsol, Usol, psiE, psiI)

                        'verifica validita' risultati
                        Calcolo_ok = Valida_COM_DIS(pCasoScelto, alfa, errmsg)

                    End If


                End If

        End Select


        If opa1 Is Nothing Then Exit Sub


        ' The computed values are kept on the bridge only when one is attached to the control; the
        ' drawing and the grid are produced either way.
        If Not pPonte Is Nothing Then
            pPonte.Abaco_Rsi = Rsi
            pPonte.Abaco_Rse = Rse
            pPonte.Abaco_UPAR = Usol
            pPonte.Abaco_Alfa = alfa
            pPonte.Abaco_LambdaEq = LambdaiPer
            pPonte.Abaco_LisoPAR = Liso
            pPonte.Abaco_LPAR = opa1.Spessore() / 1000.0
            pPonte.Abaco_LambdaISOPAR = LambdaisPer
            pPonte.PsiE = psiE
            pPonte.PsII = psiI
        End If
        Disegna_DIS(opa1.Spessore() / 1000, Liso, alfa)

        Dim rw As Integer = 1

        'preparo i risultati
        gridRisultati.RowCount = 0
        ' Resetting to 0 clears cells left by a previous run. The 30 rows are a working maximum,
        ' and the count is trimmed to the last written row at the end.
        gridRisultati.RowCount = 30


        ' The ψ headings and values appear only when MostraRisultati is set; the calculation
        ' parameters are always listed.
        If MostraRisultati Then
            gridRisultati(rw, 1).Text = My.Resources.Trasmittanze_lineiche_ponte_te
            gridRisultati(rw, 1).Font.Bold = True
            gridRisultati(rw, 1).TextColor = Drawing.Color.Black
            Me.gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(rw, 1, rw, gridRisultati.ColCount))

            rw += 1
            gridRisultati(rw, 1).Text = "• ψE"
            gridRisultati(rw, 2).Text = psiE.ToString(FormatU)
            gridRisultati(rw, 3).Text = " W/mK"

            rw += 1
            gridRisultati(rw, 1).Text = "• ψI"
            gridRisultati(rw, 2).Text = psiI.ToString(FormatU)
            gridRisultati(rw, 3).Text = " W/mK"

            rw += 1
            gridRisultati(rw, 1).Text = My.Resources.Parametri_di_calcolo
            gridRisultati(rw, 1).Font.Bold = True
            gridRisultati(rw, 1).TextColor = Drawing.Color.Black
            Me.gridRisultati.CoveredRanges.Add(GridRangeInfo.Cells(rw, 1, rw, gridRisultati.ColCount))

            rw += 1
        End If

        gridRisultati(rw, 1).Text = "• Usol"
        gridRisultati(rw, 2).Text = Usol.ToString(FormatU)
        gridRisultati(rw, 3).Text = " W/m²K"

        rw += 1
        gridRisultati(rw, 1).Text = "• Lsol"
        gridRisultati(rw, 2).Text = Lsol.ToString(FormatL)
        gridRisultati(rw, 3).Text = " m"

        Select Case pCasoScelto

            Case E_TIPO_PONTE.NTSE501, E_TIPO_PONTE.NTSE501B

                rw += 1
                gridRisultati(rw, 1).Text = "• L'"
                gridRisultati(rw, 2).Text = Dparete.ToString(FormatL)
                gridRisultati(rw, 3).Text = " m"

            Case E_TIPO_PONTE.NTSE501C

                rw += 1
                gridRisultati(rw, 1).Text = "• L'"
                ' For NTSE501C, the non-insulating thickness is shown split evenly into the two
                ' parts L' and L''.
                gridRisultati(rw, 2).Text = (Dparete / 2).ToString(FormatL)
                gridRisultati(rw, 3).Text = " m"

                rw += 1
                gridRisultati(rw, 1).Text = "• L''"
                gridRisultati(rw, 2).Text = (Dparete / 2).ToString(FormatL)
                gridRisultati(rw, 3).Text = " m"

        End Select

        rw += 1
        gridRisultati(rw, 1).Text = "• λeq"
        gridRisultati(rw, 2).Text = LambdaiPer.ToString(FormatU)
        gridRisultati(rw, 3).Text = " W/mK"

        rw += 1
        gridRisultati(rw, 1).Text = "• Liso"
        gridRisultati(rw, 2).Text = Liso.ToString(FormatL)
        gridRisultati(rw, 3).Text = " m"

        rw += 1
        gridRisultati(rw, 1).Text = "• λiso"
        gridRisultati(rw, 2).Text = LambdaisPer.ToString(FormatU)
        gridRisultati(rw, 3).Text = " W/mK"

        rw += 1
        gridRisultati(rw, 1).Text = "• Rsi"
        gridRisultati(rw, 2).Text = Rsi.ToString(FormatU)
        gridRisultati(rw, 3).Text = " m²K/W"

        rw += 1
        gridRisultati(rw, 1).Text = "• Rse"
        gridRisultati(rw, 2).Text = Rse.ToString(FormatU)
        gridRisultati(rw, 3).Text = " m²K/W"

        gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Center
        gridRisultati.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right


        gridRisultati.RowCount = rw

        ' Calcolo_ok is set only by Valida_COM_DIS. When the Usol branch was skipped, the warning
        ' is still raised, with an empty message.
        If Not Calcolo_ok Then
            Calcolo_Avvisa(errmsg)
        End If

    End Sub

#End Region

#Region "Metodi"

    ''' <summary>
    ''' carica una opaca dalla combo box specificata
    ''' </summary>
    ''' <param name="combo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CaricaOpaca(ByVal combo As DevComponents.DotNetBar.Controls.ComboBoxEx) As Opaca
        On Error Resume Next

        ' With no selection there is nothing to load, so the caller receives Nothing and stops.
        If combo.SelectedItem Is Nothing Then Return Nothing
        Dim opa As New Opaca(ProgettoCorrente, FolderTemp)

        Dim idOpaca As Integer
        ' If the cast fails, the error is skipped and idOpaca keeps 0, which makes the function
        ' return Nothing below.
        idOpaca = CType(combo.SelectedItem, clElementoCombo).Id

        If idOpaca > 0 Then
            ' The wall is filled from the project database by its id; an id of zero or less means
            ' no real wall was chosen.
            opa.RetrieveFromId(Me.pnomeDB, idOpaca, False, Nothing)
            Return opa
        Else
            Return Nothing
        End If
    End Function

#End Region


End Class
