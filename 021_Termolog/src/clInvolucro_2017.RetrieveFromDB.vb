' Checks the monthly heating and cooling results of each climatized zone and turns out-of-range
' values into problem records. It also starts background loads from the database of climatized
' zones, non-climatized zones with solar greenhouses, and neighbouring buildings.
' RetrieveFromDB_Thread launches three worker threads, each on its own SqlCe connection. Each
' worker builds one collection field, reports a load error into the shared gestioneProblematiche
' list and then sets its *_Recuperate_Thread flag to True, so other code can wait on those three
' flags. INVOLUCRO_GestioneProblematiche reads the outINV results of the zones in
' ZoneRiscaldate_INV, the collection the zone worker creates, and every method here runs under On
' Error Resume Next.
Imports Termolog.Strumenti.clErrori11300
Imports Termolog.Strumenti.Utility
Imports System.Data.SqlServerCe
Imports Termolog.Archivi.Edificio
Imports Termolog.Strumenti
Imports System.Windows.Forms
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio.clPonteTermico2020
Imports Termolog.ArchiviUI
Imports TXTextControl
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Grid.Windows
Imports Syncfusion.Windows.Forms.Tools
Imports Termolog.Archivi.Edificio.clPonteTermico

Partial Public Class clInvolucro_2017
    Inherits clInvolucro


    ''' <summary>
    ''' Validates, zone by zone, the envelope results in each zone's outINV and its monthly heating
    ''' (risultatiH) and cooling (risultatiC) arrays. Each quantity has one Boolean flag that turns
    ''' True if any checked month is negative, NaN or infinite, or zero or above 1 for some
    ''' quantities. After the month loop each raised flag adds one clErrore, so a value that is bad
    ''' in five months still gives a single message for that zone.
    ''' </summary>
    Private Sub INVOLUCRO_GestioneProblematiche()

        ' A statement that throws here does not stop the scan; execution goes on with the
        ' following statement, so the remaining checks and zones are still processed.
        On Error Resume Next

        For Each ZonaR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV

            ' The flags are declared inside the zone loop, so they start False for every zone and
            ' problems of one zone never carry into the next zone's messages.
            Dim errHG As Boolean = False
            Dim errHtia As Boolean = False
            Dim errHu_RISC As Boolean = False
            Dim errDTETA As Boolean = False
            Dim errHD As Boolean = False
            Dim errHA As Boolean = False
            Dim errQs_e As Boolean = False
            Dim errQs_i As Boolean = False
            Dim errQhv As Boolean = False
            Dim errETAH As Boolean = False
            Dim errQH_nd As Boolean = False
            Dim errQH_tr As Boolean = False
            Dim errQi As Boolean = False
            Dim errQr As Boolean = False
            Dim erretaC As Boolean = False
            Dim errQi_RAFF As Boolean = False

            Dim errDTETA_NaN As Boolean = False
            Dim errQC_tr As Boolean = False
            Dim errQCv As Boolean = False
            Dim errQr_RAFF As Boolean = False
            Dim errQC_nd_RAFF As Boolean = False


            ' Collects the names of heating months whose temperature difference is not positive,
            ' each name followed by ", ".
            Dim errDTETA_str As String = ""

            Dim Nome As String = ZonaR.Descrizione
            Dim errHu_RAFF As Boolean = False
            Dim errHa_RAFF As Boolean = False
            Dim errHd_RAFF As Boolean = False

            Dim errQsol_e_RAFF As Boolean = False
            Dim errQsol_i_RAFF As Boolean = False

            ' True when any dispersion of any local in the zone is of type
            ' AdiabaticaAutomatizzata_11300; only then are the internal solar gains Qsol_i
            ' checked, for both heating and cooling.
            Dim ADIABATICA As Boolean = False
            Dim meseIniziale As Integer
            Dim meseFinale As Integer
            Dim o As clErrore

            For Each Loc As Archivi.Edificio.clLocale_11300 In ZonaR.collLocali
                For k As Int16 = 0 To Loc.collDispersioni.Count - 1
                    Dim Disp = Loc.collDispersioni(k)
                    If Disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.AdiabaticaAutomatizzata_11300 Then
                        ADIABATICA = True
                        ' Exit For leaves only the loop over dispersions; the other locals are
                        ' still scanned, but the flag can no longer go back to False.
                        Exit For
                    End If
                Next
            Next

            ' Zone-wide coefficients are checked once, outside the month loop: Hg, Hu_Risc_2013,
            ' Hu_Raff_2013 and Hd_Raff fail when negative, NaN or infinite.
            If ZonaR.outINV.Hg < 0.0# Then errHG = True

            If Double.IsNaN(ZonaR.outINV.Hg) Then errHG = True
            If Double.IsInfinity(ZonaR.outINV.Hg) Then errHG = True

            If ZonaR.outINV.Hu_Risc_2013 < 0.0# Then errHu_RISC = True
            If Double.IsNaN(ZonaR.outINV.Hu_Risc_2013) Then errHu_RISC = True
            If Double.IsInfinity(ZonaR.outINV.Hu_Risc_2013) Then errHu_RISC = True

            If ZonaR.outINV.Hu_Raff_2013 < 0.0# Then errHu_RAFF = True
            If Double.IsNaN(ZonaR.outINV.Hu_Raff_2013) Then errHu_RAFF = True
            If Double.IsInfinity(ZonaR.outINV.Hu_Raff_2013) Then errHu_RAFF = True


            ' Htia is checked only for NaN and infinity, so a negative value does not raise
            ' errHtia.
            If Double.IsNaN(ZonaR.outINV.Htia) Then errHtia = True
            If Double.IsInfinity(ZonaR.outINV.Htia) Then errHtia = True

            If ZonaR.outINV.Hd_Raff < 0.0# Then errHd_RAFF = True
            If Double.IsNaN(ZonaR.outINV.Hd_Raff) Then errHd_RAFF = True
            If Double.IsInfinity(ZonaR.outINV.Hd_Raff) Then errHd_RAFF = True

            ' Converts the 1-based start and end heating months to the 0-based indexes used by the
            ' month loop.
            meseIniziale = progettoCorrente.istanzaComune.MeseINIZIALE_RISC - 1
            meseFinale = progettoCorrente.istanzaComune.MeseFINALE_RISC - 1

            ' i runs over the twelve months, 0 for January to 11 for December.
            For i As Integer = 0 To 11
                If progettoCorrente.MeseRiscaldato(i) Then
                    ' Admits months at or before the end index or at or after the start index,
                    ' which covers a season that crosses the new year. With start month 10 and end
                    ' month 4, meseIniziale is 9 and meseFinale is 3, so i = 0..3 and 9..11 pass
                    ' and 4..8 are skipped. This window applies on top of the MeseRiscaldato test.
                    If (i <= meseFinale) Or (i >= meseIniziale) Then

                        If ZonaR.outINV.Hd_Risc(i) < 0.0# Then errHD = True

                        If Double.IsNaN(ZonaR.outINV.Hd_Risc(i)) Then errHD = True
                        If Double.IsInfinity(ZonaR.outINV.Hd_Risc(i)) Then errHD = True

                        ' DeltaTeta_Mensile is evaluated with the month's average outdoor
                        ' temperature. A zero or negative result appends the month's full name, in
                        ' the current culture, to errDTETA_str, so the message can list every such
                        ' month.
                        If ZonaR.DeltaTeta_Mensile(True, progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)) <= 0.0# Then
                            errDTETA = True
                            errDTETA_str = errDTETA_str & MonthName(i + 1, False) & ", "
                        End If

                        ' The same call is repeated for the NaN and infinity tests. A NaN result
                        ' fails the <= 0 comparison above, so it never reaches errDTETA_str and is
                        ' caught only here, under a separate flag that becomes a severe record.
                        If Double.IsNaN(ZonaR.DeltaTeta_Mensile(True, progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))) Then errDTETA_NaN = True
                        If Double.IsInfinity(ZonaR.DeltaTeta_Mensile(True, progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i))) Then errDTETA_NaN = True

                        If Double.IsNaN(ZonaR.outINV.Ha_risc(i)) Then errHA = True
                        If Double.IsInfinity(ZonaR.outINV.Ha_risc(i)) Then errHA = True

                        ' The energy terms below are tested only in months with heating days,
                        ' while Hd_Risc, Ha_risc and the temperature difference above are tested
                        ' in every month that passed the season filter.
                        If ZonaR.outINV.ggMeseRiscaldamento(i) > 0.0# Then

                            If ADIABATICA Then
                                If ZonaR.outINV.risultatiH.Qsol_i(i) < 0.0# Then errQs_i = True
                                If Double.IsNaN(ZonaR.outINV.risultatiH.Qsol_i(i)) Then errQs_i = True
                                If Double.IsInfinity(ZonaR.outINV.risultatiH.Qsol_i(i)) Then errQs_i = True
                            End If

                            ' Outer solar gains and ventilation losses accept zero and reject only
                            ' negative values.
                            If ZonaR.outINV.risultatiH.Qsol_e(i) < 0.0# Then errQs_e = True

                            If Double.IsNaN(ZonaR.outINV.risultatiH.Qsol_e(i)) Then errQs_e = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiH.Qsol_e(i)) Then errQs_e = True

                            If ZonaR.outINV.risultatiH.QHv_RIF(i) < 0.0# Then errQhv = True
                            If Double.IsNaN(ZonaR.outINV.risultatiH.QHv_RIF(i)) Then errQhv = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiH.QHv_RIF(i)) Then errQhv = True

                            ' The utilization factor must lie between 0 and 1 inclusive; a value
                            ' of 1.2 or -0.1 raises errETAH.
                            If ZonaR.outINV.risultatiH.etaH_gn_RIF(i) < 0.0# Then errETAH = True
                            If ZonaR.outINV.risultatiH.etaH_gn_RIF(i) > 1 Then errETAH = True

                            If Double.IsNaN(ZonaR.outINV.risultatiH.etaH_gn_RIF(i)) Then errETAH = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiH.etaH_gn_RIF(i)) Then errETAH = True

                            ' Heat need, transmission losses and internal gains use <= 0, so a
                            ' zero value in a month with heating days is also reported. Qsol_e,
                            ' QHv_RIF and Qr reject only negative values.
                            If ZonaR.outINV.risultatiH.QH_nd(i) <= 0.0# Then errQH_nd = True

                            If Double.IsNaN(ZonaR.outINV.risultatiH.QH_nd(i)) Then errQH_nd = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiH.QH_nd(i)) Then errQH_nd = True

                            If ZonaR.outINV.risultatiH.QH_tr(i) <= 0.0# Then errQH_tr = True

                            If Double.IsNaN(ZonaR.outINV.risultatiH.QH_tr(i)) Then errQH_tr = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiH.QH_tr(i)) Then errQH_tr = True

                            If ZonaR.outINV.risultatiH.Qi(i) <= 0.0# Then errQi = True
                            If Double.IsNaN(ZonaR.outINV.risultatiH.Qi(i)) Then errQi = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiH.Qi(i)) Then errQi = True

                            If ZonaR.outINV.risultatiH.Qr(i) < 0.0# Then errQr = True
                            If Double.IsNaN(ZonaR.outINV.risultatiH.Qr(i)) Then errQr = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiH.Qr(i)) Then errQr = True

                        End If
                    End If
                End If
                ' Cooling months are chosen by MeseRaffrescato alone, without the heating
                ' start/end window.
                If progettoCorrente.MeseRaffrescato(i) Then
                    If Double.IsNaN(ZonaR.outINV.Ha_raff(i)) Then errHa_RAFF = True
                    If Double.IsInfinity(ZonaR.outINV.Ha_raff(i)) Then errHa_RAFF = True

                    ' As for heating, the cooling energy terms are tested only in months with
                    ' cooling days, while Ha_raff is tested in every cooled month.
                    If ZonaR.outINV.ggMeseRaffrescamento(i) > 0.0# Then

                        If ADIABATICA Then
                            If ZonaR.outINV.risultatiC.Qsol_i(i) < 0.0# Then errQsol_i_RAFF = True
                            If Double.IsNaN(ZonaR.outINV.risultatiC.Qsol_i(i)) Then errQsol_i_RAFF = True
                            If Double.IsInfinity(ZonaR.outINV.risultatiC.Qsol_i(i)) Then errQsol_i_RAFF = True
                        End If

                        If ZonaR.outINV.risultatiC.Qsol_e(i) < 0.0# Then errQsol_e_RAFF = True

                        If Double.IsNaN(ZonaR.outINV.risultatiC.Qsol_e(i)) Then errQsol_e_RAFF = True
                        If Double.IsInfinity(ZonaR.outINV.risultatiC.Qsol_e(i)) Then errQsol_e_RAFF = True

                        ' The cooling utilization factor follows the same 0 to 1 inclusive range
                        ' rule.
                        If ZonaR.outINV.risultatiC.etaC_ls_RIF(i) < 0.0# Then erretaC = True
                        If ZonaR.outINV.risultatiC.etaC_ls_RIF(i) > 1 Then erretaC = True

                        If Double.IsNaN(ZonaR.outINV.risultatiC.etaC_ls_RIF(i)) Then erretaC = True
                        If Double.IsInfinity(ZonaR.outINV.risultatiC.etaC_ls_RIF(i)) Then erretaC = True

                        ' Cooling internal gains must be strictly positive, whereas the cooling
                        ' need QC_nd further down accepts zero and rejects only negatives.
                        If ZonaR.outINV.risultatiC.Qi(i) <= 0.0# Then errQi_RAFF = True
                        If Double.IsNaN(ZonaR.outINV.risultatiC.Qi(i)) Then errQi_RAFF = True
                        If Double.IsInfinity(ZonaR.outINV.risultatiC.Qi(i)) Then errQi_RAFF = True

                        ' QCv_RIF and QC_tr are checked only for NaN and infinity, so negative
                        ' values pass.
                        If Double.IsNaN(ZonaR.outINV.risultatiC.QCv_RIF(i)) Then errQCv = True
                        If Double.IsInfinity(ZonaR.outINV.risultatiC.QCv_RIF(i)) Then errQCv = True

                        If Double.IsNaN(ZonaR.outINV.risultatiC.QC_tr(i)) Then errQC_tr = True
                        If Double.IsInfinity(ZonaR.outINV.risultatiC.QC_tr(i)) Then errQC_tr = True

                        If ZonaR.outINV.risultatiC.Qr(i) < 0.0# Then errQr_RAFF = True
                        If Double.IsNaN(ZonaR.outINV.risultatiC.Qr(i)) Then errQr_RAFF = True
                        If Double.IsInfinity(ZonaR.outINV.risultatiC.Qr(i)) Then errQr_RAFF = True

                        If ZonaR.outINV.risultatiC.QC_nd(i) < 0.0# Then errQC_nd_RAFF = True
                        If Double.IsNaN(ZonaR.outINV.risultatiC.QC_nd(i)) Then errQC_nd_RAFF = True
                        If Double.IsInfinity(ZonaR.outINV.risultatiC.QC_nd(i)) Then errQC_nd_RAFF = True
                    End If
                End If
            Next
            ' Flags become problem records only when Programma.isLogical is True; otherwise the
            ' scan still runs but the zone adds nothing.
            If Programma.isLogical Then

                ' Every record below uses the Tecnico category and sets ErroreDiCalcolo. Grave is
                ' True for all of them except the record for a non-positive temperature
                ' difference.
                If errDTETA_NaN = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_salto_termico_per_uno_dei_m & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If

                If errDTETA = True Then
                    ' Removes the trailing ", " left by the month loop. With English month names,
                    ' "January, February, " becomes "January, February". errDTETA is set in the
                    ' same block that appends a name, so the string is at least two characters
                    ' long here.
                    errDTETA_str = errDTETA_str.Substring(0, errDTETA_str.Length - 2)
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = String.Format("Zona {0}: il salto termico per il mese di riscaldamento [{1}] è nullo o negativo", Nome, errDTETA_str)
                    ' This is the only record in the method with Grave set to False.
                    o.Grave = False
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If

                If errHD = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_coefficiente_di_scambio_ter & ZonaR.Descrizione & My.Resources._verso_esterno
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    ' FAQ suggestions are attached only to the heat exchange coefficient,
                    ' transmission loss and solar gain records.
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.COEFFICIENTE_SCAMBIO_TERMICO)
                    gestioneProblematiche.Add(o)
                End If
                If errHd_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_coefficiente_di_scambio_ter0 & ZonaR.Descrizione & My.Resources._verso_esterno
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.COEFFICIENTE_SCAMBIO_TERMICO)
                    gestioneProblematiche.Add(o)
                End If
                If errHG = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_coefficiente_di_scambio_ter1 & ZonaR.Descrizione & My.Resources._verso_terreno
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                    o = Nothing
                End If
                If errHu_RISC = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    ' The two adjacent-zone records set GoToDove to "involucro|zr|" followed by
                    ' the zone Id, and they are the only records here that carry a location. The
                    ' heating and cooling versions share the same text, so a zone with both flags
                    ' raised gets two identical messages.
                    o.Descrizione = String.Format("Zona climatizzata [{0}]: le dispersioni verso una o più zone adiacenti non sono corrette. Verifica le zone adiacenti", ZonaR.Descrizione)
                    o.GoToDove = "involucro|zr|" & ZonaR.Id.ToString
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errHu_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = String.Format("Zona climatizzata [{0}]: le dispersioni verso una o più zone adiacenti non sono corrette. Verifica le zone adiacenti", ZonaR.Descrizione)
                    o.GoToDove = "involucro|zr|" & ZonaR.Id.ToString
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errHtia = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    ' errHtia, errHA and errHa_RAFF all build their text from the same two
                    ' resources, so their messages read the same.
                    o.Descrizione = My.Resources.Il_coefficiente_di_scambio_ter4 & ZonaR.Descrizione & My.Resources._verso_ambienti_adiacenti_clim
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errHA = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_coefficiente_di_scambio_ter4 & ZonaR.Descrizione & My.Resources._verso_ambienti_adiacenti_clim
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errQH_tr = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_di_energia_dispersa_p & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.ENERGIA_DISPERSA_TRASMISSIONE)
                    gestioneProblematiche.Add(o)
                End If
                If errQhv = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_di_energia_dispersa_p0 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errQs_e = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_degli_apporti_solari_ & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.QUOTA_APPORTI_SOLARI)
                    gestioneProblematiche.Add(o)
                End If
                If errQs_i = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_degli_apporti_solari_0 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.QUOTA_APPORTI_SOLARI)
                    gestioneProblematiche.Add(o)
                End If
                If errQi = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_degli_apporti_interni & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errETAH = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_coefficiente_di_utilizzazio & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errQH_nd = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_fabbisogno_di_energia_termi & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errQr = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_di_extra_flusso_termi & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errHa_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_coefficiente_di_scambio_ter4 & ZonaR.Descrizione & My.Resources._verso_ambienti_adiacenti_clim
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If

                If errQr_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_di_extra_flusso_termi0 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If

                If errQC_tr = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_di_energia_dispersa_p1 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.ENERGIA_DISPERSA_TRASMISSIONE)
                    gestioneProblematiche.Add(o)
                End If

                If errQCv = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_di_energia_dispersa_p2 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errQsol_e_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_degli_apporti_solari_1 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.QUOTA_APPORTI_SOLARI)
                    gestioneProblematiche.Add(o)
                End If
                If errQsol_i_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_degli_apporti_solari_2 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    o.Suggerimento = GetSuggerimento_FAQ(E_SUGGERIMENTO.QUOTA_APPORTI_SOLARI)
                    gestioneProblematiche.Add(o)
                End If

                If errQi_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.La_quota_degli_apporti_interni0 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If erretaC = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_coefficiente_di_utilizzazio0 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If
                If errQC_nd_RAFF = True Then
                    o = New clErrore
                    o.Categoria = clErrore.E_CATEGORIA.Tecnico
                    o.Descrizione = My.Resources.Il_fabbisogno_di_energia_termi0 & ZonaR.Descrizione & "]."
                    o.Grave = True
                    o.ErroreDiCalcolo = True
                    gestioneProblematiche.Add(o)
                End If

            End If

            ' o is cleared before the next zone; every record already added stays referenced by
            ' gestioneProblematiche.
            o = Nothing
        Next

    End Sub


    ''' <summary>
    ''' Starts three background loads, one per collection, each on its own connection: cnnREL1 for
    ''' climatized zones, cnnREL3 for non-climatized zones and solar greenhouses, and cnnREL2 for
    ''' neighbouring buildings. The method returns as soon as the threads are started. Callers learn
    ''' that a load has finished from ZR_Recuperate_Thread, ZNON_Recuperate_Thread and
    ''' EdCONF_Recuperate_Thread.
    ''' </summary>
    Private Sub RetrieveFromDB_Thread(ByVal cnnREL1 As SqlCeConnection, ByVal cnnREL2 As SqlCeConnection, ByVal cnnREL3 As SqlCeConnection)

        On Error Resume Next

        ' The flag is reset before the new thread starts, so a waiter cannot see a True left over
        ' from a previous run while the new load is still going.
        ZR_Recuperate_Thread = False

        ' A thread from an earlier call is aborted before the field is replaced, so each loader
        ' field tracks only the latest thread.
        If ThreadZR IsNot Nothing Then
            ThreadZR.Abort()
        End If

        ' The lambda captures the connection passed in, and the worker uses that connection for
        ' its whole load.
        ThreadZR = New Threading.Thread(Sub()
                                            RetrieveFromDB_ZR_Thread(cnnREL1)
                                        End Sub)
        ThreadZR.Start()


        ZNON_Recuperate_Thread = False

        If ThreadZNON IsNot Nothing Then
            ThreadZNON.Abort()
        End If

        ThreadZNON = New Threading.Thread(Sub()
                                              RetrieveFromDB_ZNON_Thread(cnnREL3)
                                          End Sub)
        ThreadZNON.Start()

        EdCONF_Recuperate_Thread = False

        If ThreadEdCONF IsNot Nothing Then
            ThreadEdCONF.Abort()
        End If

        ThreadEdCONF = New Threading.Thread(Sub()
                                                RetrieveFromDB_EdCONF_Thread(cnnREL2)
                                            End Sub)
        ThreadEdCONF.Start()


    End Sub

    ''' <summary>
    ''' Builds ZoneRiscaldate_INV and fills it from the database, with a scope chosen by
    ''' QuantoCalcolo.
    ''' </summary>
    Private Sub RetrieveFromDB_ZR_Thread(ByVal cnnREL As SqlCeConnection)

        On Error Resume Next

        ' Passed to the load as its last argument; True only when ground-contact structures are
        ' analytical and the building's floors are automatic.
        Dim _VERIFICA_SUD As Boolean = (progettoCorrente.boolAnalitico_StruttureVersoTerreno AndAlso Edificio.PavimentiAutomatici)

        ' A new collection replaces the previous one before loading. The third constructor
        ' argument is True only while a diagnosis calculation with DIAGNOSI_Qhw is running.
        ZoneRiscaldate_INV = New Archivi.Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, (StoCalcolando_DIAGNOSI AndAlso DIAGNOSI_Qhw))
        ' Tutto and LEGGE_90 load every zone with an empty filter value, while Una_Zona_Riscaldata
        ' and Una_Unita_Immobiliare pass GUID with the ZR or UI filter. For any other
        ' QuantoCalcolo value no load is done and the collection stays as constructed.
        Select Case QuantoCalcolo
            Case ClGlobal.E_QUANTO_CALCOLO.Tutto, ClGlobal.E_QUANTO_CALCOLO.LEGGE_90
                ZoneRiscaldate_INV.RetrieveFromDB(cnnREL, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", True, True, _VERIFICA_SUD)
            Case ClGlobal.E_QUANTO_CALCOLO.Una_Zona_Riscaldata
                ZoneRiscaldate_INV.RetrieveFromDB(cnnREL, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.ZR, Edificio, GUID, True, True, _VERIFICA_SUD)
            Case ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                ZoneRiscaldate_INV.RetrieveFromDB(cnnREL, Archivi.Edificio.clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, True, True, _VERIFICA_SUD)
        End Select
        ' Strippa runs after the load, whichever branch was taken.
        ZoneRiscaldate_INV.Strippa()

        ' When mechanical ventilation is being compared, each local's ventilation services are
        ' loaded from XML in folderTemp, keyed by the local's Id and GUID_SCENARIO_2013.
        If CONFRONTA_VentilazioneMeccanica Then
            For Each ZonaR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
                For Each Loc As Archivi.Edificio.clLocale_11300 In ZonaR.collLocali
                    Loc.collVentilazione_Servizi.CaricaDaXML(folderTemp, Loc.Id, GUID_SCENARIO_2013)
                Next
            Next
        End If

        ' Because errors are resumed, a load failure only surfaces through this check. If Err
        ' holds an error number, a severe technical record quoting Err.Description is added to
        ' gestioneProblematiche, the same list written by the other two workers.
        If Err.Number <> 0 Then
            Dim oErr As New clErrore
            oErr.Categoria = clErrore.E_CATEGORIA.Tecnico
            oErr.Descrizione = String.Format("Errore durante il caricamento delle zone climatizzate: {0}", Err.Description)
            oErr.Grave = True
            oErr.ErroreDiCalcolo = True
            gestioneProblematiche.Add(oErr)
        End If

        ' Set True at the end even after an error, so the flag means the load is over, not that it
        ' succeeded.
        ZR_Recuperate_Thread = True

    End Sub

    ''' <summary>
    ''' Loads non-climatized zones and solar greenhouses into a new clCollezione_ZoneConfinanti,
    ''' using the same _VERIFICA_SUD rule as the zone loader.
    ''' </summary>
    Private Sub RetrieveFromDB_ZNON_Thread(ByVal cnnREL As SqlCeConnection)

        On Error Resume Next

        Dim _VERIFICA_SUD As Boolean = (progettoCorrente.boolAnalitico_StruttureVersoTerreno AndAlso Edificio.PavimentiAutomatici)

        ZoneNON_e_SerreSolari_INV = New Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
        ZoneNON_e_SerreSolari_INV.RetrieveFromDB_ZNR_SerreSolari(cnnREL, True, _VERIFICA_SUD)

        ' Follows the same error reporting as the zone loader, with a message naming
        ' non-climatized zones and solar greenhouses.
        If Err.Number <> 0 Then
            Dim oErr As New clErrore
            oErr.Categoria = clErrore.E_CATEGORIA.Tecnico
            oErr.Descrizione = String.Format("Errore durante il caricamento delle zone non climatizzate e delle serre solari: {0}", Err.Description)
            oErr.Grave = True
            oErr.ErroreDiCalcolo = True
            gestioneProblematiche.Add(oErr)
        End If

        ' Marks this load as finished whether or not an error was recorded.
        ZNON_Recuperate_Thread = True

    End Sub

    ''' <summary>
    ''' Loads only neighbouring buildings into a separate clCollezione_ZoneConfinanti. Unlike the
    ''' other two loaders, it computes no _VERIFICA_SUD and passes False to the load.
    ''' </summary>
    Private Sub RetrieveFromDB_EdCONF_Thread(ByVal cnnREL As SqlCeConnection)

        On Error Resume Next

        EdificiConfinanti_INV = New Archivi.Edificio.clCollezione_ZoneConfinanti(progettoCorrente, folderTemp)
        EdificiConfinanti_INV.RetrieveFromDB_SoloEdificiConfinanti(cnnREL, False)

        ' Reports a load failure as a severe technical record, as the other two workers do.
        If Err.Number <> 0 Then
            Dim oErr As New clErrore
            oErr.Categoria = clErrore.E_CATEGORIA.Tecnico
            oErr.Descrizione = String.Format("Errore durante il caricamento degli edifici confinanti: {0}", Err.Description)
            oErr.Grave = True
            oErr.ErroreDiCalcolo = True
            gestioneProblematiche.Add(oErr)
        End If

        ' Marks the neighbouring-building load as finished, regardless of errors.
        EdCONF_Recuperate_Thread = True

    End Sub


End Class
