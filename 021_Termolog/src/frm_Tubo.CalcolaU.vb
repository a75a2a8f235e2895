' Computes a pipe's heat-transfer value U from the form's inputs and writes it to txtU with four
' decimals, and attaches help tooltips to several of those inputs. CalcolaU branches on cmbTipo:
' index 0 shows a label chosen by tubo.Servizio_2013, and the other indices compute only when
' chkUAutomatica is checked. For types 2 to 5, layer conductivities and outer diameters go into
' arrays indexed from 1. The loop for each of these types adds up per-layer logarithmic terms plus
' one outer term, then divides pi by that sum. PreparaTooltip is independent of the calculation
' and only configures the Syncfusion tooltip components.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti.Programma
Imports RensaTra

Partial Public Class frm_Tubo
    Inherits RensaTra.LogicalForm


    Private Sub CalcolaU()
        ' A blank or non-numeric box makes CDbl fail, and that statement is then skipped. The
        ' target keeps its previous value, which is zero for a fresh local or array element, and
        ' the method carries on.
        On Error Resume Next

        ' While StoCaricando is set, the method returns without touching txtU.
        If StoCaricando Then Exit Sub

        'CALCOLO U

        If cmbTipo.SelectedIndex = 0 Then
            'LINEA CON U VARIABILE IN TABELLA LINEE
            Select Case tubo.Servizio_2013
                ' H and C services show the variabile resource text, and W shows calcolata. Any
                ' other service value leaves txtU as it was.
                Case E_SERVIZIO.H, E_SERVIZIO.C
                    txtU.Text = My.Resources.variabile
                Case E_SERVIZIO.W
                    txtU.Text = My.Resources.calcolata
            End Select
            ' Exits so that no number is formatted over the label just written.
            Exit Sub

        ElseIf Not chkUAutomatica.Checked Then
            'U AUTOMATICA
            Exit Sub
        End If

        ' Both arrays run from 0 to 6, and element 0 is never used, so layer i reads Lambda(i) and
        ' D(i) directly.
        Dim Lambda(6) As Double
        Dim D(6) As Double

        'determino vettori di calcolo
        Select Case cmbTipo.SelectedIndex
            ' All six layer boxes are read for types 2 to 5, even when fewer layers are used. For
            ' other types the arrays stay at zero.
            Case 2, 3, 4, 5
                Lambda(1) = CDbl(txtLambda1.Text)
                Lambda(2) = CDbl(txtLambda2.Text)
                Lambda(3) = CDbl(txtLambda3.Text)
                Lambda(4) = CDbl(txtLambda4.Text)
                Lambda(5) = CDbl(txtLambda5.Text)
                Lambda(6) = CDbl(txtLambda6.Text)

                ' Diameters are divided by 1000, the same scaling applied to txtd, so the diameter
                ' ratios compare like with like.
                D(1) = CDbl(txtD1.Text) / 1000
                D(2) = CDbl(txtD2.Text) / 1000
                D(3) = CDbl(txtD3.Text) / 1000
                D(4) = CDbl(txtD4.Text) / 1000
                D(5) = CDbl(txtD5.Text) / 1000
                D(6) = CDbl(txtD6.Text) / 1000
        End Select

        Dim dInt As Double


        Select Case cmbTipo.SelectedIndex
            Case 0
                'linee con U variabile in tabella linee

            Case 1
                'tubazione nuda
                dInt = 51.83627878423159 * CDbl(txtd.Text) / 1000
            Case 2, 3
                'isolante spesso 
                Dim SommaDenominatori As Double = 0
                Dim dinizio As Double
                ' The combo text is converted implicitly to the layer count, which is the loop
                ' bound. If it is 0, the sum stays 0 and pi / 0 gives infinity rather than an
                ' exception.
                Dim NStratiIsolanti As Integer = cmbNStratiIsolanti.Text
                Dim AlfaAir As Double = CDbl(lblAlfa.Text)
                For i As Short = 1 To NStratiIsolanti
                    If i = 1 Then
                        dinizio = CDbl(txtd.Text) / 1000
                    Else
                        dinizio = D(i - 1)
                    End If
                    ' Each layer adds ln(outer / inner) / (2·λ). The inner diameter is the bare
                    ' pipe for layer 1 and the previous layer's outer diameter after that.
                    SommaDenominatori = SommaDenominatori + 1 / (2 * Lambda(i)) * Math.Log(D(i) / dinizio)
                    ' The air-film term is added once, on the last layer, and uses the outermost
                    ' diameter. Example with d = 20, D1 = 40, λ1 = 0.04 and α = 10: ln 2 / 0.08 =
                    ' 8.6643, plus 1 / (10·0.04) = 2.5, gives 11.1643. Then π / 11.1643 = 0.2814.
                    If i = NStratiIsolanti Then SommaDenominatori = SommaDenominatori + 1 / (AlfaAir * D(NStratiIsolanti))
                Next
                dInt = Math.PI / SommaDenominatori


            Case 4
                'Interramento senza abaco
                Dim SommaDenominatori As Double = 0
                Dim dinizio As Double
                Dim NStratiIsolanti As Integer = cmbNStratiIsolanti.Text
                Dim LambdaG As Double = CDbl(txtLambdaG.Text)
                Dim z As Double = CDbl(txtz.Text)

                For i As Short = 1 To NStratiIsolanti
                    If i = 1 Then
                        dinizio = CDbl(txtd.Text) / 1000
                    Else
                        dinizio = D(i - 1)
                    End If
                    SommaDenominatori = SommaDenominatori + 1 / (2 * Lambda(i)) * Math.Log(D(i) / dinizio)
                    ' For buried pipes, the air film is replaced by ln(4z / D) / (2·λG). z is used
                    ' without the /1000 scaling, while D has been scaled.
                    If i = NStratiIsolanti Then SommaDenominatori = SommaDenominatori + 1 / (2 * LambdaG) * Math.Log(4 * z / D(NStratiIsolanti))
                Next

                dInt = Math.PI / SommaDenominatori

            Case 5
                'Interramento con abaco
                Dim SommaDenominatori As Double = 0
                Dim dinizio As Double
                Dim NStratiIsolanti As Integer = cmbNStratiIsolanti.Text
                Dim LambdaG As Double = CDbl(txtLambdaG.Text)
                Dim z As Double = CDbl(txtz.Text)
                Dim e As Double = CDbl(txtE.Text)


                For i As Short = 1 To NStratiIsolanti
                    If i = 1 Then
                        dinizio = CDbl(txtd.Text) / 1000
                    Else
                        dinizio = D(i - 1)
                    End If
                    SommaDenominatori = SommaDenominatori + 1 / (2 * Lambda(i)) * Math.Log(D(i) / dinizio)
                    ' Adds the buried term plus a second term, ln(sqrt(1 + 4z² / e²)) / (2·λG).
                    ' For example, with z = e the extra logarithm is ln(√5) ≈ 0.805.
                    If i = NStratiIsolanti Then SommaDenominatori = SommaDenominatori + 1 / (2 * LambdaG) * Math.Log(4 * z / D(NStratiIsolanti)) + 1 / (2 * LambdaG) * Math.Log(Math.Sqrt(1 + 4 * z ^ 2 / e ^ 2))
                Next

                dInt = Math.PI / SommaDenominatori

            Case 6
                'linee precalcolate

                Select Case cmbPrecalcolate.SelectedIndex
                    Case 0
                        ' Each precalculated line is linear in the unscaled txtd. For example, d =
                        ' 20 gives 0.225 + 0.1064 = 0.3314. A selection outside 0 to 2 leaves dInt
                        ' at 0.
                        dInt = 0.225 + 0.00532 * CDbl(txtd.Text)
                    Case 1
                        dInt = 0.19 + 0.0034 * CDbl(txtd.Text)
                    Case 2
                        dInt = 0.143 + 0.0018 * CDbl(txtd.Text)
                End Select

        End Select

        ' The result is replaced with zero when isNumero rejects it.
        If Not isNumero(dInt) Then dInt = 0


        ' Format uses the current culture, so the decimal separator follows the system settings.
        txtU.Text = Format(dInt, "0.0000")

    End Sub


    ''' <summary>
    ''' Builds four tooltips, each with a regular Tahoma body and a bold header. Multi-line bodies
    ''' are joined from resource strings with vbCr, and each tooltip stays visible for a duration of
    ''' 30.
    ''' </summary>
    Private Sub PreparaTooltip()

        On Error Resume Next

        Dim newSuperToolTipInfo As Syncfusion.Windows.Forms.Tools.ToolTipInfo

        newSuperToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        newSuperToolTipInfo.Body.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Body.Text = My.Resources.Per_tubazioni_incassate_nella_ & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources.In_assenza_di_informazioni_più & vbCr & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources.Per_tubazioni_interrate_Lambda & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources.In_assenza_di_informazioni_più0
        newSuperToolTipInfo.Header.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Header.Text = My.Resources.Lambda_G
        SuperToolTipLambdaG.ToolTipDuration = 30
        SuperToolTipLambdaG.SetToolTip(txtLambdaG, newSuperToolTipInfo)

        ' A new ToolTipInfo is created for each tooltip, so the earlier tooltips keep their own
        ' text.
        newSuperToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        newSuperToolTipInfo.Body.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Body.Text = My.Resources.In_assenza_di_informazioni_più1
        newSuperToolTipInfo.Header.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Header.Text = My.Resources.z_Profondità_di_incasso
        SuperToolTipZ.ToolTipDuration = 30
        SuperToolTipZ.SetToolTip(txtz, newSuperToolTipInfo)

        newSuperToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        newSuperToolTipInfo.Body.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Body.Text = My.Resources.E_pari_a & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources._4_W_m_k_per_tubazione_corrent & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources._10_W_m_k_per_tubazione_corren
        newSuperToolTipInfo.Header.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Header.Text = My.Resources.Alfa_air_coefficiente_di_scamb
        SuperToolTipAlfaair.ToolTipDuration = 30
        SuperToolTipAlfaair.SetToolTip(lblAlfa, newSuperToolTipInfo)

        newSuperToolTipInfo = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        newSuperToolTipInfo.Body.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Body.Text = My.Resources._Materiali_espansi_organici_a_ & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources._Lana_di_vetro_massa_volumica_ & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources._Lana_di_vetro_massa_volumica_0 & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources._Lana_di_roccia_0_06_W_mK & vbCr
        newSuperToolTipInfo.Body.Text += My.Resources._Poliuretano_espanso_preformat
        newSuperToolTipInfo.Header.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        newSuperToolTipInfo.Header.Text = My.Resources.Valori_indicativi_della_condut
        ' A single ToolTipInfo is shared by all six conductivity boxes, so they all show the same
        ' reference values.
        SuperToolTipLambda.ToolTipDuration = 30
        SuperToolTipLambda.SetToolTip(txtLambda1, newSuperToolTipInfo)
        SuperToolTipLambda.SetToolTip(txtLambda2, newSuperToolTipInfo)
        SuperToolTipLambda.SetToolTip(txtLambda3, newSuperToolTipInfo)
        SuperToolTipLambda.SetToolTip(txtLambda4, newSuperToolTipInfo)
        SuperToolTipLambda.SetToolTip(txtLambda5, newSuperToolTipInfo)
        SuperToolTipLambda.SetToolTip(txtLambda6, newSuperToolTipInfo)


    End Sub


End Class
