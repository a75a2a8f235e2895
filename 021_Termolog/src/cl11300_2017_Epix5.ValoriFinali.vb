' Turns the energy quantities already stored on a certification result into its final figures. The
' figures are envelope indices and, for each of the services H, W, C, V, L and T, renewable and
' non-renewable primary-energy indices plus generation efficiencies. Each Epix5_*_ValoriFinali
' procedure follows the same path: optionally push a progress message, compute new fields of
' outCertificazione from other fields of the same object, mirror every value as a "label: value"
' line, and hand the text to swrScriviTXT under a service-specific name. The inputs they read
' (Classificazione, SNetta_H, VLordo_H, the Q*nd needs and Qp_* shares) are not set here, so they
' must be filled before these procedures run. None of the procedures reads a value another one
' writes, so they can run in any order. A separate function sums Asol_est_LUGLIO over selected
' heated zones and divides it by the net heated area.
Imports System.Text
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "Valori finali epix5"

    ''' <summary>
    ''' Returns the sum of Zona.outINV.Asol_est_LUGLIO over the selected heated zones divided by
    ''' outCertificazione.SNetta_H, or 0 when the zone list is Nothing or empty. Example: two
    ''' selected zones with 12 and 8 and SNetta_H = 100 give 20 / 100 = 0.2. The division is between
    ''' Doubles, so SNetta_H = 0 gives Infinity, or NaN when the sum is also 0, instead of raising
    ''' an error.
    ''' </summary>
    Private Function Epix5_EDIFICIO_RIFERIMENTO_CERTIFICAZIONE_ASolEst_ASupUtile(ByVal outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                                                                 ByVal risultatiDettaglio_INV_EFF_SDF As clSalvataggio_Involucro_2013,
                                                                                 Optional ByVal GUID_UI_H_Centralizzato As String = "") As Double
        'PER NOI IL DENOMINATORE E' LA AREA UTILE RISCALDATA O RAFFRESCATA, E SCEGLIAMO RISCALDATA

        On Error Resume Next


        'se i risultati sono nothing esco!!!
        If (risultatiDettaglio_INV_EFF_SDF.outINV_ZoneRiscaldate Is Nothing OrElse risultatiDettaglio_INV_EFF_SDF.outINV_ZoneRiscaldate.Count = 0) Then
            Return 0
        End If

        ' Starts at 0, so when no zone passes the selection the result is 0 for any non-zero
        ' SNetta_H.
        Dim Somma As Double = 0

        ' Selection is decided per zone with a fixed priority. An explicit GUID_UI_H_Centralizzato
        ' wins. Otherwise a building with centralised heating takes every zone. Otherwise only
        ' zones whose GUID_UI equals the certification GUID count.
        For Each Zona As Archivi.Edificio.clZonaRiscaldata_11300 In risultatiDettaglio_INV_EFF_SDF.outINV_ZoneRiscaldate
            'aggiunto parametro UI Centralizzato
            Dim cond1 As Boolean = False
            ' An empty string means no unit was passed. Any other value restricts the sum to that
            ' unit's zones even when heating is centralised, because
            ' Edificio.CENTRALIZZATO_Riscaldamento is not consulted in this branch.
            If GUID_UI_H_Centralizzato <> "" Then
                cond1 = (Zona.GUID_UI = GUID_UI_H_Centralizzato)
            Else
                If (Edificio.CENTRALIZZATO_Riscaldamento) Then
                    'Somma= somma di tutte le UI riscaldate che sono in IMP_CENTR
                    cond1 = True
                Else
                    'Vecchio algoritmo
                    cond1 = (Zona.GUID_UI = outCertificazione.GUID_Certificazione)
                End If
            End If
            ' A zone that appears twice in outINV_ZoneRiscaldate is added twice, because nothing
            ' here removes duplicates.
            If cond1 = True Then
                Somma += Zona.outINV.Asol_est_LUGLIO
            End If
        Next

        'Equazione 38  ApU * Ag
        Return Somma / outCertificazione.SNetta_H

    End Function

    ''' <summary>
    ''' Computes the envelope indices Ep_invol_H, _W, _C, _V, _L and _T from the needs Qhnd, Qhw,
    ''' Qcnd, Qvnd, Qlnd and Qtnd. Every call also receives the classification, SNetta_H, VLordo_H
    ''' and CosaCalcolo. A separate cooling figure is computed for classification, and everything is
    ''' logged to the "Involucro_ValoriFinali" text. nomeUI_Termoautonoma only changes the output
    ''' name, and aggStato = False suppresses the progress message.
    ''' </summary>
    Private Sub Epix5_Involucro_ValoriFinali(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                                Optional ByVal nomeUI_Termoautonoma As String = "",
                                                Optional ByVal aggStato As Boolean = True)

        ' A runtime error skips to the next statement. A failing calculation leaves its field
        ' holding whatever value it had before, and the remaining fields and the text are still
        ' produced.
        On Error Resume Next

        If aggStato Then
            AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_ris7)
        End If

        ' Collects one "label: value" line per quantity. The Double values reach AppendLine
        ' through VB's implicit conversion to String, which follows the current culture.
        Dim Testo As New StringBuilder

        '***INVOLUCRO***

        'Vedi def_energ_dati_zone_2011_rev.05.txt
        'Vedi def_energ_epix3_rev2_involucro.txt
        'Vedi def_energ_epix5_rev1.txt

        outCertificazione.Ep_invol_H = clInvolucro.Calcola_Ep_invol_H(CosaCalcolo,
                                                              outCertificazione.Classificazione,
                                                              outCertificazione.Qhnd,
                                                              outCertificazione.SNetta_H,
                                                              outCertificazione.VLordo_H,
                                                              True)


        ' Hot water uses the need Qhw, but like every other envelope index it receives the heating
        ' area SNetta_H and the heating volume VLordo_H, not figures specific to the service.
        outCertificazione.Ep_invol_W = clInvolucro.Calcola_Ep_invol_W(CosaCalcolo,
                                                              outCertificazione.Classificazione,
                                                              outCertificazione.Qhw,
                                                              outCertificazione.SNetta_H,
                                                              outCertificazione.VLordo_H,
                                                              True)

        ' Cooling has its own calculation routine and uses the building-wide Qcnd, unlike
        ' Epix5_C_ValoriFinali, which works from QcndZoneRaf.
        outCertificazione.Ep_invol_C = clInvolucro.Calcola_Ep_invol_C(CosaCalcolo,
                                                              outCertificazione.Classificazione,
                                                              outCertificazione.Qcnd,
                                                              outCertificazione.SNetta_H,
                                                              outCertificazione.VLordo_H,
                                                              True)


        ' V, L and T share the generic Calcola_Ep_invol; only the need quantity passed differs
        ' between the three calls.
        outCertificazione.Ep_invol_V = clInvolucro.Calcola_Ep_invol(CosaCalcolo,
                                                       outCertificazione.Classificazione,
                                                       outCertificazione.Qvnd,
                                                       outCertificazione.SNetta_H,
                                                       outCertificazione.VLordo_H,
                                                       True)


        outCertificazione.Ep_invol_L = clInvolucro.Calcola_Ep_invol(CosaCalcolo,
                                                       outCertificazione.Classificazione,
                                                       outCertificazione.Qlnd,
                                                       outCertificazione.SNetta_H,
                                                       outCertificazione.VLordo_H,
                                                       True)

        outCertificazione.Ep_invol_T = clInvolucro.Calcola_Ep_invol(CosaCalcolo,
                                                      outCertificazione.Classificazione,
                                                      outCertificazione.Qtnd,
                                                      outCertificazione.SNetta_H,
                                                      outCertificazione.VLordo_H,
                                                      True)

        ' Takes only Qcnd and SNetta_H, with no classification, volume or CosaCalcolo, so it can
        ' differ from Ep_invol_C computed from the same need.
        outCertificazione.Ep_invol_C_PerClassificazione = clInvolucro.Calcola_Epe_invol_PerClassificazione(outCertificazione.Qcnd, outCertificazione.SNetta_H)


        'SU PROPOSTA DI TOGLIERE EVENTUALE INDICE PRESTAZIONE ASIN PER CLASSE G
        'PERCHE SAREBBE ALTRIMENTI NEGATIVO
        'EP_INVOL_C_PerClassificazione può essere usato come riferimento per la classe G
        'PER L INDICE DI PRESTAZIONE CON IMPIANTI TERMICI SI CONTINUA A USARE
        'EP_INVOL_C PER LE VERIFICHE DI LEGGE E PER LO STANDARD PASSIVO

