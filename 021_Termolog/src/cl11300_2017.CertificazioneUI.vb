' Writes the building's certification results after an energy-calculation pass, and picks its path
' from CosaCalcolo. On the project reference-building pass it hands three loaded envelope results
' to Epix5_ValoriFinaliLimite_PROGETTO_Legge90, either once for the whole building or once per
' property unit. On any other pass it fills in per-unit certificate data in one of three ways,
' depending on centralised heating and the unit count. It then sums seasonal values from the
' building's and units' calculation outputs into Q_sol_th, Q_sol_ph and Q_sol_eo, adds up lighting
' and ventilation power, and saves the building certificate. The calculation outputs it reads, and
' the certificates it saves, must already exist when it runs.
Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Epix 5 Involucro apparente/Certificazione"
    Private Sub Epix5_Certificazione_UI()
        ' Any runtime error in a statement is skipped and execution goes on with the next one, so
        ' a failing load or save does not stop the remaining steps.
        On Error Resume Next
        Dim istanzaINVOLUCRO_MIG As clSalvataggio_Involucro_2013 = Nothing
        Dim istanzaINVOLUCRO_STD As clSalvataggio_Involucro_2013 = Nothing
        Dim istanzaINVOLUCRO_TAIL As clSalvataggio_Involucro_2013 = Nothing
        ' The three envelope results are loaded only on the project reference-building pass, which
        ' runs after the existing-state pass. In every other case they stay Nothing and are never used.
        If CosaCalcolo = Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO Then
            ' The three loads differ only in the pass and envelope mode they request: the
            ' reference-project pass in RIFERIMENTO mode, then the existing-state pass in
            ' RIFERIMENTO mode, then the existing-state pass in EFFETTIVO mode.
            istanzaINVOLUCRO_MIG = New clSalvataggio_Involucro_2013(Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, Edificio, progettoCorrente, folderTemp, strUNI11300, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            istanzaINVOLUCRO_MIG.CaricaDaXML()

            istanzaINVOLUCRO_STD = New clSalvataggio_Involucro_2013(Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, Edificio, progettoCorrente, folderTemp, strUNI11300, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            istanzaINVOLUCRO_STD.CaricaDaXML()

            istanzaINVOLUCRO_TAIL = New clSalvataggio_Involucro_2013(Archivi.ClGlobal.E_QUANTO_CALCOLO.Tutto, Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, Archivi.ClGlobal.E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, Edificio, progettoCorrente, folderTemp, strUNI11300, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            istanzaINVOLUCRO_TAIL.CaricaDaXML()
        End If

        Select Case CosaCalcolo
            Case Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_EDIFICIO_RIFERIMENTO_PROGETTO
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    ' With centralised heating the limit values are computed once, keyed by the
                    ' building GUID with an empty unit name.
                    Epix5_ValoriFinaliLimite_PROGETTO_Legge90(Edificio.GUID, "", istanzaINVOLUCRO_MIG, istanzaINVOLUCRO_STD, istanzaINVOLUCRO_TAIL)
                Else
                    For Each Ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        ' Without centralised heating each unit gets its own call, keyed by the
                        ' unit's GUID and name, and all calls share the same three envelope
                        ' results.
                        Epix5_ValoriFinaliLimite_PROGETTO_Legge90(Ui.GUID, Ui.Nome, istanzaINVOLUCRO_MIG, istanzaINVOLUCRO_STD, istanzaINVOLUCRO_TAIL)
                    Next
                End If
            Case Else

                ' Centralised heating with more than one unit goes to the dedicated routine.
                ' Otherwise the branch below handles two cases: units without centralised heating,
                ' and centralised heating with at most one unit.
                If Edificio.CENTRALIZZATO_Riscaldamento And Edificio.UnitàImmobiliari.Count > 1 Then
                    Epix5_Certificazione_Unita_Immobiliare_Con_H_Centralizzato(True)
                Else

                    If Edificio.CENTRALIZZATO_Riscaldamento = False Then
                        For Each Ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari


                            For Each zonaT In ZoneRiscaldate.Get_Zone_DiUI(Ui.GUID)
                                For Each loc As Archivi.Edificio.clLocale_11300 In zonaT.collLocali
                                    ' Power from every room in every heated zone of this unit is
                                    ' added onto whatever the unit's certificate already holds, so
                                    ' the totals build up and are never replaced.
                                    Ui.out_Certificazione_2013.PotIll += loc.PotenzaTotaleIlluminazioneArtificiale(zonaT.Classificazione)
                                    Ui.out_Certificazione_2013.PotVent += loc.collVentilazione_Servizi.WauxTot
                                Next
                            Next
                            For Each Uta In Edificio.Get_UTA_Attive(StatoIMPIANTO)
                                Dim tmpBl = False
                                If Uta.Serve_H Then
                                    ' An air-handling unit counts for this unit if the unit uses
                                    ' the heating system it serves. Failing that, it counts if the
                                    ' unit uses the cooling system it serves. The AndAlso below
                                    ' skips the cooling check once heating has matched, so fan
                                    ' power is added at most once per air-handling unit.
                                    tmpBl = Ui.Get_Utilizza_Un_SI_H(ZoneRiscaldate, Uta.GUID_SI_H, "STATODIFATTO")
                                End If
                                If Not tmpBl AndAlso Uta.Serve_C Then
                                    tmpBl = Ui.Get_Utilizza_Un_SI_C(ZoneRiscaldate, Uta.GUID_SI_C, "STATODIFATTO")
                                End If
                                If tmpBl = True Then
                                    ' For example, a return fan of 0.3 and a supply fan of 0.5 add
                                    ' 0.8 to this unit's PotVent.
                                    Ui.out_Certificazione_2013.PotVent += Uta.VentilatoreRipresa_AssEle + Uta.VentilatoreMandata_AssEle
                                End If
                            Next
                            ' Each building-level electricity value for L, V and T overwrites the
                            ' unit's value only when it is non-zero, so every unit receives the
                            ' same building figure. A zero at building level leaves the unit's own
                            ' value unchanged.
                            If Not Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_L = 0 Then Ui.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_L = Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_L
                            If Not Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_V = 0 Then Ui.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_V = Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_V
                            If Not Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_T = 0 Then Ui.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_T = Edificio.out_Certificazione_2013.Qdel_i_ENERGIA_ELETTRICA_T
                            Ui.out_Certificazione_2013.SalvaXML()
                        Next

                    Else
                        ' Centralised heating with zero or one unit: each unit's HprimoT_PRO is
                        ' computed over the heated zones of the current envelope result held in
                        ' istanzaINVOLUCRO.
                        Dim zoneRiscaldateUnita As Archivi.Edificio.clCollezione_ZoneRiscaldate = istanzaINVOLUCRO.ZoneRiscaldate_INV
                        For Each Ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                            Dim istanzaCertificato As Archivi.clCertificazione_OUTPUT = New Archivi.clCertificazione_OUTPUT("", folderTemp, Ui.GUID, False, False, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, CosaCalcolo, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
                            ' The certificate is loaded, given the new value and saved back, in
                            ' that order.
                            istanzaCertificato.CaricaDaXML()
                            istanzaCertificato.HprimoT_PRO = Epix7_HprimoT(zoneRiscaldateUnita, Ui.GUID)
                            istanzaCertificato.SalvaXML()
                            istanzaCertificato = Nothing
                        Next

                    End If
                End If

                ' The assignment, not an addition, discards any earlier total. The building-level
                ' outputs for the five services H, W, C, L and V are summed first, then each
                ' unit's outputs for the same services.
                Edificio.out_Certificazione_2013.Q_sol_th = Edificio.out_UnitaCalcoloH_2013.Q_sol_out_Stagionale
                Edificio.out_Certificazione_2013.Q_sol_th += Edificio.out_UnitaCalcoloW_2013.Q_sol_out_Stagionale
                Edificio.out_Certificazione_2013.Q_sol_th += Edificio.out_UnitaCalcoloC_2013.Q_sol_out_Stagionale
                Edificio.out_Certificazione_2013.Q_sol_th += Edificio.out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                Edificio.out_Certificazione_2013.Q_sol_th += Edificio.out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                For UnitaImiador = 0 To Edificio.UnitàImmobiliari.Count - 1 ' totale energia dell'edificio
                    Edificio.out_Certificazione_2013.Q_sol_th += Edificio.UnitàImmobiliari(UnitaImiador).out_UnitaCalcoloH_2013.Q_sol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_th += Edificio.UnitàImmobiliari(UnitaImiador).out_UnitaCalcoloW_2013.Q_sol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_th += Edificio.UnitàImmobiliari(UnitaImiador).out_UnitaCalcoloC_2013.Q_sol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_th += Edificio.UnitàImmobiliari(UnitaImiador).out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_th += Edificio.UnitàImmobiliari(UnitaImiador).out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                Next
                ' The total is divided by 3.6 after summing. For example, a raw total of 36
                ' becomes 10.
                Edificio.out_Certificazione_2013.Q_sol_th = Edificio.out_Certificazione_2013.Q_sol_th / 3.6
                ' Both totals are reset before the loop because it only adds to them.
                Edificio.out_Certificazione_2013.Q_sol_ph = 0
                Edificio.out_Certificazione_2013.Q_sol_eo = 0
                For UnitaImiador = 0 To Edificio.UnitàImmobiliari.Count - 1 ' totale energia dell'edificio
                    ' Unlike Q_sol_th, these sums also include the T outputs, so each unit
                    ' contributes six values to each total.
                    Edificio.out_Certificazione_2013.Q_sol_ph += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_H_2013.Qel_Phv_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_ph += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_W_2013.Qel_Phv_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_ph += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_C_2013.Qel_Phv_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_ph += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_L_2013.Qel_Phv_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_ph += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_V_2013.Qel_Phv_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_ph += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_T_2013.Qel_Phv_out_Stagionale

                    Edificio.out_Certificazione_2013.Q_sol_eo += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_H_2013.Qel_Eol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_eo += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_W_2013.Qel_Eol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_eo += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_C_2013.Qel_Eol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_eo += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_L_2013.Qel_Eol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_eo += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_V_2013.Qel_Eol_out_Stagionale
                    Edificio.out_Certificazione_2013.Q_sol_eo += Edificio.UnitàImmobiliari(UnitaImiador).outPhv_T_2013.Qel_Eol_out_Stagionale

                Next

                Edificio.out_Certificazione_2013.Q_sol_ph = Edificio.out_Certificazione_2013.Q_sol_ph / 3.6
                Edificio.out_Certificazione_2013.Q_sol_eo = Edificio.out_Certificazione_2013.Q_sol_eo / 3.6
                ' Both totals are scaled first, then the second is subtracted from the first. For
                ' example, raw sums of 72 and 18 become 20 and 5, which leaves Q_sol_ph at 15.
                Edificio.out_Certificazione_2013.Q_sol_ph = Edificio.out_Certificazione_2013.Q_sol_ph - Edificio.out_Certificazione_2013.Q_sol_eo


                For Each Zona In ZoneRiscaldate ' potenza illuminazione
                    For Each locale In Zona.collLocali
                        ' The building totals cover every room of every heated zone, with no
                        ' filtering by unit, and are added onto the current values.
                        Edificio.out_Certificazione_2013.PotIll += locale.PotenzaTotaleIlluminazioneArtificiale(Zona.Classificazione)
                        Edificio.out_Certificazione_2013.PotVent += locale.collVentilazione_Servizi.WauxTot
                    Next
                Next
                For Each Uta In Edificio.Get_UTA_Attive(StatoIMPIANTO) ' potenza ventilazione
                    ' Every active air-handling unit counts toward the building total, whatever it
                    ' serves. This differs from the per-unit loop, which checks heating and
                    ' cooling use.
                    Edificio.out_Certificazione_2013.PotVent += Uta.VentilatoreRipresa_AssEle + Uta.VentilatoreMandata_AssEle
                Next

                ' The building certificate is saved only when it has a non-empty GUID, so the
                ' totals above are otherwise kept only in memory.
                If Not Edificio.out_Certificazione_2013.GUID_Certificazione = "" Then Edificio.out_Certificazione_2013.SalvaXML()

        End Select

        ' The three envelope results are dropped on every path. They stay Nothing on passes that
        ' never loaded them.
        istanzaINVOLUCRO_MIG = Nothing
        istanzaINVOLUCRO_STD = Nothing
        istanzaINVOLUCRO_TAIL = Nothing
    End Sub
#End Region


    ' The GUID under which the UNI/TS 11300 run saves its envelope results (CalcoloINVOLUCRO creates
    ' clInvolucro_2017 with an empty GUID, and clInvolucro_2017 saves under its own GUID).
    Private Const strUNI11300 As String = ""

End Class
