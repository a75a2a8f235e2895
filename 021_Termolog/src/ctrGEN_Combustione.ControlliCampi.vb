' Validates the entries of this generator user control and reports the first invalid one. Which
' groups are checked depends on which frames, panels and fields are visible, on the
' Prospetto31_ACS flag, and on the calculation method read from
' istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione. The method also reads chkModulante and
' the ClGlobal.prog project flags. At the first failure it shows a message, moves focus to the
' offending field and returns False. The visibility state must already match the current method
' when it is called, because hidden fields are never checked.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.clUnitaMisura
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti

Partial Public Class ctrGEN_Combustione
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Returns True only when every applicable check passes. Each failing check shows its own
  ''' resource message, focuses one control and leaves through Exit Function, so at most one message
  ''' appears per call.
  ''' </summary>
  Private Function controlliCampi() As Boolean

    ' Defaulting to False makes every Exit Function below return failure; only the final
    ' assignment turns the result into True.
    controlliCampi = False
    Dim messaggio As String = ""

    ' An empty name is handled in the outer If rather than with Exit Function: the whole Else
    ' block is skipped and the function ends with the default False.
    If txtNomeGen.Text = "" Then
      MsgBox(My.Resources.E_necessario_inserire_il_nome_, MsgBoxStyle.Information, "TERMOLOG")
      txtNomeGen.Focus()
    Else
      ' Supply and return design temperatures are checked only when their frame is shown and the
      ' method is not Semplificato.
      If FrameTMandata_Ritorno.Visible Then
        'temperature di mandata e ritorno di progetto
        If istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione <> Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato Then
          ' Emptiness is tested on Text before the numeric value is converted, so a blank field
          ' gets its own message instead of reaching CDbl.
          If txtTMandataProgetto.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_tempe, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTMandataProgetto.Focus()
            Exit Function
          End If
          ' The supply temperature has a lower limit of 18; values from 18 upward pass this check.
          If CDbl(txtTMandataProgetto.TextBox.Value) < 18 Then
            MsgBox(My.Resources.La_temperatura_di_mandata_di_p0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTMandataProgetto.Focus()
            Exit Function
          End If

          If txtTRitornoProgetto.Text = "" Then
            MsgBox(My.Resources.E_necessario_inserire_la_tempe0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTRitornoProgetto.Focus()
            Exit Function
          End If
          ' The return temperature has the same lower limit of 18 as the supply.
          If CDbl(txtTRitornoProgetto.TextBox.Value) < 18 Then
            MsgBox(My.Resources.La_temperatura_di_ritorno_di_p2, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTRitornoProgetto.Focus()
            Exit Function
          End If

          ' A return above the supply is rejected here, while an equal value passes to the next
          ' test. Example: supply 70 with return 70.5 fails here, but supply 70 with return 70
          ' does not.
          If CDbl(txtTRitornoProgetto.TextBox.Value) > CDbl(txtTMandataProgetto.TextBox.Value) Then
            MsgBox(My.Resources.La_temperatura_di_ritorno_di_p0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTRitornoProgetto.Focus()
            Exit Function
          End If
          ' After the previous check the return is never above the supply, so this requires a gap
          ' of at least 1 degree. Example: supply 70 with return 69.5 gives 0.5 and is rejected,
          ' while 70 with 60 gives 10 and passes.
          If Math.Abs(CDbl(txtTRitornoProgetto.TextBox.Value) - CDbl(txtTMandataProgetto.TextBox.Value)) < 1 Then
            MsgBox(My.Resources.La_temperatura_di_ritorno_di_p1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtTRitornoProgetto.Focus()
            Exit Function
          End If
        End If
      End If

      ' Only negative mean water temperatures are rejected; zero is accepted.
      If FrameTACS_B2_B3.Visible Then
        'temperatura media dell'acqua nel generatore
        If CDbl(txtTeta_w_gn_w.TextBox.Value) < 0 Then
          MsgBox(My.Resources.Il_valore_della_T_media_dell_a, MsgBoxStyle.Information, "TERMOLOG")
          txtTeta_w_gn_w.Focus()
          Exit Function
        End If
      End If
      ' When Prospetto31_ACS is set, this block replaces the whole method-specific Select Case
      ' below, so no Semplificato, B2 or B3 field is checked in that case.
      If Prospetto31_ACS Then
        'generatore combinato (ACS da Prospetto 31 e dichiarazione del costruttore)
        If txtPn_ACS_31.Text = "" Then
          MsgBox(My.Resources.E_necessario_inserire_il_valor2, MsgBoxStyle.Information, "TERMOLOG")
          txtPn_ACS_31.Focus()
          Exit Function
        End If
        ' Power and generation efficiency must be strictly positive; the two auxiliary values
        ' checked next only need to be non-negative.
        If CDbl(txtPn_ACS_31.Value) <= 0 Then
          MsgBox(My.Resources.Il_valore_della_potenza_utile_, MsgBoxStyle.Information, "TERMOLOG")
          txtPn_ACS_31.Focus()
          Exit Function
        End If
        If txtRendimentoSistemaGenerazioneACS_31.Text = "" Then
          MsgBox(My.Resources.E_necessario_inserire_il_valor17, MsgBoxStyle.Information, "TERMOLOG")
          txtRendimentoSistemaGenerazioneACS_31.Focus()
          Exit Function
        End If
        If CDbl(txtRendimentoSistemaGenerazioneACS_31.Value) <= 0 Then
          MsgBox(My.Resources.Il_valore_del_rendimento_del_s, MsgBoxStyle.Information, "TERMOLOG")
          txtRendimentoSistemaGenerazioneACS_31.Focus()
          Exit Function
        End If
        'potenza assorbita dalle pompe
        If CDbl(txtWgn_PoACS_31.Value) < 0 Then
          ' Pump power may be zero; only a negative value reaches this message.
          MsgBox(My.Resources.La_potenza_assorbita_da_pompe_, MsgBoxStyle.Information, "TERMOLOG")
          txtWgn_PoACS_31.Focus()
          Exit Function
        End If
        'potenza elettrica degli ausiliari
        If CDbl(txtWaux_PnACS_31.Value) < 0 Then
          MsgBox(My.Resources.La_potenza_degli_ausiliari_ele, MsgBoxStyle.Information, "TERMOLOG")
          txtWaux_PnACS_31.Focus()
          Exit Function
        End If
      Else
        ' Methods other than the three listed match no Case, skip all further checks and reach the
        ' success assignment.
        Select Case istanzaGeneratore.MetodoCalcolo_GeneratoreDiRelazione

          ' In the simplified method the nominal power must be positive, and a modulating
          ' generator also needs a valid minimum power.
          Case Archivi.clProgetto.METODO_DI_CALCOLO.Semplificato
            'generatore con semplificazione del metodo di calcolo
            If CDbl(txtFi_gn_Pn_Semp.TextBox.Value) <= 0 Then
              MsgBox(My.Resources.Il_valore_della_potenza_utile_, MsgBoxStyle.Information, "TERMOLOG")
              txtFi_gn_Pn_Semp.Focus()
              Exit Function
            End If
            ' The minimum must be positive and not above the nominal, and equality is allowed.
            ' Example: min 10 with max 10 passes, while min 12 with max 10 fails.
            If chkModulante.Checked Then
              If CDbl(txtFi_gn_Pn_SempMIN.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_potenza_utile_0, MsgBoxStyle.Information, "TERMOLOG")
                txtFi_gn_Pn_SempMIN.Focus()
                Exit Function
              End If
              If CDbl(txtFi_gn_Pn_SempMIN.TextBox.Value) > CDbl(txtFi_gn_Pn_Semp.TextBox.Value) Then
                MsgBox(My.Resources.Il_valore_della_potenza_utile_1, MsgBoxStyle.Information, "TERMOLOG")
                ' Focus goes to the nominal field, not the minimum that was compared.
                txtFi_gn_Pn_Semp.Focus()
                Exit Function
              End If
            End If
            ' The second power pair on this panel follows the same rules as the first. Positivity
            ' uses CSng, while the min/max comparison uses CDbl.
            If PanelPnCasiPrioritaACS_SEMP.Visible Then
              'impianto combinato
              If CSng(txtFi_gn_Pn_SempW.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_potenza_utile_2, MsgBoxStyle.Information, "TERMOLOG")
                txtFi_gn_Pn_SempW.Focus()
                Exit Function
              End If
              If chkModulante.Checked Then
                If CSng(txtFi_gn_Pn_SempMINW.TextBox.Value) <= 0 Then
                  MsgBox(My.Resources.Il_valore_della_potenza_utile_3, MsgBoxStyle.Information, "TERMOLOG")
                  txtFi_gn_Pn_SempMINW.Focus()
                  Exit Function
                End If
                If CDbl(txtFi_gn_Pn_SempMINW.TextBox.Value) > CDbl(txtFi_gn_Pn_SempW.TextBox.Value) Then
                  MsgBox(My.Resources.Il_valore_della_potenza_utile_4, MsgBoxStyle.Information, "TERMOLOG")
                  txtFi_gn_Pn_SempW.Focus()
                  Exit Function
                End If
              End If
            End If
            ' Each efficiency field is checked only while visible; a hidden field is skipped even
            ' when it holds zero.
            If txtEtaS_Semp.Visible Then
              If CSng(txtEtaS_Semp.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_dell_efficienza, MsgBoxStyle.Information, "TERMOLOG")
                txtEtaS_Semp.Focus()
                Exit Function
              End If
            End If
            If txtEta30_Semp.Visible Then
              If CSng(txtEta30_Semp.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_a_pot1, MsgBoxStyle.Information, "TERMOLOG")
                txtEta30_Semp.Focus()
                Exit Function
              End If
            End If
            If txtEta100_Semp.Visible Then
              If CSng(txtEta100_Semp.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_a_pot, MsgBoxStyle.Information, "TERMOLOG")
                txtEta100_Semp.Focus()
                Exit Function
              End If
            End If

          ' Two-stage method: nominal and intermediate power points, each with test water
          ' temperature and auxiliary consumption, then the losses at zero load and the two
          ' fractions.
          Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B2
            'generatore con funzionamento a due stadi (Pn, Pint)

            'potenza utile nominale
            If txtFi_gn_Pn.Text = "" Then
              MsgBox(My.Resources.E_necessario_inserire_il_valor2, MsgBoxStyle.Information, "TERMOLOG")
              txtFi_gn_Pn.Focus()
              Exit Function
            End If
            If CDbl(txtFi_gn_Pn.TextBox.Value) <= 0 Then
              MsgBox(My.Resources.Il_valore_della_potenza_utile_, MsgBoxStyle.Information, "TERMOLOG")
              txtFi_gn_Pn.Focus()
              Exit Function
            End If
            ' The second nominal power on this panel must be positive and strictly greater than
            ' its intermediate counterpart. That intermediate field's own empty and positivity
            ' checks come later in this case.
            If PanelPnCasiPrioritaACS_B2Nominale.Visible Then
              If txtFi_gn_PnW.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor3, MsgBoxStyle.Information, "TERMOLOG")
                txtFi_gn_PnW.Focus()
                Exit Function
              End If
              If CDbl(txtFi_gn_PnW.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_potenza_utile_2, MsgBoxStyle.Information, "TERMOLOG")
                txtFi_gn_PnW.Focus()
                Exit Function
              End If
              If CDbl(txtFi_gn_PnW.TextBox.Value) <= CDbl(txtFi_gn_PintW.Value) Then
                MsgBox(My.Resources.Il_valore_della_potenza_intermedia_, MsgBoxStyle.Information, "TERMOLOG")
                ' On equal or lower nominal power, focus goes to the intermediate field, since
                ' that is the value to be reduced.
                txtFi_gn_PintW.Focus()
                Exit Function
              End If
            End If
            'temperatura dell'acqua nel generatore
            If CDbl(txtTeta_gn_test_Pn.Value) < 20 Then
              ' The test water temperature must lie between 20 and 100 inclusive. Example: 20 and
              ' 100 pass, while 19.9 and 100.1 fail.
              MsgBox(My.Resources.Il_valore_della_temperatura_me1, MsgBoxStyle.Information, "TERMOLOG")
              txtTeta_gn_test_Pn.Focus()
              Exit Function
            End If
            If CDbl(txtTeta_gn_test_Pn.Value) > 100 Then
              MsgBox(My.Resources.Il_valore_della_temperatura_me2, MsgBoxStyle.Information, "TERMOLOG")
              txtTeta_gn_test_Pn.Focus()
              Exit Function
            End If
            ' Auxiliary consumption at nominal power may be zero; only negative values fail.
            If CDbl(txtW_aux_Pn.Value) < 0 Then
              MsgBox(My.Resources.Il_valore_del_consumo_elettric, MsgBoxStyle.Information, "TERMOLOG")
              txtW_aux_Pn.Focus()
              Exit Function
            End If

            'potenza intermedia
            If txtFi_gn_Pint.Text = "" Then
              ' The intermediate power gets the same empty-then-positive sequence as the nominal
              ' power.
              MsgBox(My.Resources.E_necessario_inserire_il_valor5, MsgBoxStyle.Information, "TERMOLOG")
              txtFi_gn_Pint.Focus()
              Exit Function
            End If
            If CDbl(txtFi_gn_Pint.Value) <= 0 Then
              MsgBox(My.Resources.Il_valore_della_potenza_interm, MsgBoxStyle.Information, "TERMOLOG")
              txtFi_gn_Pint.Focus()
              Exit Function
            End If
            ' The second intermediate value is checked only when its panel is shown, and it must
            ' be strictly positive.
            If PanelPnCasiPrioritaACS_B2Intermedia.Visible Then
              If txtFi_gn_PintW.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor6, MsgBoxStyle.Information, "TERMOLOG")
                txtFi_gn_PintW.Focus()
                Exit Function
              End If
              If CDbl(txtFi_gn_PintW.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_potenza_interm0, MsgBoxStyle.Information, "TERMOLOG")
                txtFi_gn_PintW.Focus()
                Exit Function
              End If
            End If
            'temperatura dell'acqua nel generatore
            If CDbl(txtTeta_gn_test_Pint.Value) < 20 Then
              ' The intermediate test temperature uses the same 20 to 100 inclusive range as the
              ' nominal one.
              MsgBox(My.Resources.Il_valore_della_temperatura_me3, MsgBoxStyle.Information, "TERMOLOG")
              txtTeta_gn_test_Pint.Focus()
              Exit Function
            End If
            If CDbl(txtTeta_gn_test_Pint.Value) > 100 Then
              MsgBox(My.Resources.Il_valore_della_temperatura_me4, MsgBoxStyle.Information, "TERMOLOG")
              txtTeta_gn_test_Pint.Focus()
              Exit Function
            End If
            If CDbl(txtW_aux_Pint.Value) < 0 Then
              MsgBox(My.Resources.Il_valore_del_consumo_elettric0, MsgBoxStyle.Information, "TERMOLOG")
              txtW_aux_Pint.Focus()
              Exit Function
            End If

            'perdite al minimo carico in potenza intermedia
            If txtFi_gn_l_Po.Text = "" Then
              ' Losses at minimum load must be strictly positive, while the matching auxiliary
              ' consumption may be zero.
              MsgBox(My.Resources.E_necessario_inserire_il_valor8, MsgBoxStyle.Information, "TERMOLOG")
              txtFi_gn_l_Po.Focus()
              Exit Function
            End If
            If CDbl(txtFi_gn_l_Po.Value) <= 0 Then
              MsgBox(My.Resources.Il_valore_della_perdita_a_cari, MsgBoxStyle.Information, "TERMOLOG")
              txtFi_gn_l_Po.Focus()
              Exit Function
            End If
            If CDbl(txtW_aux_Po.Value) < 0 Then
              MsgBox(My.Resources.Il_valore_del_consumo_elettric1, MsgBoxStyle.Information, "TERMOLOG")
              txtW_aux_Po.Focus()
              Exit Function
            End If

            'frazione dell'impianto non esposta alle condizioni esterne
            If txtKgn.Text = "" Then
              MsgBox(My.Resources.E_necessario_inserire_la_quota, MsgBoxStyle.Information, "TERMOLOG")
              txtKgn.Focus()
              Exit Function
            End If

            ' The share must be a fraction from 0 to 1 inclusive. Example: 0 and 1 pass, 0.5
            ' passes, 1.2 fails.
            If CDbl(txtKgn.Value) < 0 OrElse CDbl(txtKgn.Value) > 1 Then
              MsgBox(My.Resources.Il_valore_della_quota_del_cons, MsgBoxStyle.Information, "TERMOLOG")
              txtKgn.Focus()
              Exit Function
            End If

            'frazione di affaticamento dovuto alle condizioni esterne
            If CDbl(txtP_gn_env.Value) < 0 OrElse CDbl(txtP_gn_env.Value) > 1 Then
              ' This fraction is range-checked from 0 to 1 like the share above, but no empty-text
              ' check precedes it.
              MsgBox(My.Resources.Il_valore_della_frazione_delle, MsgBoxStyle.Information, "TERMOLOG")
              txtP_gn_env.Focus()
              Exit Function
            End If

            If txtB2_EtaS.Visible Then
              'efficienza
              If CSng(txtB2_EtaS.Value) <= 0 Then
                ' A non-positive efficiency blocks saving unless the project is certification-only
                ' without SuperBonus. Example: SoloCERTIFICAZIONE True with SuperBonus False lets
                ' a zero pass; any other combination shows the message.
                If Not ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonus Then
                  MsgBox(My.Resources.Il_valore_dell_efficienza, MsgBoxStyle.Information, "TERMOLOG")
                  txtB2_EtaS.Focus()
                  Exit Function
                End If
              End If
            End If

            If txtEta_gn_Pint.Visible Then
              'rendimento alla potenza intermedia
              If CSng(txtEta_gn_Pint.Value) <= 0 Then
                ' The intermediate-load efficiency is required only while its field is visible.
                MsgBox(My.Resources.Il_valore_del_rendimento_a_pot1, MsgBoxStyle.Information, "TERMOLOG")
                txtEta_gn_Pint.Focus()
                Exit Function
              End If
            End If
            If txtEta_gn_Pn.Visible Then
              'rendimento al punto nominale
              If CSng(txtEta_gn_Pn.Value) <= 0 Then
                ' The nominal-load efficiency likewise must be positive only when shown.
                MsgBox(My.Resources.Il_valore_del_rendimento_a_pot, MsgBoxStyle.Information, "TERMOLOG")
                txtEta_gn_Pn.Focus()
                Exit Function
              End If
            End If

          ' The B3 method checks powers, off-mode and shell losses, test temperatures and
          ' efficiencies.
          Case Archivi.clProgetto.METODO_DI_CALCOLO.Analitico_B3
            'generatore a condensazione (B2, B3)

            'potenza utile al focolare nominale
            If CDbl(txtB3_ficn.TextBox.Value) <= 0 Then
              MsgBox(My.Resources.Il_valore_della_potenza_al_foc, MsgBoxStyle.Information, "TERMOLOG")
              txtB3_ficn.Focus()
              Exit Function
            End If
            'potenza utile al focolare minima
            If txtB3_ficnmin.Visible Then
              ' The minimum power is checked for positivity only when visible. Unlike the
              ' simplified method, it is not compared against the nominal value here.
              If CDbl(txtB3_ficnmin.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_potenza_minima, MsgBoxStyle.Information, "TERMOLOG")
                txtB3_ficnmin.Focus()
                Exit Function
              End If
            End If
            ' The second set of powers on this panel follows the same positivity rules as the
            ' first pair.
            If PanelPotenzeAusiliariHW.Visible Then
              'potenza utile al focolare nominale
              If CDbl(txtB3_ficnW.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_della_potenza_al_foc0, MsgBoxStyle.Information, "TERMOLOG")
                txtB3_ficnW.Focus()
                Exit Function
              End If
              If txtB3_ficnminW.Visible Then
                'potenza utile al focolare Minima
                If CDbl(txtB3_ficnminW.Value) <= 0 Then
                  MsgBox(My.Resources.Il_valore_della_potenza_minima0, MsgBoxStyle.Information, "TERMOLOG")
                  txtB3_ficnminW.Focus()
                  Exit Function
                End If
              End If
            End If
            'perdita al camino in modalita off
            If CDbl(txtB3_Pchoff.Value) <= 0 Then
              ' Off-mode loss must be strictly positive; a zero value is rejected.
              MsgBox(My.Resources.Il_valore_della_perdita_al_cam1, MsgBoxStyle.Information, "TERMOLOG")
              txtB3_Pchoff.Focus()
              Exit Function
            End If
            'perdita al mantello
            If CDbl(txtB3_pgnenv.Value) <= 0 Then
              ' Shell loss also must be strictly positive.
              MsgBox(My.Resources.Il_valore_della_perdita_al_man, MsgBoxStyle.Information, "TERMOLOG")
              txtB3_pgnenv.Focus()
              Exit Function
            End If
            'temperatura media dell'acqua nel generatore alle condizioni di prova
            If CDbl(txtB3_tetagnwtest.Value) < 20 Then
              ' The test water temperature is bounded from 20 to 100 inclusive, like the B2 test
              ' temperatures.
              MsgBox(My.Resources.Il_valore_della_temperatura_me5, MsgBoxStyle.Information, "TERMOLOG")
              txtB3_tetagnwtest.Focus()
              Exit Function
            End If

            If CDbl(txtB3_tetagnwtest.Value) > 100 Then
              MsgBox(My.Resources.Il_valore_della_temperatura_me6, MsgBoxStyle.Information, "TERMOLOG")
              txtB3_tetagnwtest.Focus()
              Exit Function
            End If
            'temperatura ambiente alle condizioni di prova
            If CDbl(txtB3_tetaagntest.Value) < -10 Then
              ' Ambient test temperature has only a lower bound of -10; no upper limit is applied.
              MsgBox(My.Resources.Il_valore_della_temperatura_am, MsgBoxStyle.Information, "TERMOLOG")
              txtB3_tetaagntest.Focus()
              Exit Function
            End If
            If txtB3_EtaS.Visible Then
              'efficienza
              If CSng(txtB3_EtaS.Value) <= 0 Then
                ' The same certification-only exception as in the B2 case lets a zero efficiency
                ' pass.
                If Not ClGlobal.prog.SoloCERTIFICAZIONE OrElse ClGlobal.prog.SuperBonus Then
                  MsgBox(My.Resources.Il_valore_dell_efficienza, MsgBoxStyle.Information, "TERMOLOG")
                  txtB3_EtaS.Focus()
                  Exit Function
                End If
              End If
            End If

            'rendimento al carico parziale
            If txtB3_Eta30.Visible Then
              ' Part-load efficiency is read through TextBox.Value and is checked only while
              ' visible.
              If CSng(txtB3_Eta30.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_a_pot1, MsgBoxStyle.Information, "TERMOLOG")
                txtB3_Eta30.Focus()
                Exit Function
              End If
            End If
            'rendimento al carico nominale
            If txtB3_Eta100.Visible Then
              ' Full-load efficiency follows the same visible-only, strictly positive rule.
              If CSng(txtB3_Eta100.TextBox.Value) <= 0 Then
                MsgBox(My.Resources.Il_valore_del_rendimento_a_pot, MsgBoxStyle.Information, "TERMOLOG")
                txtB3_Eta100.Focus()
                Exit Function
              End If
            End If

        End Select
      End If
      ' This line is reached only when no check exited early, which is the only way the function
      ' returns True.
      controlliCampi = True
    End If

  End Function

End Class
