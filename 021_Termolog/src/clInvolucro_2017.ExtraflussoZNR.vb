' For one unheated or sunspace zone that is flagged to count solar gains, the first method works
' through each of its dispersions and computes monthly shading, solar gain areas, extra flow (Qr)
' and solar gains (Qsol). Windows go into the zone's internal Qsol_i totals and walls, opaque
' structures and ceilings into its external Qsol_e totals, all held in ZNR.outINV_ZNR_Serra. Once
' every dispersion is summed, it calls the second method for each heated zone, which adds that
' zone's share of the totals, scaled by bprimo_trl, to the heated zone's own monthly results.
' Every step writes to one StringBuilder, which is saved as a text report named after the ZNR. The
' last method only runs the per-zone extra-flow and shading routine for each heated zone.
Partial Public Class clInvolucro_2017
    Inherits clInvolucro

#Region "Componenti opache e trasparenti. Itero sulle dispersioni. Parte V della UNI/TS 11300 modificata."

    ''' <summary>
    ''' Calcola gli ombreggiamenti e l'extraflusso per ogni tipo di zona confinante e calcola gli apporti solari e l'extraflusso tra ZNC e ZNR.
    ''' BOZZA B2016
    ''' </summary>
    Private Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ConCheckConsideraApporti(ByRef ZNR As TERMOLOG.Archivi.Edificio.clZonaConfinante)
        ' On Error Resume Next skips any statement that throws and goes on with the next one, so a
        ' missing dictionary key or a Nothing object leaves the target value as it was instead of
        ' stopping the calculation; the report may then lack lines.
        On Error Resume Next
        Dim stbTemp As New Text.StringBuilder
        stbTemp.AppendLine("E' una ZNR con spunta su 'Considera apporti solari sulla zona'")
        stbTemp.Append("Descrizione: ")
        stbTemp.AppendLine(ZNR.Descrizione)
        ' Btr_x values are written only for the report; this method reads them nowhere else.
        stbTemp.Append("Btr_x Risc: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Btr_x_Risc_2013)
        stbTemp.Append("Btr_x Raff: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Btr_x_Raff_2013)
        stbTemp.AppendLine(String.Empty)

        Dim FIN As TERMOLOG.Archivi.Elementi.Finestra

        ' Totals in ZNR.outINV_ZNR_Serra are only added to with += in this loop and never reset
        ' here, so whatever they hold on entry is carried into the sums.
        For Each disp As TERMOLOG.Archivi.Edificio.clDispersione_11300 In ZNR.collDispersioni

            stbTemp.AppendLine("Dispersione: " & disp.Elemento_Disperdente & " - Area dispersione: " & Format(disp.AreaNetta, "#,##0.00"))
            stbTemp.AppendLine("Verso: " & disp.Verso & " - Direzione: " & disp.Direzione)
            stbTemp.AppendLine("Gamma: " & disp.gamma & " - Beta: " & disp.beta)

            'GESTIONE CASI PARTICOLARI
            If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(disp) = False Then
                stbTemp.AppendLine("- Apporto solare escluso o non permesso -")
                Continue For
            End If

            Dim Af As Double
            Dim Wdim As Single
            Dim s_TempKEY As String

            ''''''''''''''''''''''''''''''''''''''''''
            'calcola ombreggiamenti
            stbTemp.AppendLine(TERMOLOG.Archivi.Edificio.mdFattoriOmbreggiatura_2013.INVOLUCRO_Ombreggiamenti_Calcola_Fshob(progettoCorrente.istanzaComune.LatitudineG, disp))
            ''''''''''''''''''''''''''''''''''''''''''

            Select Case disp.tipoStrutt
                ' Windows are handled in three passes over the twelve months: shading and gain
                ' area, then extra flow (only toward outside or an unheated zone), then Qsol built
                ' from the unshaded value for the dispersion's beta and gamma.
                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                    ' FIN is reset first so that, if the lookup throws under On Error Resume Next,
                    ' it stays Nothing and the If below skips the whole window block instead of
                    ' reusing the previous dispersion's window.
                    FIN = Nothing
                    FIN = dict_FINESTRE(disp.IDStruttura)

                    If FIN Is Nothing = False Then

                        Wdim = FIN.primoVetro.Ug
                        ' For a double window the smaller of the two frame areas is used; for
                        ' example, Af 0.30 and 0.25 gives Af = 0.25.
                        If FIN.Doppio = True Then
                            If FIN.primoGeometria.Af < FIN.secondoGeometria.Af Then
                                Af = FIN.primoGeometria.Af
                            Else
                                Af = FIN.secondoGeometria.Af
                            End If
                        Else
                            Af = FIN.primoGeometria.Af
                        End If

                        '8.2 UNI11300-1 Percentuale di area di telaio relativa all’area proiettata dell’intera finestra
                        disp.OutINV.Ff_2013 = disp.NElementi * Af / disp.AreaNetta

                        ' Ff, set just above as NElementi * Af / AreaNetta, is the frame fraction;
                        ' 2 elements with Af 0.30 on an AreaNetta of 3.0 give Ff = 0.2.
                        stbTemp.Append("Af: ") : stbTemp.AppendLine(Af)
                        stbTemp.Append("Ff: ") : stbTemp.AppendLine(disp.OutINV.Ff_2013)

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        'FSH involucro e alfaSol in funzione del tipo di schermatura (mobile)
                        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''


                        Dim Fsh_Risc(11) As Single
                        Dim Fsh_Raff(11) As Single

                        ' INVOLUCRO_SchermatureMobili runs before the month loop, which then reads
                        ' disp.OutINV.FShWith and G_gl for each month.
                        stbTemp.AppendLine(INVOLUCRO_SchermatureMobili(disp, FIN))

                        Dim iMonth As Integer
                        For iMonth = 0 To 11

                            stbTemp.Append("Mese: ") : stbTemp.AppendLine(MonthName(iMonth + 1, False))

                            'ALFA SOLARE
                            disp.OutINV.AlfaSol(iMonth) = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(iMonth, disp.OutINV.G_gl(iMonth), progettoCorrente, FIN)
                            stbTemp.Append("AlfaSol: ") : stbTemp.AppendLine(disp.OutINV.AlfaSol(iMonth))


                            ' Heating values are set only in heated months, and other months keep
                            ' their earlier ASol_Risc and FShGl_Risc. With FShWith 0.6 and AlfaSol
                            ' 0.5, FShGl = 1 - 0.6 * 0.5 = 0.7, and with g 0.6, AreaNetta 3.0 and
                            ' Ff 0.2, ASol = 0.7 * 0.6 * 3.0 * 0.8 = 1.008.
                            If progettoCorrente.MeseRiscaldato(iMonth) Then

                                'Risc
                                If Me(disp) = True Then
                                    'Omb finestra trascurabile 
                                    disp.OutINV.FShGl_Risc(iMonth) = 1.0F
                                Else
                                    ' FShWith weighs how much the reduction (1 - AlfaSol) applies:
                                    ' FShWith 0 keeps FShGl at 1, and FShWith 1 gives FShGl equal
                                    ' to AlfaSol.
                                    disp.OutINV.FShGl_Risc(iMonth) = 1.0F - disp.OutINV.FShWith(iMonth) * (1.0F - disp.OutINV.AlfaSol(iMonth))
                                End If

                                '11.3.2.2 UNI11300-1 in realtà credo ci sia un errore sulla formula
                                disp.OutINV.ASol_Risc(iMonth) = disp.OutINV.FShGl_Risc(iMonth) * disp.OutINV.G_gl(iMonth) * disp.AreaNetta * (1 - disp.OutINV.Ff_2013)

                            End If


                            ' The cooling branch uses the same formulas as heating but writes to
                            ' the _Raff arrays, so a month that is both heated and cooled gets
                            ' both sets.
                            If progettoCorrente.MeseRaffrescato(iMonth) Then

                                If Me(disp) = True Then
                                    'Omb finestra trascurabile 
                                    disp.OutINV.FShGl_Raff(iMonth) = 1.0F
                                Else
                                    disp.OutINV.FShGl_Raff(iMonth) = 1.0F - disp.OutINV.FShWith(iMonth) * (1.0F - disp.OutINV.AlfaSol(iMonth))
                                End If

                                'Raff
                                disp.OutINV.ASol_Raff(iMonth) = disp.OutINV.FShGl_Raff(iMonth) * disp.OutINV.G_gl(iMonth) * disp.AreaNetta * (1 - disp.OutINV.Ff_2013)
                            End If

                            If progettoCorrente.MeseRiscaldato(iMonth) Then
                                stbTemp.Append("FShGl,Risc : ") : stbTemp.AppendLine(disp.OutINV.FShGl_Risc(iMonth))
                                stbTemp.Append("ASol,Risc : ") : stbTemp.AppendLine(disp.OutINV.ASol_Risc(iMonth))
                            End If
                            If progettoCorrente.MeseRaffrescato(iMonth) Then
                                stbTemp.Append("FShGl,Raff : ") : stbTemp.AppendLine(disp.OutINV.FShGl_Raff(iMonth))
                                stbTemp.Append("ASol,Raff : ") : stbTemp.AppendLine(disp.OutINV.ASol_Raff(iMonth))
                            End If

                        Next

                        ' Rse is computed after the month loop and before extra flow, which runs
                        ' next and is handed the same disp.
                        INVOLUCRO_ApportiSolari_Calcola_RSE(disp)

                        stbTemp.Append("Rse: ") : stbTemp.AppendLine(disp.OutINV.Rse)

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''
                        'vedo se faccio il determina extraflusso
                        If (disp.Verso.ToUpper = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.ESTERNO).ToUpper Or disp.Verso.ToUpper = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToUpper) Then

                            stbTemp.AppendLine(String.Empty)
                            stbTemp.AppendLine("Dispersione verso ESTERNO o ZONA NON VERSO ESTERNO => EXTRAFLUSSO")

                            ' A window's emissivity comes from the window archive, while opaque
                            ' structures below use a fixed 0.9.
                            disp.OutINV.Epsilon = CSng(FIN.Epsilon)
                            stbTemp.Append("Epsilon: ") : stbTemp.AppendLine(disp.OutINV.Epsilon)

                            ' INVOLUCRO_Extraflusso is called before the loop that reads
                            ' disp.OutINV.Fir and Fr, and its returned text is added to the
                            ' report.
                            stbTemp.AppendLine(INVOLUCRO_Extraflusso(disp))

                            ''''''''''''''''''''''''''''''''''''''''''''''''''
                            'incremento Qr mensile sul disperdente di EXTRA
                            For iMonth = 0 To 11

                                stbTemp.AppendLine(String.Empty)
                                stbTemp.Append("Mese: ") : stbTemp.AppendLine(MonthName(iMonth + 1, False))

                                'Risc
                                If progettoCorrente.MeseRiscaldato(iMonth) Then
                                    ' Qr for each month is the product Fir * Fr; for example, Fir
                                    ' 20 and Fr 0.5 give Qr = 10, which is also added to the ZNR
                                    ' total.
                                    disp.OutINV.Qr_Risc_2013(iMonth) = disp.OutINV.Fir(iMonth) * disp.OutINV.Fr(iMonth)
                                    stbTemp.Append("Qr Risc: ") : stbTemp.AppendLine(disp.OutINV.Qr_Risc_2013(iMonth))

                                    ZNR.outINV_ZNR_Serra.Qr_Risc_2013(iMonth) += disp.OutINV.Qr_Risc_2013(iMonth)

                                End If

                                'Raff
                                If progettoCorrente.MeseRaffrescato(iMonth) Then
                                    disp.OutINV.Qr_Raff_2013(iMonth) = disp.OutINV.Fir(iMonth) * disp.OutINV.Fr(iMonth)
                                    stbTemp.Append("Qr Raff: ") : stbTemp.AppendLine(disp.OutINV.Qr_Raff_2013(iMonth))

                                    ZNR.outINV_ZNR_Serra.Qr_Raff_2013(iMonth) += disp.OutINV.Qr_Raff_2013(iMonth)

                                End If

                                stbTemp.AppendLine(String.Empty)
                            Next

                        End If


                        'ciclo per calcolare Qsol gia indicizzato per Finestra, Verso (Direzioni), Mese, Pianta 
                        For iMonth = 0 To 11

                            stbTemp.AppendLine(String.Empty)
                            stbTemp.Append("Mese: ") : stbTemp.AppendLine(MonthName(iMonth + 1, False))

                            stbTemp.Append("ggMese Riscaldamento: ") : stbTemp.AppendLine(progettoCorrente.ggMeseRiscaldamento(iMonth))
                            stbTemp.Append("ggMese Raffrescamento: ") : stbTemp.AppendLine(progettoCorrente.ggMeseRaffrescamento(iMonth))

                            Dim irradiazione_in_questo_mese As Double
                            Dim h_Gg As Double

                            'prende le ore sole senza ombre per il mese in esame
                            s_TempKEY = function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)
                            ' The key is built from tilt beta and azimuth gamma, so dispersions
                            ' with the same orientation share one entry of
                            ' outINV.dct_Sole_per_beta_gamma, read here for the current month.
                            h_Gg = outINV.dct_Sole_per_beta_gamma(s_TempKEY).H_GG_SenzaOstruzioni(iMonth)

                            irradiazione_in_questo_mese = h_Gg

                            stbTemp.Append("Irradiazione per questo beta e per questo gamma in questo mese: ") : stbTemp.AppendLine(irradiazione_in_questo_mese)

                            'Calcolo Qsol per il mese e aggiungo alla ZNR corrente che è serra
                            If progettoCorrente.MeseRiscaldato(iMonth) Then

                                ' Qsol = Fshob * ASol * value per day * days in the month; for
                                ' example 0.9 * 1.008 * 2.0 * 30 = 54.432, added to the ZNR's
                                ' internal heating total.
                                disp.OutINV.Qsol_Risc(iMonth) = disp.OutINV.Fshob(iMonth) * disp.OutINV.ASol_Risc(iMonth) * irradiazione_in_questo_mese * progettoCorrente.ggMeseRiscaldamento(iMonth)
                                stbTemp.Append("Qsol i risc: ") : stbTemp.AppendLine(disp.OutINV.Qsol_Risc(iMonth))

                                ZNR.outINV_ZNR_Serra.Qsol_i_risc(iMonth) += disp.OutINV.Qsol_Risc(iMonth)

                            End If

                            If progettoCorrente.MeseRaffrescato(iMonth) Then

                                disp.OutINV.Qsol_Raff(iMonth) = disp.OutINV.Fshob(iMonth) * disp.OutINV.ASol_Raff(iMonth) * irradiazione_in_questo_mese * progettoCorrente.ggMeseRaffrescamento(iMonth)
                                stbTemp.Append("Qsol i raff: ") : stbTemp.AppendLine(disp.OutINV.Qsol_Raff(iMonth))

                                ZNR.outINV_ZNR_Serra.Qsol_i_raff(iMonth) += disp.OutINV.Qsol_Raff(iMonth)

                            End If
                        Next

                    End If

                ' Walls, generic opaque structures and ceilings share one path: constant AlfaSol,
                ' Rse, a monthly Sfi factor, gain area, then extra flow and Qsol as for windows.
                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PARETE, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.SOFFITTO

                    ' INVOLUCRO_ApportiSolari_Coefficiente_Fer is called before Fer is used in the
                    ' gain area below, and its text is added to the report.
                    stbTemp.AppendLine(INVOLUCRO_ApportiSolari_Coefficiente_Fer(disp))

                    ' For opaque structures AlfaSol does not depend on the month: all twelve
                    ' entries get the same precalculated value.
                    For iMonth As Int16 = 0 To 11
                        'ALFA SOLARE
                        disp.OutINV.AlfaSol(iMonth) = disp.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                        stbTemp.AppendLine("Mese: " & MonthName(iMonth + 1, False) & " - AlfaSol: " & CStr(disp.OutINV.AlfaSol(iMonth)))
                    Next

                    If disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.SOFFITTO Then
                        ' Ceilings take a fixed Rse of 0.04, while walls and opaque structures get
                        ' it from INVOLUCRO_ApportiSolari_Calcola_RSE.
                        disp.OutINV.Rse = 0.04F 'pag.65
                    Else
                        'pag.61
                        INVOLUCRO_ApportiSolari_Calcola_RSE(disp)
                    End If
                    stbTemp.Append("Rse : ") : stbTemp.AppendLine(disp.OutINV.Rse)

                    ' Sfi = AlfaSol * U(disp, month) * Rse is set for all twelve months, and the
                    ' gain area Sfi * AreaNetta * Fer only in heated or cooled months; for example
                    ' 0.6 * 0.5 * 0.04 = 0.012, and with 10 m² and Fer 1 the gain area is 0.12.
                    For iMonth As Int16 = 0 To 11
                        stbTemp.AppendLine(String.Empty)
                        stbTemp.Append("Mese: ") : stbTemp.AppendLine(MonthName(iMonth + 1, False))

                        'FORMULA VALIDA AL MANCATO CALCOLO DELLE OPACHE ORIZZONTALI O PER ZONE CONFINANTI VERTICALI (anche prese da BDU)
                        disp.OutINV.Sfi(iMonth) = disp.OutINV.AlfaSol(iMonth) * U(disp, iMonth) * disp.OutINV.Rse
                        stbTemp.Append("Sfi : ") : stbTemp.AppendLine(disp.OutINV.Sfi(iMonth))
                        If progettoCorrente.MeseRiscaldato(iMonth) Then
                            disp.OutINV.ASol_Risc(iMonth) = disp.OutINV.Sfi(iMonth) * disp.AreaNetta * disp.OutINV.Fer
                            stbTemp.Append("ASol,Risc : ") : stbTemp.AppendLine(disp.OutINV.ASol_Risc(iMonth))
                        End If
                        If progettoCorrente.MeseRaffrescato(iMonth) Then
                            disp.OutINV.ASol_Raff(iMonth) = disp.OutINV.Sfi(iMonth) * disp.AreaNetta * disp.OutINV.Fer
                            stbTemp.Append("ASol,Raff : ") : stbTemp.AppendLine(disp.OutINV.ASol_Raff(iMonth))
                        End If
                    Next iMonth

                    'vedo se faccio il determina extraflusso
                    If (disp.Verso.ToUpper = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.ESTERNO).ToUpper Or disp.Verso.ToUpper = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToUpper) Then

                        stbTemp.AppendLine(String.Empty)
                        stbTemp.AppendLine("Dispersione verso ESTERNO o ZONA NON VERSO ESTERNO => EXTRAFLUSSO")

                        ' Opaque structures use a fixed emissivity of 0.9 before the extra-flow
                        ' call.
                        disp.OutINV.Epsilon = 0.9F
                        stbTemp.Append("Epsilon : ") : stbTemp.AppendLine(disp.OutINV.Epsilon)

                        stbTemp.AppendLine(INVOLUCRO_Extraflusso(disp))

                        For iMonth As Int16 = 0 To 11

                            stbTemp.AppendLine(String.Empty)
                            stbTemp.Append("Mese: ") : stbTemp.AppendLine(MonthName(iMonth + 1, False))

                            If progettoCorrente.MeseRiscaldato(iMonth) Then
                                disp.OutINV.Qr_Risc_2013(iMonth) = disp.OutINV.Fir(iMonth) * disp.OutINV.Fr(iMonth)
                                stbTemp.Append("Qr Risc: ") : stbTemp.AppendLine(disp.OutINV.Qr_Risc_2013(iMonth))

                                ZNR.outINV_ZNR_Serra.Qr_Risc_2013(iMonth) += disp.OutINV.Qr_Risc_2013(iMonth)

                            End If
                            If progettoCorrente.MeseRaffrescato(iMonth) Then
                                disp.OutINV.Qr_Raff_2013(iMonth) = disp.OutINV.Fir(iMonth) * disp.OutINV.Fr(iMonth)
                                stbTemp.Append("Qr Raff: ") : stbTemp.AppendLine(disp.OutINV.Qr_Raff_2013(iMonth))

                                ZNR.outINV_ZNR_Serra.Qr_Raff_2013(iMonth) += disp.OutINV.Qr_Raff_2013(iMonth)

                            End If

                            stbTemp.AppendLine(String.Empty)
                        Next
                    End If

                    'ciclo per calcolare Qsol gia indicizzato per Opaca, Verso (Direzioni), Mese, Pianta 
                    For IMonth As Int16 = 0 To 11

                        stbTemp.AppendLine(String.Empty)
                        stbTemp.Append("Mese: ") : stbTemp.AppendLine(MonthName(IMonth + 1, False))

                        stbTemp.Append("ggMese Riscaldamento: ") : stbTemp.AppendLine(progettoCorrente.ggMeseRiscaldamento(IMonth))
                        stbTemp.Append("ggMese Raffrescamento: ") : stbTemp.AppendLine(progettoCorrente.ggMeseRaffrescamento(IMonth))

                        Dim irradiazione_in_questo_mese As Double
                        Dim H_Gg As Double

                        'prende le ore sole senza ombre per il mese in esame
                        s_TempKEY = function_KEY_Sole_per_beta_gamma(disp.beta, disp.gamma)
                        H_Gg = outINV.dct_Sole_per_beta_gamma(s_TempKEY).H_GG_SenzaOstruzioni(IMonth)

                        irradiazione_in_questo_mese = H_Gg

                        stbTemp.Append("Irradiazione per questo beta e per questo gamma in questo mese: ") : stbTemp.AppendLine(irradiazione_in_questo_mese)

                        'Calcolo Qsol per il mese e aggiungo alla ZNR corrente che è serra
                        If progettoCorrente.MeseRiscaldato(IMonth) Then

                            ' Opaque gains go to the external Qsol_e totals, while window gains
                            ' above go to the internal Qsol_i totals; the formula is otherwise the
                            ' same.
                            disp.OutINV.Qsol_Risc(IMonth) = disp.OutINV.Fshob(IMonth) * disp.OutINV.ASol_Risc(IMonth) * irradiazione_in_questo_mese * progettoCorrente.ggMeseRiscaldamento(IMonth)
                            stbTemp.Append("Qsol e risc: ") : stbTemp.AppendLine(disp.OutINV.Qsol_Risc(IMonth))

                            ZNR.outINV_ZNR_Serra.Qsol_e_risc(IMonth) += disp.OutINV.Qsol_Risc(IMonth)

                        End If

                        If progettoCorrente.MeseRaffrescato(IMonth) Then

                            disp.OutINV.Qsol_Raff(IMonth) = disp.OutINV.Fshob(IMonth) * disp.OutINV.ASol_Raff(IMonth) * irradiazione_in_questo_mese * progettoCorrente.ggMeseRaffrescamento(IMonth)
                            stbTemp.Append("Qsol e raff: ") : stbTemp.AppendLine(disp.OutINV.Qsol_Raff(IMonth))

                            ZNR.outINV_ZNR_Serra.Qsol_e_raff(IMonth) += disp.OutINV.Qsol_Raff(IMonth)

                        End If

                    Next

                ' Thermal bridges and structures against ground add nothing here: no shading,
                ' extra flow or solar gain is computed for them.
                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    'nulla

                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    'nulla

            End Select

            stbTemp.AppendLine(String.Empty)

        Next

        stbTemp.AppendLine(" - Fine ciclo dispersioni - ")
        stbTemp.AppendLine(String.Empty)
        stbTemp.AppendLine("-Conclusioni per questa ZNR-")
        ' The summary lists only months that are heated or cooled, and for each of them only the
        ' totals of the active season.
        For iMonth As Int16 = 0 To 11
            If progettoCorrente.MeseRiscaldato(iMonth) OrElse progettoCorrente.MeseRaffrescato(iMonth) Then
                stbTemp.Append("Mese: ") : stbTemp.AppendLine(MonthName(iMonth + 1, False))

                If progettoCorrente.MeseRiscaldato(iMonth) Then
                    stbTemp.Append("Qr risc: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Qr_Risc_2013(iMonth))
                    stbTemp.Append("Qsol i risc: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Qsol_i_risc(iMonth))
                    stbTemp.Append("Qsol e risc: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Qsol_e_risc(iMonth))
                End If

                If progettoCorrente.MeseRaffrescato(iMonth) Then
                    stbTemp.Append("Qr raff: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Qr_Raff_2013(iMonth))
                    stbTemp.Append("Qsol i raff: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Qsol_i_raff(iMonth))
                    stbTemp.Append("Qsol e raff: ") : stbTemp.AppendLine(ZNR.outINV_ZNR_Serra.Qsol_e_raff(iMonth))
                End If

                stbTemp.AppendLine(String.Empty)
            End If
        Next


        'STAMPA PER ZONA RISCALDATA ------------------------
        stbTemp.AppendLine(String.Empty)
        ' Each heated zone gets this ZNR's totals through the same StringBuilder, so the transfer
        ' details end up in this ZNR's report.
        For Each ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ZR(ZR, ZNR, stbTemp)
        Next
        '---------------------------------------------------

        'scrive il file
        swrScriviTXT("Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ConCheckConsideraApporti_" & ZNR.Descrizione, stbTemp.ToString)
        ' The report is written just above, with a file name made from a fixed prefix and
        ' ZNR.Descrizione; the builder is then cleared and released.
        stbTemp.Clear()
        stbTemp = Nothing

    End Sub

    ''' <summary>
    ''' INVOLUCRO. Trasferisce gli apporti solari e l'extraflusso da ZNR alla ZR.
    ''' </summary>
    Protected Overridable Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_ZNR_ZR(ByRef ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, _
                                      ZNR As TERMOLOG.Archivi.Edificio.clZonaConfinante, sb As Text.StringBuilder)

        ' Under On Error Resume Next a failing statement is skipped and the remaining months are
        ' still added to ZR.
        On Error Resume Next

        Dim OUT_INV_x_serra As TERMOLOG.Archivi.Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
        ' Only a heated zone with a record for this ZNR's Id takes part; a zone without one gets
        ' nothing and the method returns.
        OUT_INV_x_serra = ZR.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR.Id)
        If OUT_INV_x_serra Is Nothing Then Exit Sub

        Dim nMese As Int16
        Dim Q_HxInvVers_e_risc As Double
        Dim Q_CxInvVers_i_risc As Double
        Dim Q_CxInvVers_e_risc As Double
        Dim Q_CxInvVerso_e_raff As Double

        ' Heating values move only when the exchange coefficient Hiu_Risc_2013 is positive, and
        ' then only for heated months.
        If OUT_INV_x_serra.Hiu_Risc_2013 > 0 Then
            sb.AppendLine("La ZNR scambia con la ZR [Riscaldamento]: " & ZR.Descrizione & " - bprimo_trl Risc: " & OUT_INV_x_serra.bprimo_trl_Risc_2013)
            For nMese = 0 To 11
                If progettoCorrente.MeseRiscaldato(nMese) Then
                    'parte riscaldamento
                    sb.Append("Mese: ") : sb.AppendLine(MonthName(nMese + 1, False))

                    ' The share of the heated zone is the ZNR total times bprimo_trl; for example,
                    ' Qr 100 with bprimo 0.4 adds 40 to ZR.outINV.Qr_Risc_Potenza_2013 for that
                    ' month.
                    Dim Q_HxInvVers_Risc As Double = ZNR.outINV_ZNR_Serra.Qr_Risc_2013(nMese) * OUT_INV_x_serra.bprimo_trl_Risc_2013
                    ZR.outINV.Qr_Risc_Potenza_2013(nMese) += Q_HxInvVers_Risc
                    sb.Append("Qr Risc [W] di competenza della ZR (ZNR.Qr_Risc(nMese) * bprimo_trl Risc): ") : sb.AppendLine(Q_HxInvVers_Risc)
                    sb.AppendLine(String.Empty)

                    Q_HxInvVers_e_risc = ZNR.outINV_ZNR_Serra.Qsol_e_risc(nMese) * OUT_INV_x_serra.bprimo_trl_Risc_2013
                    Q_CxInvVers_i_risc = ZNR.outINV_ZNR_Serra.Qsol_i_risc(nMese) * OUT_INV_x_serra.bprimo_trl_Risc_2013
                    ' External and internal solar gains, each scaled by the same bprimo_trl, are
                    ' summed into one heating total for the heated zone; for example (50 + 30) *
                    ' 0.4 adds 32.
                    ZR.outINV.QSol_Da_ZNR_H_2013(nMese) += (Q_HxInvVers_e_risc + Q_CxInvVers_i_risc)
                    sb.Append("Qsol,e Risc di competenza della ZR (ZNR.Qsol_e_risc(nMese) * bprimo_trl Risc): ") : sb.AppendLine(Q_HxInvVers_e_risc)
                    sb.Append("Qsol,i Risc di competenza della ZR (ZNR.Qsol_i_risc(nMese) * bprimo_trl Risc): ") : sb.AppendLine(Q_CxInvVers_i_risc)
                    sb.AppendLine(String.Empty)

                End If
            Next
        End If

        ' Cooling follows the heating block but is gated by Hiu_Raff_2013, uses
        ' bprimo_trl_Raff_2013 and fills the cooling arrays of ZR.
        If OUT_INV_x_serra.Hiu_Raff_2013 > 0 Then
            sb.AppendLine("La ZNR scambia con la ZR [Raffrescamento]: " & ZR.Descrizione & " - bprimo_trl Raff: " & OUT_INV_x_serra.bprimo_trl_Raff_2013)
            For nMese = 0 To 11
                If progettoCorrente.MeseRaffrescato(nMese) Then
                    'parte raffrescamento
                    sb.Append("Mese: ") : sb.AppendLine(MonthName(nMese + 1, False))

                    Dim Q_CxInvVers_Raff As Double = ZNR.outINV_ZNR_Serra.Qr_Raff_2013(nMese) * OUT_INV_x_serra.bprimo_trl_Raff_2013
                    ZR.outINV.Qr_Raff_Potenza_2013(nMese) += Q_CxInvVers_Raff
                    sb.Append("Qr Raff [W] di competenza della ZR (ZNR.Qr_Raff(nMese) * bprimo_trl Raff): ") : sb.AppendLine(Q_CxInvVers_Raff)
                    sb.AppendLine(String.Empty)

                    Q_CxInvVerso_e_raff = ZNR.outINV_ZNR_Serra.Qsol_e_raff(nMese) * OUT_INV_x_serra.bprimo_trl_Raff_2013
                    ' This term scales the ZNR's internal cooling gains Qsol_i_raff and is summed
                    ' with the external one into QSol_Da_ZNR_C_2013.
                    Q_CxInvVers_e_risc = ZNR.outINV_ZNR_Serra.Qsol_i_raff(nMese) * OUT_INV_x_serra.bprimo_trl_Raff_2013

                    ZR.outINV.QSol_Da_ZNR_C_2013(nMese) += (Q_CxInvVerso_e_raff + Q_CxInvVers_e_risc)
                    sb.Append("Qsol,e Raff di competenza della ZR (ZNR.Qsol_e_raff(nMese) * bprimo_trl Raff): ") : sb.AppendLine(Q_CxInvVerso_e_raff)
                    sb.Append("Qsol,i Raff di competenza della ZR (ZNR.Qsol_i_raff(nMese) * bprimo_trl Raff): ") : sb.AppendLine(Q_CxInvVers_e_risc)
                    sb.AppendLine(String.Empty)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Calls the single-zone overload once for each heated zone in ZoneRiscaldate_INV, in
    ''' collection order.
    ''' </summary>
    Private Sub INVOLUCRO_Ombreggiamenti_Extraflusso_ZoneRiscaldate()
        ' Itero su ogni zona riscaldata per assegnare extraflusso e ombreggiamento delle ostruzioni.       
        For Each zr As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
            INVOLUCRO_Ombreggiamenti_Extraflusso_ZoneRiscaldate(zr)
        Next
    End Sub

#End Region

End Class