#Region "EPIX5"

        ' Lines follow the order of the calculations above, ending with the classification-only
        ' cooling figure.
        Testo.Append("Ep_invol_H: ")
        Testo.AppendLine(outCertificazione.Ep_invol_H)

        Testo.Append("Ep_invol_W: ")
        Testo.AppendLine(outCertificazione.Ep_invol_W)

        Testo.Append("Ep_invol_C: ")
        Testo.AppendLine(outCertificazione.Ep_invol_C)

        Testo.Append("Ep_invol_V: ")
        Testo.AppendLine(outCertificazione.Ep_invol_V)

        Testo.Append("Ep_invol_L: ")
        Testo.AppendLine(outCertificazione.Ep_invol_L)

        Testo.Append("Ep_invol_T: ")
        Testo.AppendLine(outCertificazione.Ep_invol_T)

        Testo.Append("Ep_invol_C_PerClassificazione: ")
        Testo.AppendLine(outCertificazione.Ep_invol_C_PerClassificazione)

#End Region

        ' The name is "Involucro_ValoriFinali" alone, or with "_" and the unit name appended, e.g.
        ' "Involucro_ValoriFinali_A1" for nomeUI_Termoautonoma = "A1", so each autonomous unit
        ' gets a distinct name.
        swrScriviTXT("Involucro_ValoriFinali" &
                     IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma),
                     Testo.ToString)

        ' The text was already passed on as a string, so clearing and dropping the builder does
        ' not affect the written output.
        Testo.Clear()
        Testo = Nothing
    End Sub

    ''' <summary>
    ''' Heating results. Records whether a heating system exists from progettoCorrente, turns
    ''' Qp_H_nren and Qp_H_ren into the indices Ep_H_nren and Ep_H_ren, and computes three
    ''' generation efficiencies against Qhnd. Qp_H_tot is read but not computed here, so it has to
    ''' be set before the call together with the other Qp_H shares.
    ''' </summary>
    Private Sub Epix5_H_ValoriFinali(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                           Optional ByVal nomeUI_Termoautonoma As String = "",
                                           Optional ByVal aggStato As Boolean = True)
        ' As in the envelope routine, an error in one step leaves that field unchanged and
        ' execution continues, so the text may show stale values rather than stopping.
        On Error Resume Next

        If aggStato Then
            AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_ris6)
        End If

        Dim Testo As New StringBuilder

        'Vedi def_energ_dati_impianto_2011_rev.09.txt
        'Vedi def_energ_epix3_rev2_riscaldamento.txt
        'Vedi def_energ_epix5_rev1.txt

        'CAMBIATO IL CONTROLLO SU QP_H_NREN = - 9 INSERENDO DELLE ECCEZIONI PER LA CATEGORIA E0 E QUAD ED ALTRE CATEGORIE SENZA IMPIANTO
        outCertificazione.HoImpianto_H = Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013

        '*** H nren ***
        outCertificazione.Ep_H_nren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_H_nren,
                                                       outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        ' Each primary-energy input is logged next to the index derived from it, so the text lets
        ' a reader check every conversion.
        Testo.Append("Qp_H_nren: ")
        Testo.AppendLine(outCertificazione.Qp_H_nren)

        Testo.Append("Ep_H_nren: ")
        Testo.AppendLine(outCertificazione.Ep_H_nren)

        '*** H ren ***
        outCertificazione.Ep_H_ren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_H_ren,
                                                      outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_H_ren: ")
        Testo.AppendLine(outCertificazione.Qp_H_ren)

        Testo.Append("Ep_H_ren: ")
        Testo.AppendLine(outCertificazione.Ep_H_ren)

        ' Qhnd is logged because it is the common need argument of the three efficiency calls
        ' below.
        Testo.Append("QHND: ")
        Testo.AppendLine(outCertificazione.Qhnd)

        ' Epix5_Calcola_Eta_g takes the need first and the primary energy second. The three calls
        ' differ only in which primary-energy share they pass.
        outCertificazione.Eta_g_H_nren = Epix5_Calcola_Eta_g(outCertificazione.Qhnd, outCertificazione.Qp_H_nren)

        outCertificazione.Eta_g_H_ren = Epix5_Calcola_Eta_g(outCertificazione.Qhnd, outCertificazione.Qp_H_ren)

        ' Computed last but written first in the text. The order of the three calls does not
        ' matter, because none of them reads another's result.
        outCertificazione.Eta_g_H_tot = Epix5_Calcola_Eta_g(outCertificazione.Qhnd, outCertificazione.Qp_H_tot)

        Testo.Append("Eta_g_H_tot: ")
        Testo.AppendLine(outCertificazione.Eta_g_H_tot)

        Testo.Append("Eta_g_H_nren: ")
        Testo.AppendLine(outCertificazione.Eta_g_H_nren)

        Testo.Append("Eta_g_H_ren: ")
        Testo.AppendLine(outCertificazione.Eta_g_H_ren)

        ' Same naming pattern as the envelope text, e.g. "H_ValoriFinali" or "H_ValoriFinali_A1".
        swrScriviTXT("H_ValoriFinali" &
                     IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma),
                     Testo.ToString)

        Testo.Clear()
        Testo = Nothing
    End Sub

    ''' <summary>
    ''' Hot-water results, built like the heating routine. HoImpianto_W comes from the hot-water
    ''' flag of progettoCorrente, and Qhw is the need used for the efficiencies. Qp_W_tot is read
    ''' without being set here.
    ''' </summary>
    Private Sub Epix5_W_ValoriFinali(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                           Optional ByVal nomeUI_Termoautonoma As String = "",
                                           Optional ByVal aggStato As Boolean = True)
        ' Errors skip to the next statement, leaving the affected field with its previous value.
        On Error Resume Next

        If aggStato Then
            AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_ris1)
        End If

        Dim Testo As New StringBuilder

        'Vedi def_energ_dati_impianto_2011_rev.09.txt
        'Vedi def_energ_epix3_rev2_riscaldamento.txt
        'Vedi def_energ_epix5_rev1.txt

        'CAMBIATO IL CONTROLLO SU QP_H_NREN = - 9 INSERENDO DELLE ECCEZIONI PER LA CATEGORIA E0 E QUAD ED ALTRE CATEGORIE SENZA IMPIANTO
        outCertificazione.HoImpianto_W = Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013

        '*** W nren ***
        outCertificazione.Ep_W_nren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_W_nren,
                                                       outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        ' Non-renewable share first, then renewable, matching the order in the heating text.
        Testo.Append("Qp_W_nren: ")
        Testo.AppendLine(outCertificazione.Qp_W_nren)

        Testo.Append("Ep_W_nren: ")
        Testo.AppendLine(outCertificazione.Ep_W_nren)

        '*** W ren ***
        outCertificazione.Ep_W_ren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_W_ren,
                                                      outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_W_ren: ")
        Testo.AppendLine(outCertificazione.Qp_W_ren)

        Testo.Append("Ep_W_ren: ")
        Testo.AppendLine(outCertificazione.Ep_W_ren)

        ' Epix5_Calcola_Eta_g_W takes its arguments in the opposite order to Epix5_Calcola_Eta_g:
        ' primary energy first, need Qhw second. Keep this order when aligning this code with the
        ' other services.
        outCertificazione.Eta_g_W_nren = Epix5_Calcola_Eta_g_W(outCertificazione.Qp_W_nren, outCertificazione.Qhw)

        outCertificazione.Eta_g_W_ren = Epix5_Calcola_Eta_g_W(outCertificazione.Qp_W_ren, outCertificazione.Qhw)

        ' The total share Qp_W_tot must already be filled, because nothing in this routine sums
        ' the renewable and non-renewable parts.
        outCertificazione.Eta_g_W_tot = Epix5_Calcola_Eta_g_W(outCertificazione.Qp_W_tot, outCertificazione.Qhw)

        Testo.Append("Eta_g_W_tot: ")
        Testo.AppendLine(outCertificazione.Eta_g_W_tot)

        Testo.Append("Eta_g_W_nren: ")
        Testo.AppendLine(outCertificazione.Eta_g_W_nren)

        Testo.Append("Eta_g_W_ren: ")
        Testo.AppendLine(outCertificazione.Eta_g_W_ren)

        ' Produces "W_ValoriFinali", optionally suffixed with "_" and the unit name.
        swrScriviTXT("W_ValoriFinali" &
                     IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma),
                     Testo.ToString)

        Testo.Clear()
        Testo = Nothing
    End Sub

    ''' <summary>
    ''' Cooling results: indices from Qp_C_nren and Qp_C_ren, and three efficiencies measured
    ''' against QcndZoneRaf. Unlike the H and W routines, no HoImpianto flag is set here.
    ''' </summary>
    Private Sub Epix5_C_ValoriFinali(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                           Optional ByVal nomeUI_Termoautonoma As String = "",
                                           Optional ByVal aggStato As Boolean = True)
        ' Errors skip to the next statement, so a failed index does not stop the efficiencies from
        ' being computed.
        On Error Resume Next

        If aggStato Then
            AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_ris2)
        End If

        Dim Testo As New StringBuilder

        'Vedi def_energ_dati_impianto_2011_rev.09.txt
        'Vedi def_energ_epix3_rev2_riscaldamento.txt
        'Vedi def_energ_epix5_rev1.txt

        '*** C nren ***
        outCertificazione.Ep_C_nren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_C_nren,
                                                       outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_C_nren: ")
        Testo.AppendLine(outCertificazione.Qp_C_nren)

        Testo.Append("Ep_C_nren: ")
        Testo.AppendLine(outCertificazione.Ep_C_nren)

        '*** C ren ***
        outCertificazione.Ep_C_ren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_C_ren,
                                                      outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_C_ren: ")
        Testo.AppendLine(outCertificazione.Qp_C_ren)

        Testo.Append("Ep_C_ren: ")
        Testo.AppendLine(outCertificazione.Ep_C_ren)


        ' The label reads QCND, but the value written is QcndZoneRaf, the same quantity used as
        ' the need in the efficiencies below.
        Testo.Append("QCND: ")
        Testo.AppendLine(outCertificazione.QcndZoneRaf)

        ' Argument order is need first, primary energy second, as for heating. The nren, tot and
        ' ren calls are independent and can be reordered.
        outCertificazione.Eta_g_C_nren = Epix5_Calcola_Eta_g(outCertificazione.QcndZoneRaf, outCertificazione.Qp_C_nren)

        outCertificazione.Eta_g_C_tot = Epix5_Calcola_Eta_g(outCertificazione.QcndZoneRaf, outCertificazione.Qp_C_tot)

        outCertificazione.Eta_g_C_ren = Epix5_Calcola_Eta_g(outCertificazione.QcndZoneRaf, outCertificazione.Qp_C_ren)

        Testo.Append("Eta_g_C_tot: ")
        Testo.AppendLine(outCertificazione.Eta_g_C_tot)

        Testo.Append("Eta_g_C_nren: ")
        Testo.AppendLine(outCertificazione.Eta_g_C_nren)

        Testo.Append("Eta_g_C_ren: ")
        Testo.AppendLine(outCertificazione.Eta_g_C_ren)

        ' Produces "C_ValoriFinali", optionally suffixed with "_" and the unit name.
        swrScriviTXT("C_ValoriFinali" &
                     IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma),
                     Testo.ToString)

        Testo.Clear()
        Testo = Nothing
    End Sub

    ''' <summary>
    ''' V results: both primary-energy indices but only the total generation efficiency, computed
    ''' from Qvnd and Qp_V_tot. No renewable or non-renewable efficiency fields are written for this
    ''' service.
    ''' </summary>
    Private Sub Epix5_V_ValoriFinali(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                           Optional ByVal nomeUI_Termoautonoma As String = "",
                                           Optional ByVal aggStato As Boolean = True)
        ' Errors skip to the next statement, leaving the affected field unchanged.
        On Error Resume Next

        If aggStato Then
            AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_ris3)
        End If

        Dim Testo As New StringBuilder

        'Vedi def_energ_dati_impianto_2011_rev.09.txt
        'Vedi def_energ_epix3_rev2_riscaldamento.txt
        'Vedi def_energ_epix5_rev1.txt

        '*** V_nren ***
        outCertificazione.Ep_V_nren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_V_nren,
                                                       outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_V_nren: ")
        Testo.AppendLine(outCertificazione.Qp_V_nren)

        Testo.Append("Ep_V_nren: ")
        Testo.AppendLine(outCertificazione.Ep_V_nren)

        '*** V_ren ***
        outCertificazione.Ep_V_ren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_V_ren,
                                                      outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_V_ren: ")
        Testo.AppendLine(outCertificazione.Qp_V_ren)

        Testo.Append("Ep_V_ren: ")
        Testo.AppendLine(outCertificazione.Ep_V_ren)

        ' Qp_V_tot is only read here, so it must already hold the total primary energy for this
        ' service before the call.
        outCertificazione.Eta_g_V_tot = Epix5_Calcola_Eta_g(outCertificazione.Qvnd, outCertificazione.Qp_V_tot)

        Testo.Append("Eta_g_V_tot: ")
        Testo.AppendLine(outCertificazione.Eta_g_V_tot)

        ' Produces "V_ValoriFinali", optionally suffixed with "_" and the unit name.
        swrScriviTXT("V_ValoriFinali" &
                     IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma),
                     Testo.ToString)

        Testo.Clear()
        Testo = Nothing
    End Sub

    ''' <summary>
    ''' L results, built like V: two indices from Qp_L_nren and Qp_L_ren and a single total
    ''' efficiency from Qlnd and Qp_L_tot.
    ''' </summary>
    Private Sub Epix5_L_ValoriFinali(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                           Optional ByVal nomeUI_Termoautonoma As String = "",
                                           Optional ByVal aggStato As Boolean = True)
        On Error Resume Next

        If aggStato Then
            AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_ris4)
        End If

        Dim Testo As New StringBuilder

        'Vedi def_energ_dati_impianto_2011_rev.09.txt
        'Vedi def_energ_epix3_rev2_riscaldamento.txt
        'Vedi def_energ_epix5_rev1.txt


        '*** L nren ***
        outCertificazione.Ep_L_nren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_L_nren,
                                                       outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_L_nren: ")
        Testo.AppendLine(outCertificazione.Qp_L_nren)

        Testo.Append("Ep_L_nren: ")
        Testo.AppendLine(outCertificazione.Ep_L_nren)

        '*** L ren ***
        outCertificazione.Ep_L_ren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_L_ren,
                                                      outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_L_ren: ")
        Testo.AppendLine(outCertificazione.Qp_L_ren)

        Testo.Append("Ep_L_ren: ")
        Testo.AppendLine(outCertificazione.Ep_L_ren)

        ' Uses Qlnd, the same need that the envelope routine passes for Ep_invol_L, so both L
        ' figures rest on one need value.
        outCertificazione.Eta_g_L_tot = Epix5_Calcola_Eta_g(outCertificazione.Qlnd, outCertificazione.Qp_L_tot)

        Testo.Append("Eta_g_L_tot: ")
        Testo.AppendLine(outCertificazione.Eta_g_L_tot)


        ' Produces "L_ValoriFinali", optionally suffixed with "_" and the unit name.
        swrScriviTXT("L_ValoriFinali" &
                     IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma),
                     Testo.ToString)

        Testo.Clear()
        Testo = Nothing
    End Sub

    ''' <summary>
    ''' T results, built like V and L: indices from Qp_T_nren and Qp_T_ren and a total efficiency
    ''' from Qtnd and Qp_T_tot. No combined EP total is produced.
    ''' </summary>
    Private Sub Epix5_T_ValoriFinali(ByRef outCertificazione As TERMOLOG.Archivi.clCertificazione_OUTPUT,
                                           Optional ByVal nomeUI_Termoautonoma As String = "",
                                           Optional ByVal aggStato As Boolean = True)
        'EPT_Tot.. non va mai calcolato crea confusione sul SOLARE TERMICO 

        ' Inoltre:
        '    Per EPH, EPW e, sulla base della circolare esplicativa, in una fase di speriementazione UNI/TS11300-4
        '    due indicatori aggiuntivi, sia in regime rinnovabile sia non rinnovabile per mettere in evidenza 
        '    quanta parte dei fabbisogni di energia è coperta dalle diverse tecnologie: pompe di calore e solare 
        '    termico.Ad esempio, se la relazione energetica mostra un edificio a bassissimo consumo di energia 
        '    elettrica, risulta estremamente importante comprendere il contributo della geotermia o dell'energia 
        '    solare e almeno capire quanta parte del PV si riferisce al fabbisogno elettrico e in particolare 
        '    all'energia elettrica degli impianti meccanici e quanto al consumo elettrico standard.

        On Error Resume Next

        ' With aggStato = False no progress message is sent; the calculations and the text are
        ' unaffected.
        If aggStato Then
            AggiornaStato(My.Resources.Calcolo_valori_relativi_ai_ris8)
        End If

        Dim Testo As New StringBuilder


        '*** T nren ***
        outCertificazione.Ep_T_nren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_T_nren,
                                                       outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_T_nren: ")
        Testo.AppendLine(outCertificazione.Qp_T_nren)

        Testo.Append("Ep_T_nren: ")
        Testo.AppendLine(outCertificazione.Ep_T_nren)

        '*** T ren ***
        outCertificazione.Ep_T_ren = Epix5_Calcola_EP(outCertificazione.Classificazione, outCertificazione.Qp_T_ren,
                                                      outCertificazione.SNetta_H, outCertificazione.VLordo_H)

        Testo.Append("Qp_T_ren: ")
        Testo.AppendLine(outCertificazione.Qp_T_ren)

        Testo.Append("Ep_T_ren: ")
        Testo.AppendLine(outCertificazione.Ep_T_ren)

        ' Qtnd is also the need passed for Ep_invol_T in the envelope routine. Qp_T_tot must be
        ' set by the caller.
        outCertificazione.Eta_g_T_tot = Epix5_Calcola_Eta_g(outCertificazione.Qtnd, outCertificazione.Qp_T_tot)

        Testo.Append("Eta_g_T_tot: ")
        Testo.AppendLine(outCertificazione.Eta_g_T_tot)

        ' Produces "T_ValoriFinali", optionally suffixed with "_" and the unit name.
        swrScriviTXT("T_ValoriFinali" &
                     IIf(nomeUI_Termoautonoma = "", "", "_" & nomeUI_Termoautonoma),
                     Testo.ToString)

        Testo.Clear()
        Testo = Nothing
    End Sub


#End Region

End Class
