' Collects the final certification results for heating and the other services, either once on the
' building's own record or once per property unit, and then adds up the ventilation, lighting and
' transport needs and writes them to a text report. The per-service routines run in a fixed order:
' envelope, heating, hot water, then cooling, lighting, ventilation and transport, each only when
' the project has that service. In Legge90_STATO_DI_FATTO mode, two envelope results are loaded
' from XML, the actual one and the reference one, and passed to the limit-value routine. After
' that the run ends in one of three ways: Turin keeps values aside, Trento keeps values aside
' after the CO2 step, and every other case saves the data. Every method uses On Error Resume Next,
' so a statement that fails is skipped and the later steps still run on whatever values exist.
Option Strict Off
Option Explicit On

Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300


#Region "H - Builddin Mode"

    ''' <summary>
    ''' Fills the building-level record Edificio.out_Certificazione_2013 and passes an empty unit
    ''' name to every routine.
    ''' </summary>
    Private Sub Epix5_Certificazione_H_Centralizzato()
        On Error Resume Next

        ' Envelope, heating and hot water are always computed, and in this order, before the
        ' optional services.
        Epix5_Involucro_ValoriFinali(Edificio.out_Certificazione_2013, "", True)

        Epix5_H_ValoriFinali(Edificio.out_Certificazione_2013, "", True)


        Epix5_W_ValoriFinali(Edificio.out_Certificazione_2013, "", True)

        ' The HoImpianto flag is written even when the service is absent, so the record always
        ' states whether cooling was computed.
        Edificio.out_Certificazione_2013.HoImpianto_C = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Epix5_C_ValoriFinali(Edificio.out_Certificazione_2013, "", True)
        End If

        Edificio.out_Certificazione_2013.HoImpianto_L = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
        If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            Epix5_L_ValoriFinali(Edificio.out_Certificazione_2013, "", True)
        End If

        Edificio.out_Certificazione_2013.HoImpianto_V = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
        If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
            Epix5_V_ValoriFinali(Edificio.out_Certificazione_2013, "", True)
        End If

        Edificio.out_Certificazione_2013.HoImpianto_T = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
        If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            Epix5_T_ValoriFinali(Edificio.out_Certificazione_2013, "", True)
        End If

        'se non sono in certif. mi basta quello che ho ottenuto finora per l'involucro
        If CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
            'carico lo scenario
            Dim calcoloInvolucro_Scenario As New clSalvataggio_Involucro_2013(E_QUANTO_CALCOLO.Tutto, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, Edificio, Me.progettoCorrente, Me.folderTemp, Edificio.out_Certificazione_2013.GUID_Certificazione, Me.StoCalcolandoScenario_Migliorato, Me.StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            ' Both envelope loaders take the same arguments except EFFETTIVO against RIFERIMENTO,
            ' and both must be loaded before the limit routine compares them.
            calcoloInvolucro_Scenario.CaricaDaXML()

            'carico l'edificio
            Dim calcoloInvolucro_Edificio As New clSalvataggio_Involucro_2013(E_QUANTO_CALCOLO.Tutto, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, Edificio, Me.progettoCorrente, Me.folderTemp, Edificio.out_Certificazione_2013.GUID_Certificazione, Me.StoCalcolandoScenario_Migliorato, Me.StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
            calcoloInvolucro_Edificio.CaricaDaXML()

            Epix5_ValoriFinaliLimite_CERTIFICAZIONE_Legge90(Edificio.out_Certificazione_2013, calcoloInvolucro_Edificio, calcoloInvolucro_Scenario, "")
        End If

        ' Under Turin the values are only kept aside; the CO2 step and the save are both skipped.
        If Me.StoCalcolandoConComuneTORINO Then
            Epix5_MettiDaParteValoriTORINO(Edificio.out_Certificazione_2013, "")
        Else
            Epix5_CO2_EttariBosco(Edificio.out_Certificazione_2013, "")

            ' Trento keeps its values aside in place of the normal save.
            If Me.StoCalcolandoConComuneTRENTO Then
                Epix5_MettiDaParteValoriTRENTO()
            Else
                Epix5_Certificazione_SalvataggioDati()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Per-unit version: the two envelope results are loaded once, with an empty certification
    ''' GUID, and every unit in the loop shares them.
    ''' </summary>
    Private Sub Epix5_Certificazione_H_Autonomo()
        On Error Resume Next

        'carico lo scenario
        Dim calcoloInvolucro_Scenario As New clSalvataggio_Involucro_2013(E_QUANTO_CALCOLO.Tutto, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, E_COME_CALCOLO_INVOLUCRO.EFFETTIVO, Edificio, Me.progettoCorrente, Me.folderTemp, "", Me.StoCalcolandoScenario_Migliorato, Me.StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        calcoloInvolucro_Scenario.CaricaDaXML()

        'carico l'edificio
        Dim calcoloInvolucro_Edificio As New clSalvataggio_Involucro_2013(E_QUANTO_CALCOLO.Tutto, E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO, Edificio, Me.progettoCorrente, Me.folderTemp, "", Me.StoCalcolandoScenario_Migliorato, Me.StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)
        calcoloInvolucro_Edificio.CaricaDaXML()

        ' Each unit's own out_Certificazione_2013 receives the same sequence of routines as the
        ' building does in the centralised case, tagged with the unit name.
        For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari
            Epix5_Involucro_ValoriFinali(UI.out_Certificazione_2013, UI.Nome, True)

            Epix5_H_ValoriFinali(UI.out_Certificazione_2013, UI.Nome, True)


            Epix5_W_ValoriFinali(UI.out_Certificazione_2013, UI.Nome, True)

            UI.out_Certificazione_2013.HoImpianto_C = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
            If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                Epix5_C_ValoriFinali(UI.out_Certificazione_2013, UI.Nome, True)
            End If

            UI.out_Certificazione_2013.HoImpianto_L = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
            If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                Epix5_L_ValoriFinali(UI.out_Certificazione_2013, UI.Nome, True)
            End If

            UI.out_Certificazione_2013.HoImpianto_V = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
            If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                Epix5_V_ValoriFinali(UI.out_Certificazione_2013, UI.Nome, True)
            End If

            UI.out_Certificazione_2013.HoImpianto_T = Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
            If Not Me.progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                Epix5_T_ValoriFinali(UI.out_Certificazione_2013, UI.Nome, True)
            End If

            'se non sono in certif. mi basta quello che ho ottenuto finora per l'involucro
            If CosaCalcolo <> E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                Continue For
            End If

            Epix5_ValoriFinaliLimite_CERTIFICAZIONE_Legge90(UI.out_Certificazione_2013, calcoloInvolucro_Edificio, calcoloInvolucro_Scenario, UI.Nome)
        Next

        ' Turin values are kept aside in a separate pass, after every unit has its final values.
        If Me.StoCalcolandoConComuneTORINO Then
            For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari
                Epix5_MettiDaParteValoriTORINO(UI.out_Certificazione_2013, UI.Nome)
            Next
        End If

        ' Under Turin nothing below runs: no CO2, no images, no save.
        If StoCalcolandoConComuneTORINO Then Exit Sub

        'CALCOLO LA CO2 E METTO DA PARTE I VALORI DI CALCOLO
        Dim iAvanzamento As Integer = 25
        For Each UI As Archivi.Edificio.UnitàImmobiliare In Me.Edificio.UnitàImmobiliari
            Epix5_CO2_EttariBosco(UI.out_Certificazione_2013, UI.Nome)

            Dim Fh_i As Double
            Dim Fw_i As Double
            Dim Fc_i As Double

            ' Each factor is this unit's share of the building-wide envelope need. For example, a
            ' unit Qhnd of 1200 against a building value of 4800 gives Fh_i = 0.25.
            Fh_i = UI.out_Certificazione_2013.Qhnd / Me.istanzaINVOLUCRO.outINV_H(CosaCalcolo)
            Fw_i = UI.out_Certificazione_2013.Qhw / Me.istanzaINVOLUCRO.outINV_W.Qh_w_sc
            Fc_i = UI.out_Certificazione_2013.Qcnd / Me.istanzaINVOLUCRO.outINV_C(CosaCalcolo)

            ' A zero need divided by a zero building value gives NaN, which is set to 0 so that
            ' the solar sums below stay numeric.
            If Double.IsNaN(Fh_i) Then Fh_i = 0
            If Double.IsNaN(Fw_i) Then Fw_i = 0
            If Double.IsNaN(Fc_i) Then Fc_i = 0

            ' Adds the seasonal photovoltaic output of all six services H, W, C, L, V and T, then
            ' divides by 3.6. For example, a total of 360 becomes 100.
            UI.out_Certificazione_2013.Q_sol_ph = UI.outPhv_H_2013.Qel_Phv_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_ph += UI.outPhv_W_2013.Qel_Phv_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_ph += UI.outPhv_C_2013.Qel_Phv_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_ph += UI.outPhv_L_2013.Qel_Phv_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_ph += UI.outPhv_V_2013.Qel_Phv_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_ph += UI.outPhv_T_2013.Qel_Phv_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_ph /= 3.6

            ' Wind output is summed over the same six services and scaled the same way.
            UI.out_Certificazione_2013.Q_sol_eo = UI.outPhv_H_2013.Qel_Eol_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_eo += UI.outPhv_W_2013.Qel_Eol_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_eo += UI.outPhv_C_2013.Qel_Eol_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_eo += UI.outPhv_L_2013.Qel_Eol_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_eo += UI.outPhv_V_2013.Qel_Eol_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_eo += UI.outPhv_T_2013.Qel_Eol_out_Stagionale
            UI.out_Certificazione_2013.Q_sol_eo /= 3.6

            ' Subtracts the scaled wind total from the scaled photovoltaic total. For example, 100
            ' minus 20 leaves Q_sol_ph = 80.
            UI.out_Certificazione_2013.Q_sol_ph -= UI.out_Certificazione_2013.Q_sol_eo

            ' With centralised hot water, thermal solar comes from the building-level
            ' calculations. Only H, W and C are scaled by this unit's share; L and V are added
            ' whole, and T is not included. For example, a building H of 400 with Fh_i = 0.25
            ' contributes 100 before the division by 3.6.
            If Me.Edificio.CENTRALIZZATO_ACS Then
                UI.out_Certificazione_2013.Q_sol_th = Me.Edificio.out_UnitaCalcoloH_2013.Q_sol_out_Stagionale * Fh_i
                UI.out_Certificazione_2013.Q_sol_th += Me.Edificio.out_UnitaCalcoloW_2013.Q_sol_out_Stagionale * Fw_i
                UI.out_Certificazione_2013.Q_sol_th += Me.Edificio.out_UnitaCalcoloC_2013.Q_sol_out_Stagionale * Fc_i
                UI.out_Certificazione_2013.Q_sol_th += Me.Edificio.out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                UI.out_Certificazione_2013.Q_sol_th += Me.Edificio.out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                UI.out_Certificazione_2013.Q_sol_th /= 3.6
            Else
                UI.out_Certificazione_2013.Q_sol_th = UI.out_UnitaCalcoloH_2013.Q_sol_out_Stagionale
                UI.out_Certificazione_2013.Q_sol_th += UI.out_UnitaCalcoloW_2013.Q_sol_out_Stagionale
                UI.out_Certificazione_2013.Q_sol_th += UI.out_UnitaCalcoloC_2013.Q_sol_out_Stagionale
                UI.out_Certificazione_2013.Q_sol_th += UI.out_UnitaCalcoloL_2013.Q_sol_out_Stagionale
                UI.out_Certificazione_2013.Q_sol_th += UI.out_UnitaCalcoloV_2013.Q_sol_out_Stagionale
                UI.out_Certificazione_2013.Q_sol_th /= 3.6
            End If

            ' Images are produced per unit only in Legge90_STATO_DI_FATTO mode.
            If Me.CosaCalcolo = E_COSA_CALCOLO.Legge90_STATO_DI_FATTO Then
                Epix5_Certificazione_Immagini_Legge90(UI.out_Certificazione_2013, UI.Nome)
            End If

            iAvanzamento -= 1
            If iAvanzamento = 0 Then
                iAvanzamento = 25
            End If
        Next

        ' Runs once, after all units: either Trento keeps its values aside or the data for every
        ' unit are saved together.
        If Me.StoCalcolandoConComuneTRENTO Then
            Epix5_MettiDaParteValoriTRENTO()
        Else
            Epix5_Certificazione_SalvataggioDati()

        End If

    End Sub

#End Region
    ''' <summary>
    ''' Builds the building totals of Qvnd, Qlnd and Qtnd from the units and writes a text report
    ''' under the name Certificazione_Sommatoria_VLT.
    ''' </summary>
    Private Sub Epix8_Certificazione_Sommatoria_VLT()
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_valori_relativi_alla_c1)
        Dim st As New System.Text.StringBuilder
        With Edificio.out_Certificazione_2013
            For Each UI In Edificio.UnitàImmobiliari
                ' The per-unit call must come first, because it is what sets this unit's values
                ' that are then added. The building totals are added to and never reset here.
                st.AppendLine(Epix8_Certificazione_Sommatoria_VLT_UI(UI))
                .Qvnd += UI.out_Certificazione_2013.Qvnd
                .Qlnd += UI.out_Certificazione_2013.Qlnd
                .Qtnd += UI.out_Certificazione_2013.Qtnd
            Next

            st.AppendLine("Intero edificio:")
            st.Append("Qvnd: ") : st.AppendLine(.Qvnd)
            st.Append("Qlnd: ") : st.AppendLine(.Qlnd)
            st.Append("Qtnd: ") : st.AppendLine(.Qtnd)

        End With

        swrScriviTXT("Certificazione_Sommatoria_VLT", st.ToString)
        st.Clear() : st = Nothing

    End Sub
    ''' <summary>
    ''' Sets Qvnd from the gross ventilation photovoltaic value, but adds to Qlnd and Qtnd, so those
    ''' two grow on top of whatever the unit record already held. Returns that unit's block of the
    ''' report.
    ''' </summary>
    Private Function Epix8_Certificazione_Sommatoria_VLT_UI(ByRef UI As Archivi.Edificio.UnitàImmobiliare) As String
        On Error Resume Next

        Dim st As New System.Text.StringBuilder

        st.Append("Unità immobiliare: ") : st.AppendLine(UI.Nome)

        With UI.out_Certificazione_2013
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then
                .Qvnd = UI.outPhv_V_2013.Qel_AlLordo_Phv_Stagionale
            End If

            ' The zone loop runs only when lighting or transport is present; each service is then
            ' checked again inside the loop.
            If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                For Each ZONA As Archivi.Edificio.clZonaRiscaldata_11300 In Me.ZoneRiscaldate.Get_Zone_DiUI(UI.GUID)
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
                        ' The zone's external lighting plus each room's internal lighting. For
                        ' example, 50 + 10 + 15 adds 75 to Qlnd.
                        Dim Qill_Stagionale As Double = ZONA.outILL.Qill_est_m_Stagionale
                        For Each loc As Archivi.Edificio.clLocale_11300 In ZONA.collLocali
                            Qill_Stagionale += loc.outILL.Qill_int_Stagionale
                        Next

                        .Qlnd += Qill_Stagionale
                    End If

                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
                        .Qtnd += ZONA.outTRA.QTrasp_Stagionale
                    End If
                Next
            End If


            st.Append("Qvnd: ") : st.AppendLine(.Qvnd)
            st.Append("Qlnd: ") : st.AppendLine(.Qlnd)
            st.Append("Qtnd: ") : st.AppendLine(.Qtnd)
            ' An empty line separates the units' blocks in the report.
            st.AppendLine(String.Empty)

        End With

        Return st.ToString

    End Function

End Class
