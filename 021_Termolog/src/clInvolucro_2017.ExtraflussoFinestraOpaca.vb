' Solar gains and extra-flow (Qr) for the dispersions of a heated zone, written as a monthly text
' log per zone. INVOLUCRO_Ombreggiamenti_Extraflusso_ZoneRiscaldate goes through each room and
' dispersion of the zone, decides once per dispersion whether solar gain counts for heating and
' for cooling, and passes those flags and a shared StringBuilder to the window or opaque routine.
' Those routines write per-dispersion monthly results into disp.OutINV and add Asol_est_LUGLIO and
' Qr into the room and zone totals. Only dispersions facing the exterior add Qr. A last routine
' runs the greenhouse calculation for each confining zone flagged as a solar greenhouse.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

Partial Public Class clInvolucro_2017
    Inherits clInvolucro


#Region "CALCOLO INVOLUCRO - OMBREGGIAMENTI"

    Private Sub INVOLUCRO_Ombreggiamenti_Extraflusso_ZoneRiscaldate(ByRef ZR As clZonaRiscaldata_11300)
        ' With On Error Resume Next a failing statement is skipped and the loop goes on, so one
        ' bad dispersion gives partial output instead of stopping the zone.
        On Error Resume Next ' X DEBUG OFF
        Dim sb As New System.Text.StringBuilder
        Dim disp_OK_Risc, disp_OK_Raff As Boolean

        ' Aw restarts at zero on every call and is rebuilt below from window areas only, so
        ' calling this twice for the same zone does not double it.
        ZR.outINV.Aw = 0

        ' The summary shows Qr totals as they stand on entry; Qr that the window and opaque
        ' routines add in the loop below is not in it.
        sb.AppendLine("RIASSUNTO Qr recuperato dalle zone non riscaldate:")
        For mm = 0 To 11
            ' Only months marked heated or cooled appear; a month that is neither gets no entry at
            ' all.
            If progettoCorrente.MeseRiscaldato(mm) OrElse progettoCorrente.MeseRaffrescato(mm) Then
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(CInt(mm + 1), False))
                If progettoCorrente.MeseRiscaldato(mm) Then
                    sb.Append("Qr Risc [W]: ")
                    sb.AppendLine(ZR.outINV.Qr_Risc_Potenza_2013(mm))
                End If
                If progettoCorrente.MeseRaffrescato(mm) Then
                    sb.Append("Qr Raff [W]: ")
                    sb.AppendLine(ZR.outINV.Qr_Raff_Potenza_2013(mm))
                End If
                sb.AppendLine(String.Empty)
            End If
        Next
        sb.AppendLine(String.Empty)

        ' CALCOLO OMBREGGIAMENTI DEGLI EXTRAFLUSSI
        For Each locale As clLocale_11300 In ZR.collLocali
            For Each disp As clDispersione_11300 In locale.collDispersioni

                sb.AppendLine("Zona riscaldata: " & ZR.Descrizione & " - Locale: " & locale.Descrizione)
                sb.AppendLine("Dispersione: " & disp.Elemento_Disperdente & " - Area dispersione: " & CStr(Format(disp.AreaNetta, "#,##0.00")))
                sb.AppendLine("Verso: " & disp.Verso & " - Direzione: " & disp.Direzione)
                sb.AppendLine("Gamma: " & disp.gamma & " - Beta: " & disp.beta)
                sb.AppendLine(String.Empty)

                ' Aw sums AreaNetta of FINESTRA dispersions only, e.g. windows of 1.5 and 2.0 give
                ' Aw 3.5.
                If disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then
                    ZR.outINV.Aw += disp.AreaNetta
                End If

                ' The third argument picks the season: True is stored as the heating flag and
                ' False as the cooling flag; both are passed on to the per-type routines.
                disp_OK_Risc = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, True)
                disp_OK_Raff = clFunzioni_11300.ApportoSolare_dispersioneDiZR_Possibile_e_Incluso(progettoCorrente, disp, False)

                ' This only writes a note in the log; it does not change the two flags computed
                ' above.
                If disp.Verso_SerraSolare Then
                    Dim conf As clZonaConfinante = ZoneNON_e_SerreSolari_INV.Find(disp.Verso)
                    If conf IsNot Nothing AndAlso conf.EscludiRaffrescamento_SerreSolari Then
                        sb.AppendLine("- N.B. dispersione verso Serra Solare e raffrescamento escluso dal calcolo serre solari -")
                    End If
                End If

                If Not disp_OK_Risc Then
                    sb.AppendLine("- Apporto solare escluso o non permesso per il RISCALDAMENTO -")
                End If
                If Not disp_OK_Raff Then
                    sb.AppendLine("- Apporto solare escluso o non permesso per il RAFFRESCAMENTO -")
                End If
                sb.AppendLine(String.Empty)

                sb.Append("GUIDApporti: ")
                sb.AppendLine(disp.GUIDApporti)
                sb.AppendLine(String.Empty)

                ' Runs before the type dispatch, so every dispersion gets this log text, including
                ' PONTE and PORTA, which get nothing else.
                sb.AppendLine(mdFattoriOmbreggiatura_2013.INVOLUCRO_Ombreggiamenti_Calcola_Fshob(progettoCorrente.istanzaComune.LatitudineG, disp))

                Select Case disp.tipoStrutt
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        INVOLUCRO_Ombreggiamenti_Extraflusso_Finestra(ZR, locale, disp, disp_OK_Risc, disp_OK_Raff, sb)

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                        INVOLUCRO_Ombreggiamenti_Extraflusso_Opaca(ZR, locale, disp, disp_OK_Risc, disp_OK_Raff, sb)

                    ' Thermal bridges and doors get no solar or extra-flow values here.
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PORTA

                End Select

                sb.AppendLine(String.Empty)
            Next
        Next

        ' One text file per zone, named after the zone description.
        swrScriviTXT("Ombreggiamenti_Extraflusso_ZR_" & ZR.Descrizione, sb.ToString)

        sb.Clear()
        sb = Nothing

    End Sub

    ''' <summary>
    ''' For one window dispersion, fills form factor, monthly shading and solar-gain areas, July
    ''' external solar area and, when facing the exterior, monthly Qr added to room and zone.
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Finestra(ByRef ZR As clZonaRiscaldata_11300,
                                                                            ByRef locale As clLocale_11300,
                                                                            ByRef disp As clDispersione_11300,
                                                                            disp_OK_Risc As Boolean, disp_OK_Raff As Boolean,
                                                                            sb As System.Text.StringBuilder)
        On Error Resume Next ' X DEBUG OFF
        Dim Ug As Double = 0
        Dim Af As Double = 0

        ' PARAMETRI VETRO E GEOMETRICI ( PRENDO IL VETRO PIU PICCOLO )
        '   ************************************************************
        Dim f As Archivi.Elementi.Finestra = dict_FINESTRE(disp.IDStruttura)
        ' When the lookup gives no window, nothing is computed and the dispersion's outputs keep
        ' their earlier values.
        If f Is Nothing Then Return

        Ug = f.primoVetro.Ug

        ' For a double window the smaller frame area is used, e.g. frames of 0.25 and 0.31 give Af
        ' 0.25.
        If (f.Doppio) Then
            If (f.primoGeometria.Af < f.secondoGeometria.Af) Then
                Af = f.primoGeometria.Af
            Else
                Af = f.secondoGeometria.Af
            End If
        Else
            Af = f.primoGeometria.Af
        End If
        '   ************************************************************

        ' FATTORE DI FORMA FINESTRA ( UNI)
        '   ********************************
        disp.OutINV.Ff_2013 = disp.NElementi * Af / disp.AreaNetta
        sb.Append("Af: ")
        sb.AppendLine(Af)
        sb.Append("Ff: ")
        sb.AppendLine(disp.OutINV.Ff_2013)
        '   ********************************

        Dim grad_1 As Single() = New Single(11) {}
        Dim grad_2 As Single() = New Single(11) {}

        sb.AppendLine(INVOLUCRO_SchermatureMobili(disp, f))

        sb.AppendLine(INVOLUCRO_ApportiSolari_Calcola_Fsol_est(disp))
        sb.AppendLine(INVOLUCRO_ApportiSolari_Calcola_Asol_est_LUGLIO(f, disp))
        ' The dispersion's July value is added into both the room and the zone totals.
        locale.outINV.Asol_est_LUGLIO += disp.OutINV.Asol_est_LUGLIO
        ZR.outINV.Asol_est_LUGLIO += disp.OutINV.Asol_est_LUGLIO
        ' DeltaChiusure grows only for windows marked as subject of the intervention.
        If f.StrutturaOggettoIntervento Then
            ZR.outINV.DeltaChiusure += f.DeltaChiusura(progettoCorrente.istanzaComune)
        End If

        For mm As Integer = 0 To 11
            sb.Append("Mese: ")
            sb.AppendLine(MonthName(CInt(mm + 1), False))

            ' AlfaSol is computed for every month, heated or not, and is used below.
            disp.OutINV.AlfaSol(mm) = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(mm, disp.OutINV.G_gl(mm), progettoCorrente, f)
            sb.Append("AlfaSol : ")
            sb.AppendLine(disp.OutINV.AlfaSol(mm))

            ' APPORTI SOLARI INVOLUCRO
            '   ***********************
            If progettoCorrente.MeseRiscaldato(mm) Then
                ' When Me(disp) is True the shading factor is forced to 1 and FShWith and AlfaSol
                ' have no effect.
                If Me(disp) Then
                    disp.OutINV.FShGl_Risc(mm) = 1.0F
                Else
                    ' Example: FShWith 0.6 and AlfaSol 0.5 give 1 - 0.6 x 0.5 = 0.7.
                    disp.OutINV.FShGl_Risc(mm) = 1.0F - disp.OutINV.FShWith(mm) * (1.0F - disp.OutINV.AlfaSol(mm))
                End If
                ' Solar area is shading x G_gl x net area x glazed share; with 0.7, G_gl 0.5, area
                ' 2.0 and Ff 0.3 it is 0.7 x 0.5 x 2.0 x 0.7 = 0.49. This depends only on the
                ' month flag, not on disp_OK_Risc.
                disp.OutINV.ASol_Risc(mm) = disp.OutINV.FShGl_Risc(mm) * disp.OutINV.G_gl(mm) * disp.AreaNetta * (1 - disp.OutINV.Ff_2013)
            End If
            If progettoCorrente.MeseRaffrescato(mm) Then
                If Me(disp) Then
                    disp.OutINV.FShGl_Raff(mm) = 1.0F
                Else
                    disp.OutINV.FShGl_Raff(mm) = 1.0F - disp.OutINV.FShWith(mm) * (1.0F - disp.OutINV.AlfaSol(mm))
                End If
                disp.OutINV.ASol_Raff(mm) = disp.OutINV.FShGl_Raff(mm) * disp.OutINV.G_gl(mm) * disp.AreaNetta * (1 - disp.OutINV.Ff_2013)
            End If
            '   ***********************
            If progettoCorrente.MeseRiscaldato(mm) Then
                sb.Append("FShGl,Risc: ")
                sb.AppendLine(disp.OutINV.FShGl_Risc(mm))
                sb.Append("ASol,Risc: ")
                sb.AppendLine(disp.OutINV.ASol_Risc(mm))
            End If
            If progettoCorrente.MeseRaffrescato(mm) Then
                sb.Append("FShGl,Raff: ")
                sb.AppendLine(disp.OutINV.FShGl_Raff(mm))
                sb.Append("ASol,Raff: ")
                sb.AppendLine(disp.OutINV.ASol_Raff(mm))
            End If
            '   ***********************
        Next

        ' Rse is set after the monthly loop and only logged here.
        INVOLUCRO_ApportiSolari_Calcola_RSE(disp)
        sb.Append("Rse: ")
        sb.AppendLine(disp.OutINV.Rse)

        ' Both sides are upper-cased, so the match ignores case; any other facing skips Epsilon
        ' and Qr.
        If disp.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToUpper Then
            ' EXTRAFLUSSO
            sb.AppendLine(String.Empty)
            sb.AppendLine("Dispersione verso ESTERNO => EXTRAFLUSSO")

            ' Windows take Epsilon from the window record, while the opaque routine uses a fixed
            ' 0.9.
            disp.OutINV.Epsilon = f.Epsilon()
            sb.Append("Epsilon : ")
            sb.AppendLine(disp.OutINV.Epsilon)

            ' The monthly loop below reads Fr and Fir, so they must hold values for each month
            ' when it runs.
            sb.AppendLine(INVOLUCRO_Extraflusso(disp))

            ' FATTORE DI EXTRAFLUSSO IN INVERNO E APPORTO ENERGETICO AMBIENTE
            '   ***************************************************************
            For mm As Short = 0 To 11
                sb.AppendLine(String.Empty)
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(CInt(mm + 1), False))

                ' And evaluates both operands; Qr is set only when the month is heated and solar
                ' gain is allowed for heating.
                If progettoCorrente.MeseRiscaldato(mm) And disp_OK_Risc Then
                    ' Qr is Fr x Fir, e.g. 0.5 x 40 gives 20 W, added into both the room and the
                    ' zone heating totals.
                    disp.OutINV.Qr_Risc_2013(mm) = disp.OutINV.Fr(mm) * disp.OutINV.Fir(mm)
                    sb.Append("Qr Risc [W]: ")
                    sb.AppendLine(disp.OutINV.Qr_Risc_2013(mm))

                    locale.outINV.Qr_Risc_2013(mm) += disp.OutINV.Qr_Risc_2013(mm)
                    ZR.outINV.Qr_Risc_Potenza_2013(mm) += disp.OutINV.Qr_Risc_2013(mm) ' [W]
                End If

                ' The cooling side mirrors the heating side, using the month's cooling flag and
                ' disp_OK_Raff.
                If progettoCorrente.MeseRaffrescato(mm) And disp_OK_Raff Then

                    disp.OutINV.Qr_Raff_2013(mm) = disp.OutINV.Fr(mm) * disp.OutINV.Fir(mm)
                    sb.Append("Qr Raff [W]:  ")
                    sb.AppendLine(disp.OutINV.Qr_Raff_2013(mm))

                    locale.outINV.Qr_Raff_2013(mm) += disp.OutINV.Qr_Raff_2013(mm)
                    ZR.outINV.Qr_Raff_Potenza_2013(mm) += disp.OutINV.Qr_Raff_2013(mm) ' [W]
                End If

                sb.AppendLine(String.Empty)
            Next
            '   ***************************************************************
        End If

    End Sub

    ''' <summary>
    ''' For one opaque or ground dispersion, fills Fer, Rse, monthly absorption, Sfi and solar-gain
    ''' areas and, when facing the exterior, Qr added into the room and zone.
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Opaca(ByRef ZR As clZonaRiscaldata_11300,
                                                                         ByRef locale As clLocale_11300,
                                                                         ByRef disp As clDispersione_11300,
                                                                         disp_OK_Risc As Boolean, disp_OK_Raff As Boolean,
                                                                         sb As System.Text.StringBuilder)
        On Error Resume Next ' X DEBUG OFF

        ' Fer must be set here because it multiplies every monthly solar area below.
        sb.AppendLine(INVOLUCRO_ApportiSolari_Coefficiente_Fer(disp))
        If disp.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
            ' Structures against the ground get a fixed Rse of 0.04 instead of the computed one.
            disp.OutINV.Rse = 0.04
        Else
            INVOLUCRO_ApportiSolari_Calcola_RSE(disp)
        End If
        sb.Append("Rse: ")
        sb.AppendLine(disp.OutINV.Rse)

        For mm As Short = 0 To 11
            sb.AppendLine(String.Empty)
            sb.Append("Mese: ")
            sb.AppendLine(MonthName(CInt(mm + 1), False))

            ' The same precomputed absorption value goes into every month.
            disp.OutINV.AlfaSol(mm) = disp.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
            sb.Append("AlfaSol: ")
            sb.AppendLine(disp.OutINV.AlfaSol(mm))

            ' Sfi is the product of AlfaSol, U(disp, mm) and Rse, cast to Single, and is stored
            ' for all twelve months.
            disp.OutINV.Sfi(mm) = CSng(disp.OutINV.AlfaSol(mm) * U(disp, mm) * disp.OutINV.Rse)
            sb.Append("Sfi: ")
            sb.AppendLine(disp.OutINV.Sfi(mm))

            If progettoCorrente.MeseRiscaldato(mm) And disp_OK_Risc Then
                ' Unlike the window routine, solar area here also needs disp_OK_Risc; example: Sfi
                ' 0.012, area 10 and Fer 0.5 give 0.06.
                disp.OutINV.ASol_Risc(mm) = disp.OutINV.Sfi(mm) * disp.AreaNetta * disp.OutINV.Fer
                sb.Append("ASol,Risc: ")
                sb.AppendLine(disp.OutINV.ASol_Risc(mm))
            End If

            If progettoCorrente.MeseRaffrescato(mm) And disp_OK_Raff Then
                disp.OutINV.ASol_Raff(mm) = disp.OutINV.Sfi(mm) * disp.AreaNetta * disp.OutINV.Fer
                sb.Append("ASol,Raff: ")
                sb.AppendLine(disp.OutINV.ASol_Raff(mm))
            End If

        Next

        ' As in the window routine, only dispersions facing the exterior compute extra-flow.
        If disp.Verso.ToUpper = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.ESTERNO).ToUpper Then
            ' EXTRAFLUSSO
            '   **************************************
            sb.AppendLine(String.Empty)
            sb.AppendLine("Dispersione verso ESTERNO => EXTRAFLUSSO")

            ' Opaque dispersions always use Epsilon 0.9, which is set before INVOLUCRO_Extraflusso
            ' runs.
            disp.OutINV.Epsilon = 0.9
            sb.Append("Epsilon : ")
            sb.AppendLine(disp.OutINV.Epsilon)

            sb.AppendLine(INVOLUCRO_Extraflusso(disp))

            ' FATTORE DI EXTRAFLUSSO IN INVERNO E APPORTO ENERGETICO AMBIENTE
            '   ***************************************************************
            For mm As Short = 0 To 11
                sb.AppendLine(String.Empty)
                sb.Append("Mese: ")
                sb.AppendLine(MonthName(CInt(mm + 1), False))

                ' Qr is Fr x Fir for heated months where heating gain is allowed; it is summed
                ' into the room and into the zone value shown in the summary of later runs.
                If progettoCorrente.MeseRiscaldato(mm) And disp_OK_Risc Then
                    disp.OutINV.Qr_Risc_2013(mm) = disp.OutINV.Fr(mm) * disp.OutINV.Fir(mm)
                    sb.Append("Qr Risc [W]: ")
                    sb.AppendLine(disp.OutINV.Qr_Risc_2013(mm))
                    locale.outINV.Qr_Risc_2013(mm) += disp.OutINV.Qr_Risc_2013(mm)
                    ZR.outINV.Qr_Risc_Potenza_2013(mm) += disp.OutINV.Qr_Risc_2013(mm)
                End If

                ' The cooling side uses the month's cooling flag and disp_OK_Raff.
                If progettoCorrente.MeseRaffrescato(mm) And disp_OK_Raff Then
                    disp.OutINV.Qr_Raff_2013(mm) = disp.OutINV.Fr(mm) * disp.OutINV.Fir(mm)
                    sb.Append("Qr Raff [W]: ")
                    sb.AppendLine(disp.OutINV.Qr_Raff_2013(mm))
                    locale.outINV.Qr_Raff_2013(mm) += disp.OutINV.Qr_Raff_2013(mm)
                    ZR.outINV.Qr_Raff_Potenza_2013(mm) += disp.OutINV.Qr_Raff_2013(mm)
                End If

                sb.AppendLine(String.Empty)
            Next
            '   ***************************************************************
        End If

    End Sub

    ''' <summary>
    ''' Calls the overload that takes a single zone once for each confining zone flagged as a solar
    ''' greenhouse; if none is flagged, nothing runs.
    ''' </summary>
    Private Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_SerreSolari()
        For Each conf In ZoneNON_e_SerreSolari_INV.Where(Function(x) x.EUnaSerraSolare)
            INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_SerreSolari(conf)
        Next
    End Sub

#End Region

End Class
