' Handles the tabular method of hydronic distribution for heating, for each hydronic system
' flagged tabular. It derives one corrected efficiency from the system's design temperatures.
' Then, for each heated month, it computes the tabular loss and input need from Qd_out, which
' Epix5_H_Distribuzione_Idronica_Uscita sets. The system's Qd_in takes the tabular input only when
' its chosen method is tabular only or tabular plus detailed; otherwise Qd_in keeps the value from
' the detailed pass. Results go to three reports: corrected efficiency, losses and input need.
Imports Termolog.Archivi

Imports System.Text

Imports Termolog.Archivi.Edificio

Partial Public Class cl11300_2017
    Inherits cl11300
#Region "Epix 8"
    Private Sub Epix8_H_Distribuzione_Idronica_Tabellare()
        ' Errors skip to the next statement, so the remaining systems and the reports still
        ' complete.
        On Error Resume Next

        AggiornaStato(My.Resources.Resources.Calcolo_distribuzione_idronica1)

        Dim sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto As New StringBuilder
        Dim sbH_Distribuzione_Idronica_Tabellare_Perdite As New StringBuilder
        Dim sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema As New StringBuilder

        For Each oSistemaImpiantistico As cl_SistemaImpiantistico_H In SistemiImpiantistici_H.PerTipologia(cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.IDRONICO)

            ' Systems not flagged tabular are skipped. A system flagged both tabular and detailed
            ' goes through here and also through the detailed secondary pass.
            If Not oSistemaImpiantistico.DistribuzioneIdronica.Si_Distribuzione_Tabellare_2013 Then Continue For

            ' This is the search state for the highest mean design temperature over all active
            ' branches of the system in every zone, plus the internal temperature of the zone
            ' holding that branch. With no branches both stay 0, and DeltaT is 0.
            Dim maxTeta_mediaDES As Double = 0
            Dim TetaIntZRdiMaxTeta_mediaDES As Double = 0
            For Each ZoneRiscaldata As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                For Each ramificazione As cl_Ramificazione_H In ZoneRiscaldata.Get_Ramificazioni_H_Attive_Di_Un_SI_H(oSistemaImpiantistico.GUID, StatoIMPIANTO_H)
                    Dim thisTeta_mediaDES As Double
                    ' The mean design temperature is the average of flow and return: 70 and 50
                    ' give 60.
                    thisTeta_mediaDES = (ramificazione.Teta_f_des + ramificazione.Teta_r_des) / 2
                    ' The strict comparison keeps the first branch found on a tie. Because the
                    ' maximum starts at 0, a branch with a mean of 0 or below is never picked.
                    If maxTeta_mediaDES < thisTeta_mediaDES Then
                        maxTeta_mediaDES = thisTeta_mediaDES
                        TetaIntZRdiMaxTeta_mediaDES = ZoneRiscaldata.TempIntRiscaldamento
                    End If
                Next
            Next

            ' With a maximum mean of 60 in a zone held at 20, DeltaT is 40, which sets the
            ' correction factor C.
            Dim DeltaT As Double = maxTeta_mediaDES - TetaIntZRdiMaxTeta_mediaDES

            Dim fattoreC_EtaDCorretto As Double = clFunzioni_11300.function_FattoreCorrezioneC_EtaDCorretto_2013(DeltaT)
            ' The loss share 1 − EtaD is scaled by C: EtaD 0.95 with C 0.8 gives 1 − 0.05 × 0.8 =
            ' 0.96. It is computed once per system and used for every month below.
            oSistemaImpiantistico.outDISIdro.EtaDcorretto_H = 1 - (1 - oSistemaImpiantistico.DistribuzioneIdronica.EtaD) * fattoreC_EtaDCorretto

            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.Append("Sistema impiantistico: ")
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.AppendLine(oSistemaImpiantistico.Nome)
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.Append("Teta media,des Max delle sue ramificazioni: ")
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.AppendLine(maxTeta_mediaDES)
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.Append("Teta interna della ZR a cui appartiene la ramificazione con Teta media,des Max: ")
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.AppendLine(TetaIntZRdiMaxTeta_mediaDES)
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.Append("DeltaT utilizzata per il calcolo di Eta D corretto: ")
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.AppendLine(DeltaT)
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.Append("Fattore di correzione C: ")
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.AppendLine(fattoreC_EtaDCorretto)
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.Append("EtaD corretto: ")
            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.AppendLine(oSistemaImpiantistico.outDISIdro.EtaDcorretto_H)

            sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.AppendLine(String.Empty)

            sbH_Distribuzione_Idronica_Tabellare_Perdite.Append("Sistema impiantistico: ")
            sbH_Distribuzione_Idronica_Tabellare_Perdite.AppendLine(oSistemaImpiantistico.Nome)
            sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.Append("Sistema impiantistico: ")
            sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(oSistemaImpiantistico.Nome)

            For index = 0 To 11

                If progettoCorrente.MeseRiscaldato(index) Then

                    sbH_Distribuzione_Idronica_Tabellare_Perdite.Append("Mese: ")
                    sbH_Distribuzione_Idronica_Tabellare_Perdite.AppendLine(MonthName(index + 1, False))

                    ' The loss is the output scaled by (1 − η) / η: Qd_out 1000 with η 0.96 gives
                    ' 1000 × 0.04 / 0.96 ≈ 41.7.
                    oSistemaImpiantistico.outDISIdro.Ql_d_Tab(index) = oSistemaImpiantistico.outDISIdro.Qd_out(index) * ((1 - oSistemaImpiantistico.outDISIdro.EtaDcorretto_H) / oSistemaImpiantistico.outDISIdro.EtaDcorretto_H)
                    sbH_Distribuzione_Idronica_Tabellare_Perdite.Append("Ql d Tabellare: ")
                    sbH_Distribuzione_Idronica_Tabellare_Perdite.AppendLine(oSistemaImpiantistico.outDISIdro.Ql_d_Tab(index))

                    sbH_Distribuzione_Idronica_Tabellare_Perdite.AppendLine(String.Empty)


                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.Append("Mese: ")
                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(MonthName(index + 1, False))

                    ' Adding the loss back gives Qd_out / η: 1000 + 41.7 = 1041.7.
                    oSistemaImpiantistico.outDISIdro.Qd_in_Tab(index) = oSistemaImpiantistico.outDISIdro.Qd_out(index) + oSistemaImpiantistico.outDISIdro.Ql_d_Tab(index)

                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.Append("Qd_out: ")
                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(oSistemaImpiantistico.outDISIdro.Qd_out(index))

                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.Append("Ql_d Tabellare: ")
                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(oSistemaImpiantistico.outDISIdro.Ql_d_Tab(index))

                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.Append("Qd in Tabellare: ")
                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(oSistemaImpiantistico.outDISIdro.Qd_in_Tab(index))

                    ' Only a method of Solo_Tabellare or Tabellare_piu_Dettagliata copies the
                    ' tabular result into Qd_in. For a detailed-only system Qd_in_Tab is still
                    ' logged, but Qd_in keeps the value from
                    ' Epix8_H_Distribuzione_Idronica_Secondaria.
                    If oSistemaImpiantistico.DistribuzioneIdronica.QualeDistribuzione(ClGlobal.E_SERVIZIO.H, progettoCorrente) = cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare Or oSistemaImpiantistico.DistribuzioneIdronica.QualeDistribuzione(ClGlobal.E_SERVIZIO.H, progettoCorrente) = cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Tabellare_piu_Dettagliata Then
                        oSistemaImpiantistico.outDISIdro.Qd_in(index) = oSistemaImpiantistico.outDISIdro.Qd_in_Tab(index)

                        sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.Append("Distribuzione SOLO TABELLARE, Qd in: ")
                        sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(oSistemaImpiantistico.outDISIdro.Qd_in(index))

                    End If

                    '------------------------------------------------------------------------------------------------------------------------------------------------------------

                    sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)

                End If
            Next
            sbH_Distribuzione_Idronica_Tabellare_Perdite.AppendLine(String.Empty)
            sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.AppendLine(String.Empty)
        Next

        ' Each report is written under its own name before its buffer is cleared and released.
        swrScriviTXT("H_Distribuzione_Idronica_Tabellare_EtaDCorretto", sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.ToString)
        sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto.Clear()
        sbH_Distribuzione_Idronica_Tabellare_EtaDCorretto = Nothing

        swrScriviTXT("H_Distribuzione_Idronica_Tabellare_Perdite", sbH_Distribuzione_Idronica_Tabellare_Perdite.ToString)
        sbH_Distribuzione_Idronica_Tabellare_Perdite.Clear()
        sbH_Distribuzione_Idronica_Tabellare_Perdite = Nothing

        swrScriviTXT("H_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema", sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.ToString)
        sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema.Clear()
        sbH_Distribuzione_Idronica_Tabellare_Fabbisogno_Ingresso_Sistema = Nothing

    End Sub

#End Region

End Class
