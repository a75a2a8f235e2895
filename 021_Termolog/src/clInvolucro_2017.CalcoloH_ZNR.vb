' Works out, for each unheated zone or solar greenhouse in ZoneNON_e_SerreSolari_INV, its heat
' transfer coefficients, reduction factor Btr_x, combined coefficient Hu and monthly temperatures.
' It then adds each heated zone's share of Hu into that heated zone. The Hiu and Hviu figures are
' not computed here: they are summed from the per-zone entries that each heated zone already holds
' in coll_OUT_INV_PerOgni_ZNR_SerraSolare, so those entries must be filled before this runs. Every
' step is also written to a text trace through swrScriviTXT. INVOLUCRO_Calcolo_H_finali then runs
' the per-zone final calculation for every heated zone.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Logical
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.CondottaRete
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Progetto.clProgetto
Imports TERMOLOG.Archivi.RE.Classi
Imports TERMOLOG.Strumenti

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

    ''' <summary>
    ''' Walks the zones in a fixed order for each unheated zone: sum coefficients, compute Htue,
    ''' Hvue and Hue (analytic only), then Btr_x, then Hu, then push Hu shares to heated zones, then
    ''' monthly temperatures. Later steps read values written by earlier ones, so the order cannot
    ''' be changed. The heated-zone Hu totals and the zone outputs are accumulated with +=, so
    ''' calling this twice without resetting them adds the figures twice.
    ''' </summary>
    Private Sub INVOLUCRO_Calcolo_H_Btrx_ZoneNonRiscaldate_SerreSolari()

        ' Any runtime error skips only the failing statement, for example a Nothing from
        ' FindByID_ZNR or a missing window key, and the remaining values are still computed from
        ' whatever is already stored.
        On Error Resume Next

        Dim sb As New StringBuilder()

        sb.Append("Capacità termica per m³/h: ")
        ' Option Strict Off lets the numeric result pass to AppendLine, which converts it to text
        ' with the current culture; the same applies to every numeric AppendLine below.
        sb.AppendLine(function_CapacitaTermicaAria_per_m3h())
        sb.AppendLine(String.Empty)

        For Each zn As clZonaConfinante In ZoneNON_e_SerreSolari_INV

            If zn.EUnaSerraSolare Then
                sb.Append("SERRA SOLARE: ")
                sb.AppendLine(zn.Descrizione)
            Else
                sb.Append("ZONA NON RISCALDATA: ")
                sb.AppendLine(zn.Descrizione)
            End If

            Dim outNr As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare

            Dim analitico As Boolean

            ' Solar greenhouses are always computed analytically. Other unheated zones follow the
            ' project-wide choice, and when that choice is off they use the user-entered
            ' Btr_x_input instead.
            If zn.EUnaSerraSolare Then
                analitico = True
            Else
                analitico = progettoCorrente.boolAnalitico_ZoneConfinanti
            End If

            If analitico Then
                sb.AppendLine("-Calcolo analitico-")
                sb.AppendLine(String.Empty)
            End If

            For Each zr As clZonaRiscaldata_11300 In ZoneRiscaldate_INV

                ' Fetches this heated zone's own share for the unheated zone, found by its Id; the
                ' share is added to the zone totals just below.
                outNr = zr.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(zn.Id)

                ' The totals are the sum of the shares over all heated zones. For example, two
                ' heated zones with Htiu 4 and 6 give an Htiu of 10 for this unheated zone.
                With zn.outINV_ZNR_Serra
                    .Htiu += outNr.Htiu
                    .Hviu_Risc_2013 += outNr.Hviu_Risc_2013
                    .Hviu_Raff_2013 += outNr.Hviu_Raff_2013
                    .Hiu_Risc_2013 += outNr.Hiu_Risc_2013
                    .Hiu_Raff_2013 += outNr.Hiu_Raff_2013
                End With

            Next

            sb.Append("Htiu: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Htiu)
            sb.Append("Hviu,Risc: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hviu_Risc_2013)
            sb.Append("Hviu,Raff: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hviu_Raff_2013)
            sb.Append("Hiu,Risc: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hiu_Risc_2013)
            sb.Append("Hiu,Raff: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hiu_Raff_2013)

            sb.AppendLine(String.Empty)

            If analitico Then

                Dim dispersione As clDispersione_11300

                ' Htue is built only from this zone's own dispersions; with no collection, Htue
                ' keeps its previous value.
                If Not zn.collDispersioni Is Nothing Then

                    ' The Int16 counter limits the loop to 32767 dispersions before it overflows.
                    For i As Int16 = 0 To zn.collDispersioni.Count - 1

                        dispersione = zn.collDispersioni(i)

                        If dispersione.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.finestra Then

                            ' In the improved scenario, a window's U is replaced by the value
                            ' stored in dict_FINESTRE for its IDStruttura, so Htue reflects the
                            ' improved window.
                            If StoCalcolandoScenario_Migliorato Then
                                dispersione.U = dict_FINESTRE(dispersione.IDStruttura).U
                            End If

                        End If

                        ' Verso is matched case-insensitively against the enum names. Every listed
                        ' direction except "altro" multiplies Hix(U) by the Btrg factor, and
                        ' "altro" uses the MaggiorazionePT factor. A direction not listed leaves
                        ' OutINV.Htue at its previous value, and that value is still added to the
                        ' zone total.
                        Select Case dispersione.Verso.ToLower

                            Case VERSO_DaEnumAStringa(E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_Btrg(progettoCorrente)

                            Case VERSO_DaEnumAStringa(E_VERSO.terreno).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_Btrg(progettoCorrente)

                            Case VERSO_DaEnumAStringa(E_VERSO.TERRENO).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_Btrg(progettoCorrente)

                            Case VERSO_DaEnumAStringa(E_VERSO.LOCALE_INTERNO_ALLA_ZONA).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_Btrg(progettoCorrente)

                            Case VERSO_DaEnumAStringa(E_VERSO.scala_condominiale).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_Btrg(progettoCorrente)

                            Case VERSO_DaEnumAStringa(E_VERSO.SCALA_CONDOMINIALE).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_Btrg(progettoCorrente)

                            Case VERSO_DaEnumAStringa(E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_Btrg(progettoCorrente)


                            'INSERITA LA MAGGIORAZIONE PT -----------------------------------------------
                            Case VERSO_DaEnumAStringa(E_VERSO.altro).ToLower
                                dispersione.OutINV.Htue = dispersione.Hix(dispersione.U) * dispersione.cambiaU_per_MaggiorazionePT(progettoCorrente)

                        End Select

                        'le verso ZONE NON RISCALDATE / SS  only (including pareti divisorie)
                        zn.outINV_ZNR_Serra.Htue += dispersione.OutINV.Htue


                    Next

                End If

                sb.Append("Htue: ")
                sb.AppendLine(zn.outINV_ZNR_Serra.Htue)

                ' Each flag becomes true if any heated zone, for that service, has direct or
                ' indirect flows involving this unheated zone and is in ventilation case B.
                Dim isPortateIndiretteRiscaldamento_BIS As Boolean = False
                Dim isPortateIndiretteRAFFRESCAMENTO_BIS As Boolean = False

                For Each zr As clZonaRiscaldata_11300 In ZoneRiscaldate_INV

                    'SERVIZIO RISCALDAMENTO IN CUI LA ZONA NON RISCALDATA / SS HA PORTATE INDIRETTE
                    If zr.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, zn.Id) OrElse
                        zr.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, zn.Id) Then

                        If zr.Ventilazione2013_Caso_A_B_C_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RISCALDAMENTO, zn.Id) = clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.B Then
                            isPortateIndiretteRiscaldamento_BIS = True
                        End If

                    End If

                    'SERVIZIO RAFFRESCAMENTO IN CUI LA ZONA NON RISCALDATA / SS HA PORTATE INDIRETTE
                    If zr.Ventilazione2013_Servizio_HaPortateIndirette_VersoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, zn.Id) OrElse
                        zr.Ventilazione2013_Servizio_HaPortateDirette_AttraversoQuestaZNR_SerraSolare(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, zn.Id) Then

                        If zr.Ventilazione2013_Caso_A_B_C_Servizio(clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.RAFFRESCAMENTO, zn.Id) = clZonaRiscaldata_11300.E_CASO_VENTILAZIONE.B Then
                            isPortateIndiretteRAFFRESCAMENTO_BIS = True
                        End If

                    End If
                Next

                ' Air change rate used for the zone's own ventilation; Lombardy calculations force
                ' it to 0.5.
                Dim m As Double = zn.RicambiAria ' r_c
                If StoCalcolando_LOMBARDIA Then
                    m = 0.5
                End If

                ' When case B applies, the zone's own ventilation coefficient is set to zero for
                ' that service; otherwise Hvue = capacity per m³/h × m × net volume. For example,
                ' with m 0.5 and a volume of 200 m³, Hvue is 100 times the capacity.
                If isPortateIndiretteRiscaldamento_BIS Then
                    sb.AppendLine("E' presente nelle zone riscaldate almeno un caso B Risc che coinvolge questa ZNR/Serra")

                    zn.outINV_ZNR_Serra.Hvue_Risc_2013 = 0.0R

                Else
                    sb.AppendLine("Non sono presenti zone riscaldate che coinvolgono questa ZNR/Serra (Risc) [Portate DIRETTE o INDIRETTE]")

                    zn.outINV_ZNR_Serra.Hvue_Risc_2013 = function_CapacitaTermicaAria_per_m3h() * m * zn.VolumeNetto

                End If

                If isPortateIndiretteRAFFRESCAMENTO_BIS Then
                    sb.AppendLine("E' presente nelle zone riscaldate almeno un caso B Raff che coinvolge questa ZNR/Serra")

                    zn.outINV_ZNR_Serra.Hvue_Raff_2013 = 0.0R

                Else
                    sb.AppendLine("Non sono presenti zone riscaldate che coinvolgono questa ZNR/Serra (Raff) [Portate DIRETTE o INDIRETTE]")

                    zn.outINV_ZNR_Serra.Hvue_Raff_2013 = function_CapacitaTermicaAria_per_m3h() * m * zn.VolumeNetto

                End If

                'NORMA SEMPLIFICATA PER IL CALCOLO DELLE PERDITE PER VENTILAZIONE
                ' H = H trasmissione + H ventilazione


                zn.outINV_ZNR_Serra.Hue_Risc_2013 = zn.outINV_ZNR_Serra.Hvue_Risc_2013 + zn.outINV_ZNR_Serra.Htue
                ' Heating and cooling share the same Htue and differ only in their ventilation
                ' part.
                zn.outINV_ZNR_Serra.Hue_Raff_2013 = zn.outINV_ZNR_Serra.Hvue_Raff_2013 + zn.outINV_ZNR_Serra.Htue

            End If

            ' In non-analytic mode, Hvue and Hue are not set here, so the trace shows whatever
            ' values are already stored.
            sb.Append("Hvue, Risc: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hvue_Risc_2013)
            sb.Append("Hvue, Raff: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hvue_Raff_2013)

            sb.Append("Hue, Risc: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hue_Risc_2013)
            sb.Append("Hue, Raff: ")
            sb.AppendLine(zn.outINV_ZNR_Serra.Hue_Raff_2013)

            sb.AppendLine(String.Empty)


            ' Btr_x is assigned only for these three calculation types; any other type leaves it
            ' as already stored, and the Hu step below still uses it.
            Select Case CosaCalcolo

                Case E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, _
                     E_COSA_CALCOLO.DIAGNOSI, _
                     E_COSA_CALCOLO.STANDARD

                    If analitico Then

                        ' Btr_x = Hue / (Hiu + Hue). For example, Hiu 10 and Hue 30 give 30 / 40 =
                        ' 0.75. If both are zero, the Double division yields NaN, which the Hu
                        ' distribution and temperature steps below replace with zero.
                        zn.outINV_ZNR_Serra.Btr_x_Risc_2013 = zn.outINV_ZNR_Serra.Hue_Risc_2013 / _
                                                   (zn.outINV_ZNR_Serra.Hiu_Risc_2013 + zn.outINV_ZNR_Serra.Hue_Risc_2013)
                        zn.outINV_ZNR_Serra.Btr_x_Raff_2013 = zn.outINV_ZNR_Serra.Hue_Raff_2013 / _
                                                   (zn.outINV_ZNR_Serra.Hiu_Raff_2013 + zn.outINV_ZNR_Serra.Hue_Raff_2013)

                        ' Only a zero heating Hue is reported. The error is flagged as grave and
                        ' as a calculation error, and GoToDove points the user to this zone in the
                        ' envelope input.
                        If zn.outINV_ZNR_Serra.Hue_Risc_2013 = 0 Then
                            Dim problema_un As New clErrore
                            problema_un.Categoria = clErrore.E_CATEGORIA.ERRORE
                            problema_un.Descrizione = String.Format("[{0}]: mancano le strutture disperdenti verso l'esterno", zn.Descrizione)
                            problema_un.Grave = True
                            problema_un.ErroreDiCalcolo = True
                            problema_un.GoToDove = "Involucro|znr|" & zn.Id.ToString
                            gestioneProblematiche.Add(problema_un)
                        End If

                        sb.Append("Btr_x Risc (Hue / (Hiu + Hue)): ")
                        sb.AppendLine(zn.outINV_ZNR_Serra.Btr_x_Risc_2013)
                        sb.Append("Btr_x Raff (Hue / (Hiu + Hue)): ")
                        sb.AppendLine(zn.outINV_ZNR_Serra.Btr_x_Raff_2013)

                    Else

                        zn.outINV_ZNR_Serra.Btr_x_Risc_2013 = zn.Btr_x_input
                        zn.outINV_ZNR_Serra.Btr_x_Raff_2013 = zn.Btr_x_input

                        sb.Append("Btr_x Risc: ")
                        sb.AppendLine(zn.outINV_ZNR_Serra.Btr_x_Risc_2013)
                        sb.Append("Btr_x Raff: ")
                        sb.AppendLine(zn.outINV_ZNR_Serra.Btr_x_Raff_2013)

                    End If

                Case Else

            End Select


            If analitico Then

                ' This is Hiu and Hue combined in series. With Hiu 10 and Hue 30 it gives 300 / 40
                ' = 7.5, the same as Hiu × Btr_x (10 × 0.75) in the non-analytic branch, so both
                ' branches agree when Btr_x is the analytic one.
                zn.outINV_ZNR_Serra.Hu_Risc_2013 = zn.outINV_ZNR_Serra.Hiu_Risc_2013 * zn.outINV_ZNR_Serra.Hue_Risc_2013 / (zn.outINV_ZNR_Serra.Hiu_Risc_2013 + zn.outINV_ZNR_Serra.Hue_Risc_2013)
                zn.outINV_ZNR_Serra.Hu_Raff_2013 = zn.outINV_ZNR_Serra.Hiu_Raff_2013 * zn.outINV_ZNR_Serra.Hue_Raff_2013 / (zn.outINV_ZNR_Serra.Hiu_Raff_2013 + zn.outINV_ZNR_Serra.Hue_Raff_2013)

                sb.Append("Hu Risc ((Hiu * Hue) / (Hiu + Hue)): ")
                sb.AppendLine(zn.outINV_ZNR_Serra.Hu_Risc_2013)
                sb.Append("Hu Raff ((Hiu * Hue) / (Hiu + Hue)): ")
                sb.AppendLine(zn.outINV_ZNR_Serra.Hu_Raff_2013)

            Else

                zn.outINV_ZNR_Serra.Hu_Risc_2013 = zn.outINV_ZNR_Serra.Hiu_Risc_2013 * zn.outINV_ZNR_Serra.Btr_x_Risc_2013
                zn.outINV_ZNR_Serra.Hu_Raff_2013 = zn.outINV_ZNR_Serra.Hiu_Raff_2013 * zn.outINV_ZNR_Serra.Btr_x_Raff_2013

                sb.Append("Hu Risc (Hiu * Btr_x): ")
                sb.AppendLine(zn.outINV_ZNR_Serra.Hu_Risc_2013)
                sb.Append("Hu Raff (Hiu * Btr_x): ")
                sb.AppendLine(zn.outINV_ZNR_Serra.Hu_Raff_2013)


            End If

            sb.AppendLine(String.Empty)

            ' Finds the lowest heating set point among the heated zones, used as the inner
            ' temperature for the unheated zone. With no heated zones it stays at Double.MaxValue.
            Dim Tmin_dei_TuMIN As Double = Double.MaxValue
            For Each zr As clZonaRiscaldata_11300 In ZoneRiscaldate_INV

                outNr = zr.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(zn.Id)

                ' Each heated zone receives only its own share, outNr.Hiu × Btr_x, rather than the
                ' zone-wide Hu. A NaN Btr_x adds zero, so one unheated zone with no coefficients
                ' cannot turn the heated zone's total into NaN.
                zr.outINV.Hu_Risc_2013 += If(Double.IsNaN(zn.outINV_ZNR_Serra.Btr_x_Risc_2013), 0R, outNr.Hiu_Risc_2013 * zn.outINV_ZNR_Serra.Btr_x_Risc_2013)
                zr.outINV.Hu_Raff_2013 += If(Double.IsNaN(zn.outINV_ZNR_Serra.Btr_x_Raff_2013), 0R, outNr.Hiu_Raff_2013 * zn.outINV_ZNR_Serra.Btr_x_Raff_2013)

                If Tmin_dei_TuMIN > zr.TempIntRiscaldamento Then
                    Tmin_dei_TuMIN = zr.TempIntRiscaldamento
                End If

            Next

            ' Months are indexed 0 to 11, while MonthName expects 1 to 12, hence the +1.
            For mese As Integer = 0 To 11

                sb.Append("Mese: ")
                sb.AppendLine(MonthName(mese + 1))

                ' Months that are not heated, or not cooled, leave their TetaU entry untouched.
                If progettoCorrente.MeseRiscaldato(mese) Then

                    If analitico Then

                        ' This is a weighted mean of the inner and outer temperatures. For
                        ' example, Hiu 10, Hue 30, Tmin 20 and an outer mean of 4 give (200 + 120)
                        ' / 40 = 8. The non-analytic form gives 20 − 0.75 × (20 − 4) = 8, which is
                        ' the same result.
                        zn.outINV_ZNR_Serra.TetaU_Risc(mese) = (zn.outINV_ZNR_Serra.Hiu_Risc_2013 * Tmin_dei_TuMIN + zn.outINV_ZNR_Serra.Hue_Risc_2013 * progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese)) / (zn.outINV_ZNR_Serra.Hiu_Risc_2013 + zn.outINV_ZNR_Serra.Hue_Risc_2013)

                    Else

                        zn.outINV_ZNR_Serra.TetaU_Risc(mese) = Tmin_dei_TuMIN - zn.outINV_ZNR_Serra.Btr_x_Risc_2013 * (Tmin_dei_TuMIN - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese))

                    End If

                    ' A NaN temperature, for example from 0 / 0 when Hiu + Hue is zero, is stored
                    ' as 0.
                    If Single.IsNaN(zn.outINV_ZNR_Serra.TetaU_Risc(mese)) Then
                        zn.outINV_ZNR_Serra.TetaU_Risc(mese) = 0R
                    End If

                    sb.Append("Teta u Risc: ")
                    sb.AppendLine(zn.outINV_ZNR_Serra.TetaU_Risc(mese))

                End If

                If progettoCorrente.MeseRaffrescato(mese) Then

                    If analitico Then

                        ' Same weighted mean as for heating, using the cooling coefficients and
                        ' the same Tmin.
                        zn.outINV_ZNR_Serra.TetaU_Raff(mese) = (zn.outINV_ZNR_Serra.Hiu_Raff_2013 * Tmin_dei_TuMIN + zn.outINV_ZNR_Serra.Hue_Raff_2013 * progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese)) / (zn.outINV_ZNR_Serra.Hiu_Raff_2013 + zn.outINV_ZNR_Serra.Hue_Raff_2013)

                    Else

                        zn.outINV_ZNR_Serra.TetaU_Raff(mese) = Tmin_dei_TuMIN - zn.outINV_ZNR_Serra.Btr_x_Raff_2013 * (Tmin_dei_TuMIN - progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(mese))

                    End If

                    If Single.IsNaN(zn.outINV_ZNR_Serra.TetaU_Raff(mese)) Then
                        zn.outINV_ZNR_Serra.TetaU_Raff(mese) = 0R
                    End If

                    sb.Append("Teta u Raff: ")
                    sb.AppendLine(zn.outINV_ZNR_Serra.TetaU_Raff(mese))

                End If

                sb.AppendLine(String.Empty)

            Next

        Next

        ' Printed only after every unheated zone has been processed, so each heated zone's Hu here
        ' holds the sum of its shares from all unheated zones.
        For Each zr As clZonaRiscaldata_11300 In ZoneRiscaldate_INV

            sb.Append("ZONA RISCALDATA: ")
            sb.AppendLine(zr.Descrizione)

            sb.Append("Hu,Risc: ")
            sb.AppendLine(zr.outINV.Hu_Risc_2013)

            sb.Append("Hu,Raff: ")
            sb.AppendLine(zr.outINV.Hu_Raff_2013)

            sb.AppendLine(String.Empty)

        Next

        ' The trace is saved under this fixed name, which identifies the calculation step.
        swrScriviTXT("H_Btrx_ZoneNonRiscaldate_SerreSolari", sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub

    ''' <summary>
    ''' Runs the final per-zone coefficient calculation for each heated zone. It relies on the Hu
    ''' totals that INVOLUCRO_Calcolo_H_Btrx_ZoneNonRiscaldate_SerreSolari adds into each heated
    ''' zone.
    ''' </summary>
    Private Sub INVOLUCRO_Calcolo_H_finali()

        ' If one zone's call raises an unhandled error, execution resumes at the next statement,
        ' so the loop goes on with the remaining zones.
        On Error Resume Next

        For Each znr As clZonaRiscaldata_11300 In ZoneRiscaldate_INV

            INVOLUCRO_Calcolo_H_finali_Zone(znr)

        Next

    End Sub


End Class
