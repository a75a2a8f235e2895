' Both methods copy results from a per-service calculation unit onto the caller's certificate
' object and return a plain-text log with one "name: value" line for each copied value. The
' heating-suffixed method copies efficiencies, the central plant list, solar share, produced
' energy, grid electricity and, for each energy carrier, primary and delivered energy into the
' "_H" fields. The "_W" method copies only efficiencies, solar share and the plant list, and may
' rebuild that list from the building's units through the class's Edificio. Both run under On
' Error Resume Next, so any statement that throws is skipped and the rest still runs.
Imports TERMOLOG.Archivi
Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Relazione tecnica di progetto"
    ''' <summary>
    ''' Writes every value into Certificazione and reads only from UnitaCalcolo. The returned string
    ''' is a log of what ended up in Certificazione, not of what UnitaCalcolo held.
    ''' </summary>
    Private Function Epix5_Certificazione_per_Compatibilita_2008_H(ByRef Certificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT, ByVal UnitaCalcolo As TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio) As String
        ' With Resume Next, a Nothing UnitaCalcolo makes each assignment fail silently. The Append
        ' lines still run and log whatever values Certificazione already held, so the method never
        ' reports the failure.
        On Error Resume Next

        Dim TMP As New System.Text.StringBuilder
        With Certificazione

            .Eta_g_s_H = UnitaCalcolo.Eta_g_s
            .Eta_g_d_H = UnitaCalcolo.Eta_g_d
            .Eta_g_gn_H = UnitaCalcolo.Eta_g_gn

            ' Clear acts on the list the field held before this call. If that field is Nothing,
            ' Clear throws and is skipped. The next line then replaces the field with whatever
            ' UnitaCalcolo.CentraliTermiche returns, so the Clear does not shape the new content.
            .CentraliTermiche_H.Clear()
            .CentraliTermiche_H = UnitaCalcolo.CentraliTermiche

            .Percentuale_SolareTermico_H = UnitaCalcolo.Percentuale_SolareTermico

            .energiaElettricaProdotta_H = UnitaCalcolo.energiaElettricaProdotta
            .energiaTermicaProdotta_H = UnitaCalcolo.energiaTermicaProdotta

            ' The same seasonal electricity figure is stored twice: FabbElettRete_H is divided by
            ' 3.6 and Qaux_H is not. For example, Qel_Stagionale 360 gives FabbElettRete_H 100 and
            ' Qaux_H 360.
            .FabbElettRete_H = UnitaCalcolo.Qel_Stagionale / 3.6
            .Qaux_H = UnitaCalcolo.Qel_Stagionale

            ' Each carrier has a non-renewable (nren) and renewable (ren) pair, copied one to one
            ' with no conversion or summing.
            .Qp_i_nren_GAS_NATURALE_H = UnitaCalcolo.Qp_i_nren_GAS_NATURALE
            .Qp_i_ren_GAS_NATURALE_H = UnitaCalcolo.Qp_i_ren_GAS_NATURALE
            .Qp_i_nren_GASOLIO_H = UnitaCalcolo.Qp_i_nren_GASOLIO
            .Qp_i_ren_GASOLIO_H = UnitaCalcolo.Qp_i_ren_GASOLIO
            .Qp_i_nren_GPL_H = UnitaCalcolo.Qp_i_nren_GPL
            .Qp_i_ren_GPL_H = UnitaCalcolo.Qp_i_ren_GPL
            .Qp_i_nren_OLIO_COMBUSTIBILE_H = UnitaCalcolo.Qp_i_nren_OLIO_COMBUSTIBILE
            .Qp_i_ren_OLIO_COMBUSTIBILE_H = UnitaCalcolo.Qp_i_ren_OLIO_COMBUSTIBILE
            .Qp_i_nren_BIOMASSA_SOLIDA_H = UnitaCalcolo.Qp_i_nren_BIOMASSA_SOLIDA
            .Qp_i_ren_BIOMASSA_SOLIDA_H = UnitaCalcolo.Qp_i_ren_BIOMASSA_SOLIDA
            .Qp_i_nren_TELERISCALDAMENTO_H = UnitaCalcolo.Qp_i_nren_TELERISCALDAMENTO
            .Qp_i_ren_TELERISCALDAMENTO_H = UnitaCalcolo.Qp_i_ren_TELERISCALDAMENTO
            .Qp_i_nren_ENERGIA_ELETTRICA_H = UnitaCalcolo.Qp_i_nren_ENERGIA_ELETTRICA
            .Qp_i_ren_ENERGIA_ELETTRICA_H = UnitaCalcolo.Qp_i_ren_ENERGIA_ELETTRICA
            .Qp_i_nren_CARBONE_H = UnitaCalcolo.Qp_i_nren_CARBONE
            .Qp_i_ren_CARBONE_H = UnitaCalcolo.Qp_i_ren_CARBONE
            .Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H = UnitaCalcolo.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA
            .Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H = UnitaCalcolo.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA
            .Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H = UnitaCalcolo.Qp_i_nren_RIFIUTI_SOLIDI_URBANI
            .Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H = UnitaCalcolo.Qp_i_ren_RIFIUTI_SOLIDI_URBANI
            .Qp_i_nren_TELERAFFRESCAMENTO_H = UnitaCalcolo.Qp_i_nren_TELERAFFRESCAMENTO
            .Qp_i_ren_TELERAFFRESCAMENTO_H = UnitaCalcolo.Qp_i_ren_TELERAFFRESCAMENTO

            ' Most delivered-energy values come from the "_Stagionale" properties. Electricity,
            ' SOL, PHV and the two EXP values read properties without that suffix.
            .Qdel_i_GAS_NATURALE_H = UnitaCalcolo.Qdel_i_GAS_NATURALE_Stagionale
            .Qdel_i_GASOLIO_H = UnitaCalcolo.Qdel_i_GASOLIO_Stagionale
            .Qdel_i_GPL_H = UnitaCalcolo.Qdel_i_GPL_Stagionale
            .Qdel_i_OLIO_COMBUSTIBILE_H = UnitaCalcolo.Qdel_i_OLIO_COMBUSTIBILE_Stagionale
            .Qdel_i_BIOMASSA_SOLIDA_H = UnitaCalcolo.Qdel_i_BIOMASSA_SOLIDA_Stagionale
            .Qdel_i_TELERISCALDAMENTO_H = UnitaCalcolo.Qdel_i_TELERISCALDAMENTO_Stagionale
            .Qdel_i_ENERGIA_ELETTRICA_H = UnitaCalcolo.Qdel_i_ENERGIA_ELETTRICA
            .Qdel_i_CARBONE_H = UnitaCalcolo.Qdel_i_CARBONE_Stagionale
            .Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H = UnitaCalcolo.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_Stagionale
            .Qdel_i_RIFIUTI_SOLIDI_URBANI_H = UnitaCalcolo.Qdel_i_RIFIUTI_SOLIDI_URBANI_Stagionale
            .Qdel_i_TELERAFFRESCAMENTO_H = UnitaCalcolo.Qdel_i_TELERAFFRESCAMENTO_Stagionale
            .Qdel_i_SOL_H = UnitaCalcolo.Qdel_i_SOL
            .Qdel_i_PHV_H = UnitaCalcolo.Qdel_i_PHV
            .Qdel_i_EXP_PHV_H = UnitaCalcolo.Qdel_i_EXP_Phv
            .Qdel_i_EXP_CG_H = UnitaCalcolo.Qdel_i_EXP_CG

            ' The Boolean argument selects the share. False is stored in the nren fields and True
            ' in the ren fields, for both the EL and SOL on-site figures.
            .Qp_i_PHV_OnSite_EL_nren_H = UnitaCalcolo.Qp_i_PHV_OnSite_EL(False)
            .Qp_i_PHV_OnSite_EL_ren_H = UnitaCalcolo.Qp_i_PHV_OnSite_EL(True)
            .Qp_i_PHV_OnSite_SOL_nren_H = UnitaCalcolo.Qp_i_PHV_OnSite_SOL(False)
            .Qp_i_PHV_OnSite_SOL_ren_H = UnitaCalcolo.Qp_i_PHV_OnSite_SOL(True)

            ' Each value is read back from Certificazione after assignment and implicitly
            ' converted to text for AppendLine, so the number format follows the current culture.
            ' If an assignment above failed, the logged value is the field's old content.
            TMP.AppendLine("- Dati certificazione H per compatibilità 2008 -")
            TMP.Append("Eta_g_d_H: ") : TMP.AppendLine(.Eta_g_d_H)
            TMP.Append("Eta_g_s_H: ") : TMP.AppendLine(.Eta_g_s_H)
            TMP.Append("Eta_g_gn_H: ") : TMP.AppendLine(.Eta_g_gn_H)

            TMP.Append("Percentuale_SolareTermico_H: ") : TMP.AppendLine(.Percentuale_SolareTermico_H)
            TMP.Append("energiaElettricaProdotta_H: ") : TMP.AppendLine(.energiaElettricaProdotta_H)
            TMP.Append("energiaTermicaProdotta_H: ") : TMP.AppendLine(.energiaTermicaProdotta_H)
            TMP.Append("FabbElettRete_H: ") : TMP.AppendLine(.FabbElettRete_H)
            TMP.Append("Qaux_H: ") : TMP.AppendLine(.Qaux_H)

            TMP.Append("Qp_i_nren_GAS_NATURALE_H: ") : TMP.AppendLine(.Qp_i_nren_GAS_NATURALE_H)
            TMP.Append("Qp_i_ren_GAS_NATURALE_H: ") : TMP.AppendLine(.Qp_i_ren_GAS_NATURALE_H)
            TMP.Append("Qp_i_nren_GASOLIO_H: ") : TMP.AppendLine(.Qp_i_nren_GASOLIO_H)
            TMP.Append("Qp_i_ren_GASOLIO_H: ") : TMP.AppendLine(.Qp_i_ren_GASOLIO_H)
            TMP.Append("Qp_i_nren_GPL_H: ") : TMP.AppendLine(.Qp_i_nren_GPL_H)
            TMP.Append("Qp_i_ren_GPL_H: ") : TMP.AppendLine(.Qp_i_ren_GPL_H)
            TMP.Append("Qp_i_nren_OLIO_COMBUSTIBILE_H: ") : TMP.AppendLine(.Qp_i_nren_OLIO_COMBUSTIBILE_H)
            TMP.Append("Qp_i_ren_OLIO_COMBUSTIBILE_H: ") : TMP.AppendLine(.Qp_i_ren_OLIO_COMBUSTIBILE_H)

            TMP.Append("Qp_i_nren_BIOMASSA_SOLIDA_H: ") : TMP.AppendLine(.Qp_i_nren_BIOMASSA_SOLIDA_H)
            TMP.Append("Qp_i_ren_BIOMASSA_SOLIDA_H: ") : TMP.AppendLine(.Qp_i_ren_BIOMASSA_SOLIDA_H)
            TMP.Append("Qp_i_nren_TELERISCALDAMENTO_H: ") : TMP.AppendLine(.Qp_i_nren_TELERISCALDAMENTO_H)
            TMP.Append("Qp_i_ren_TELERISCALDAMENTO_H: ") : TMP.AppendLine(.Qp_i_ren_TELERISCALDAMENTO_H)
            TMP.Append("Qp_i_nren_ENERGIA_ELETTRICA_H: ") : TMP.AppendLine(.Qp_i_nren_ENERGIA_ELETTRICA_H)
            TMP.Append("Qp_i_ren_ENERGIA_ELETTRICA_H: ") : TMP.AppendLine(.Qp_i_ren_ENERGIA_ELETTRICA_H)
            TMP.Append("Qp_i_nren_CARBONE_H: ") : TMP.AppendLine(.Qp_i_nren_CARBONE_H)
            TMP.Append("Qp_i_ren_CARBONE_H: ") : TMP.AppendLine(.Qp_i_ren_CARBONE_H)
            TMP.Append("Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H: ") : TMP.AppendLine(.Qp_i_nren_BIOMASSA_LIQUIDA_GASSOSA_H)
            TMP.Append("Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H: ") : TMP.AppendLine(.Qp_i_ren_BIOMASSA_LIQUIDA_GASSOSA_H)
            TMP.Append("Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H: ") : TMP.AppendLine(.Qp_i_nren_RIFIUTI_SOLIDI_URBANI_H)
            TMP.Append("Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H: ") : TMP.AppendLine(.Qp_i_ren_RIFIUTI_SOLIDI_URBANI_H)
            TMP.Append("Qp_i_nren_TELERAFFRESCAMENTO_H: ") : TMP.AppendLine(.Qp_i_nren_TELERAFFRESCAMENTO_H)
            TMP.Append("Qp_i_ren_TELERAFFRESCAMENTO_H: ") : TMP.AppendLine(.Qp_i_ren_TELERAFFRESCAMENTO_H)

            TMP.Append("Qdel_i_GAS_NATURALE_H: ") : TMP.AppendLine(.Qdel_i_GAS_NATURALE_H)
            TMP.Append("Qdel_i_GASOLIO_H: ") : TMP.AppendLine(.Qdel_i_GASOLIO_H)
            TMP.Append("Qdel_i_GPL_H: ") : TMP.AppendLine(.Qdel_i_GPL_H)
            TMP.Append("Qdel_i_OLIO_COMBUSTIBILE_H: ") : TMP.AppendLine(.Qdel_i_OLIO_COMBUSTIBILE_H)
            TMP.Append("Qdel_i_BIOMASSA_SOLIDA_H: ") : TMP.AppendLine(.Qdel_i_BIOMASSA_SOLIDA_H)
            TMP.Append("Qdel_i_TELERISCALDAMENTO_H: ") : TMP.AppendLine(.Qdel_i_TELERISCALDAMENTO_H)
            TMP.Append("Qdel_i_ENERGIA_ELETTRICA_H: ") : TMP.AppendLine(.Qdel_i_ENERGIA_ELETTRICA_H)
            TMP.Append("Qdel_i_CARBONE_H: ") : TMP.AppendLine(.Qdel_i_CARBONE_H)
            TMP.Append("Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H: ") : TMP.AppendLine(.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H)
            TMP.Append("Qdel_i_RIFIUTI_SOLIDI_URBANI_H: ") : TMP.AppendLine(.Qdel_i_RIFIUTI_SOLIDI_URBANI_H)
            TMP.Append("Qdel_i_TELERAFFRESCAMENTO_H: ") : TMP.AppendLine(.Qdel_i_TELERAFFRESCAMENTO_H)
            TMP.Append("Qdel_i_SOL_H: ") : TMP.AppendLine(.Qdel_i_SOL_H)
            TMP.Append("Qdel_i_PHV_H: ") : TMP.AppendLine(.Qdel_i_PHV_H)
            TMP.Append("Qdel_i_EXP_PHV_H: ") : TMP.AppendLine(.Qdel_i_EXP_PHV_H)
            TMP.Append("Qdel_i_EXP_CG_H: ") : TMP.AppendLine(.Qdel_i_EXP_CG_H)

            TMP.Append("Qp_i_PHV_OnSite_EL_nren_H: ") : TMP.AppendLine(.Qp_i_PHV_OnSite_EL_nren_H)
            TMP.Append("Qp_i_PHV_OnSite_EL_ren_H: ") : TMP.AppendLine(.Qp_i_PHV_OnSite_EL_ren_H)
            TMP.Append("Qp_i_PHV_OnSite_SOL_nren_H: ") : TMP.AppendLine(.Qp_i_PHV_OnSite_SOL_nren_H)
            TMP.Append("Qp_i_PHV_OnSite_SOL_ren_H: ") : TMP.AppendLine(.Qp_i_PHV_OnSite_SOL_ren_H)

        End With


        ' The log omits the CentraliTermiche_H list, even though it is assigned above.
        Return TMP.ToString()
    End Function

    ''' <summary>
    ''' Unlike the heating method, this one copies no energy quantities: only the three
    ''' efficiencies, the central plant list and the solar share.
    ''' </summary>
    Private Function Epix5_Certificazione_per_Compatibilita_2008_W_ValoriDaNonSommare(ByRef Certificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT, ByVal UnitaCalcolo As TERMOLOG.Archivi.cl_UnitaDiCalcolo_OUTPUT_PerServizio) As String
        On Error Resume Next

        Dim TMP As New System.Text.StringBuilder
        With Certificazione

            .Eta_g_s_W = UnitaCalcolo.Eta_g_s
            .Eta_g_d_W = UnitaCalcolo.Eta_g_d
            .Eta_g_gn_W = UnitaCalcolo.Eta_g_gn

            ' The list is emptied before a possible refill, so the loop below starts from zero
            ' entries rather than adding to a previous run's plants.
            .CentraliTermiche_W.Clear()
            ' This branch runs only when heating is centralised and ACS is not. In every other
            ' combination, the field simply takes UnitaCalcolo's list.
            If Edificio.CENTRALIZZATO_Riscaldamento = True And Edificio.CENTRALIZZATO_ACS = False Then
                ' Collects the plants of every unit's out_UnitaCalcoloW_2013, in unit order and
                ' without removing duplicates. For example, three units that each list one plant
                ' give three entries, even if the three entries are the same plant object.
                For Each U_It_W As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                    For Each CT_W As TERMOLOG.Archivi.cl_CentraleTermica In U_It_W.out_UnitaCalcoloW_2013.CentraliTermiche
                        .CentraliTermiche_W.Add(CT_W)
                    Next
                Next
            Else
                ' The field receives whatever UnitaCalcolo.CentraliTermiche returns, so the Clear
                ' above only affects the list the field held before.
                .CentraliTermiche_W = UnitaCalcolo.CentraliTermiche
            End If

            .Percentuale_SolareTermico_W = UnitaCalcolo.Percentuale_SolareTermico


            ' Only four values are logged; the plant list built above does not appear in the
            ' returned text.
            TMP.AppendLine("- Dati certificazione W per compatibilità 2008 -")
            TMP.Append("Eta_g_d_W: ") : TMP.AppendLine(.Eta_g_d_W)
            TMP.Append("Eta_g_s_W: ") : TMP.AppendLine(.Eta_g_s_W)
            TMP.Append("Eta_g_gn_W: ") : TMP.AppendLine(.Eta_g_gn_W)
            TMP.Append("Percentuale_SolareTermico_W: ") : TMP.AppendLine(.Percentuale_SolareTermico_W)


        End With


        ' Returns the log text; the copied values reach the caller through Certificazione, not
        ' through this string.
        Return TMP.ToString()
    End Function

#End Region 'Relazione tecnica


End Class
