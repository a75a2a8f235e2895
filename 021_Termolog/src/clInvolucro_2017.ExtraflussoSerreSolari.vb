' Computes, for one solar greenhouse passed in as Serra, the solar gains it passes to the heated
' zones that border it, and writes a step-by-step trace of the whole calculation to a text file. A
' first pass walks the greenhouse's own dispersions. Windows get a frame fraction, shading factors
' and monthly solar areas. Opaque elements get absorption and surface resistance. Every element
' facing outside or an unheated zone adds its extraflux Qr and its share of the greenhouse
' coefficients kept on Serra.outINV_ZNR_Serra. A second pass walks the heated zones, sums the
' contributions of their dispersions facing this greenhouse into each zone's per-greenhouse
' record, and turns those sums into monthly gains added to the zone totals. The second pass reads
' coefficients the first pass accumulates, so their order matters.
Imports System.Text

Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi

Imports System.Data.SqlServerCe

Partial Public Class clInvolucro_2017
    Inherits clInvolucro

#Region "Variabili Private e Pubbliche Appartenenti SOLO alla CLASSE clInvolucro_2017"


#End Region

#Region "Metodi PRIVATI della Classe INVOLUCRO_2017"


#Region "Calcolo Coefficienti e Dati Parziali Involucro"
    Private Sub INVOLUCRO_Ombreggiamenti_Extraflusso_Apporti_Solari_SerreSolari(ByRef Serra As Archivi.Edificio.clZonaConfinante)

        ' With Resume Next, any runtime error in a statement is ignored and execution goes on with
        ' the next one. A failed step therefore leaves its target holding whatever value it had
        ' before, and the calculation and the trace carry on from there.
        On Error Resume Next

        '21/01/2019 [la procedura viene chiamata dalla procedura INVOLUCRO_LinearizzaStruttureEdiliziePuntualiLocali]
        '21/01/2019 può accadere che fra dispersioni della serra ci sia qualche elemento del quale non è possibile dettagliare l'ombreggiamento
        '21/01/2019 questo avviene quando il define orientato non è compatibile (vedere la procedura INVOLUCRO_Ombreggiamenti_Assegna_Q_B)
        '21/01/2019 dichiarare il nuovo stringbuilder della procedura (sotto, dopo lo sviluppo) fa perdere il testo del DETTAGLIO_ALERT delle dispersioni
        '21/01/2019 ecco perchè il nuovo stringbuilder è dichiarato in testa alla procedura e non nella parte sviluppata...

        Dim DETTAGLIO_ALERT As New Text.StringBuilder

        ' The greenhouse description is used in three ways: as the text that dispersions of heated
        ' zones must carry in Verso to count as facing this greenhouse, as the key for
        ' HoDispersioniVersoQuestaZNR_SerraSolare, and as the suffix of the trace file name.
        Dim str As String = Serra.Descrizione

        DETTAGLIO_ALERT.Append("Nome serra solare: ")
        DETTAGLIO_ALERT.AppendLine(str)

        ' When cooling is excluded for this greenhouse, every cooling branch below is skipped,
        ' through the "= False" test repeated alongside each MeseRaffrescato check. Heating months
        ' are calculated normally.
        If Serra.EscludiRaffrescamento_SerreSolari = True Then

            DETTAGLIO_ALERT.AppendLine("N.B. ESCLUSO IL CALCOLO DEL RAFFRESCAMENTO PER QUESTA SERRA SOLARE")

        End If

        DETTAGLIO_ALERT.Append("Btr_x Risc: ")
        ' The two Btr_x factors printed here are read, not computed, in this procedure. Later each
        ' of them is used as (1 - Btr_x) to scale the extraflux and the indirect opaque gains. For
        ' example, Btr_x = 0.7 keeps 30% of those quantities.
        DETTAGLIO_ALERT.AppendLine(Serra.outINV_ZNR_Serra.Btr_x_Risc_2013)

        DETTAGLIO_ALERT.Append("Btr_x Raff: ")
        DETTAGLIO_ALERT.AppendLine(Serra.outINV_ZNR_Serra.Btr_x_Raff_2013)

        DETTAGLIO_ALERT.AppendLine(String.Empty)

        ' First pass: every dispersion of the greenhouse is printed. Only those for which the
        ' shared test allows and includes a solar gain go on to the calculations by structure
        ' type.
        For Each DisperSerra As clDispersione_11300 In Serra.collDispersioni

            DETTAGLIO_ALERT.AppendLine("Dispersione: " & DisperSerra.Elemento_Disperdente & " - Area dispersione: " & Format(DisperSerra.AreaNetta, "#,##0.00"))
            DETTAGLIO_ALERT.AppendLine("Verso: " & DisperSerra.Verso & " - Direzione: " & DisperSerra.Direzione)
            DETTAGLIO_ALERT.AppendLine("Gamma: " & DisperSerra.gamma & " - Beta: " & DisperSerra.beta)
            DETTAGLIO_ALERT.AppendLine(String.Empty)

            ' Excluded dispersions get only the exclusion message. None of their OutINV values are
            ' touched, and they add nothing to the greenhouse coefficients.
            If clFunzioni_11300.ApportoSolare_dispersioneDiZNRGeneriche_Possibile_e_Incluso(DisperSerra) = False Then

                DETTAGLIO_ALERT.AppendLine("- Apporto solare escluso o non permesso per questa dispersione -")

            Else

                ' The obstruction shading calculation takes the municipality latitude and this
                ' dispersion. Its returned text goes into the trace. The Fshob monthly values on
                ' OutINV are read later in the Sse,i coefficient products for windows.
                DETTAGLIO_ALERT.AppendLine(mdFattoriOmbreggiatura_2013.INVOLUCRO_Ombreggiamenti_Calcola_Fshob(progettoCorrente.istanzaComune.LatitudineG, DisperSerra))

                ' Only windows and the three opaque kinds are calculated. Thermal bridges fall
                ' through to an empty case.
                Select Case DisperSerra.tipoStrutt

                    Case E_TIPO_STRUTTURA.FINESTRA

                        Dim Uw As Single

                        Dim Af As Double

                        Dim myFinestra As Finestra = Nothing
                        ' The window data is looked up by the structure ID of the dispersion. If
                        ' the lookup fails or returns Nothing, the whole window branch is skipped
                        ' and this dispersion contributes nothing.
                        myFinestra = dict_FINESTRE(DisperSerra.IDStruttura)

                        If (myFinestra) IsNot Nothing Then

                            Uw = myFinestra.primoVetro.Ug

                            ' For a double window, the smaller of the two frame areas is used,
                            ' which is the more favourable value for glazing. For example, 0.40
                            ' against 0.35 gives Af = 0.35.
                            If myFinestra.Doppio = True Then

                                If myFinestra.primoGeometria.Af < myFinestra.secondoGeometria.Af Then

                                    Af = myFinestra.primoGeometria.Af

                                Else

                                    Af = myFinestra.secondoGeometria.Af

                                End If

                            Else

                                Af = myFinestra.primoGeometria.Af

                            End If

                            ' The frame fraction is the total frame area of all the elements over
                            ' the net area. For example, 2 elements with Af 0.30 on a net area of
                            ' 3.00 give Ff = 0.2. A zero net area here would give a non-finite
                            ' value.
                            DisperSerra.OutINV.Ff_2013 = (DisperSerra.NElementi * Af) / DisperSerra.AreaNetta

                            DETTAGLIO_ALERT.Append("Af: ")
                            DETTAGLIO_ALERT.AppendLine(Af)
                            DETTAGLIO_ALERT.Append("Ff: ")
                            DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Ff_2013)

                            Dim Zw(0 To 11) As Single
                            Dim Zs(0 To 11) As Single

                            ' Movable screen handling runs once for the window, before the monthly
                            ' loop that reads FShWith and AlfaSol. Its returned text is appended
                            ' to the trace.
                            DETTAGLIO_ALERT.AppendLine(INVOLUCRO_SchermatureMobili(DisperSerra, myFinestra))

                            For Mese As Integer = 0 To 11

                                DETTAGLIO_ALERT.Append("Mese: ")
                                DETTAGLIO_ALERT.AppendLine(MonthName(Mese + 1))

                                'Calcolo AlfaSol
                                DisperSerra.OutINV.AlfaSol(Mese) = clFunzioni_11300.ApportiSolari_fcDaSchermo_Finestra(Mese, DisperSerra.OutINV.G_gl(Mese), progettoCorrente, myFinestra)

                                DETTAGLIO_ALERT.Append("AlfaSol: ")
                                DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.AlfaSol(Mese))

                                ' Heating values are computed only for months the project marks as
                                ' heated. For other months, FShGl_Risc and ASol_Risc keep their
                                ' earlier contents.
                                If progettoCorrente.MeseRiscaldato(Mese) Then

                                    ' When the class's default indexed property is True for this
                                    ' dispersion, the shading factor is forced to 1 and the
                                    ' FShWith/AlfaSol weighting is ignored.
                                    If Me(DisperSerra) Then

                                        DisperSerra.OutINV.FShGl_Risc(Mese) = 1

                                    Else

                                        ' The reduction is weighted by FShWith. For example,
                                        ' FShWith 0.6 and AlfaSol 0.5 give 1 - 0.6 × 0.5 = 0.7.
                                        DisperSerra.OutINV.FShGl_Risc(Mese) = 1 - DisperSerra.OutINV.FShWith(Mese) * (1 - DisperSerra.OutINV.AlfaSol(Mese))

                                    End If

                                    ' The effective solar area is the shading factor × g_gl × net
                                    ' area × glazed fraction. For example, 0.7 × 0.6 × 3.0 × (1 -
                                    ' 0.2) = 1.008.
                                    DisperSerra.OutINV.ASol_Risc(Mese) = DisperSerra.OutINV.FShGl_Risc(Mese) * DisperSerra.OutINV.G_gl(Mese) * DisperSerra.AreaNetta * (1 - DisperSerra.OutINV.Ff_2013)


                                End If

                                ' This is the same construction as the heating case. It runs only
                                ' in cooled months, and only when the greenhouse does not exclude
                                ' cooling.
                                If progettoCorrente.MeseRaffrescato(Mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                                    If Me(DisperSerra) Then

                                        DisperSerra.OutINV.FShGl_Raff(Mese) = 1

                                    Else

                                        DisperSerra.OutINV.FShGl_Raff(Mese) = 1 - DisperSerra.OutINV.FShWith(Mese) * (1 - DisperSerra.OutINV.AlfaSol(Mese))

                                    End If

                                    DisperSerra.OutINV.ASol_Raff(Mese) = DisperSerra.OutINV.FShGl_Raff(Mese) * DisperSerra.OutINV.G_gl(Mese) * DisperSerra.AreaNetta * (1 - DisperSerra.OutINV.Ff_2013)

                                End If

                                DETTAGLIO_ALERT.AppendLine(String.Empty)

                                If progettoCorrente.MeseRiscaldato(Mese) Then

                                    DETTAGLIO_ALERT.Append("FShGl,Risc : ")
                                    DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.FShGl_Risc(Mese))
                                    DETTAGLIO_ALERT.Append("ASol,Risc : ")
                                    DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.ASol_Risc(Mese))

                                End If

                                If progettoCorrente.MeseRaffrescato(Mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                                    DETTAGLIO_ALERT.Append("FShGl,Raff : ")
                                    DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.FShGl_Raff(Mese))
                                    DETTAGLIO_ALERT.Append("ASol,Raff : ")
                                    DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.ASol_Raff(Mese))

                                End If

                            Next

                            'Calcola Rse solo se la dispersione è verso ESTERNO o NON VERSO AMBIENTI CONDIZIONATI
                            INVOLUCRO_ApportiSolari_Calcola_RSE(DisperSerra)

                            DETTAGLIO_ALERT.Append("Rse: ")
                            DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Rse)

                            ' The direction is compared as upper-case strings, so a difference in
                            ' letter case alone does not stop the match. Only dispersions toward
                            ' outside or toward an unheated zone or greenhouse get the extraflux
                            ' section.
                            If DisperSerra.Verso.ToUpper = VERSO_DaEnumAStringa(E_VERSO.Esterno).ToUpper Or _
                               DisperSerra.Verso.ToUpper = VERSO_DaEnumAStringa(E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToUpper Then

                                DETTAGLIO_ALERT.AppendLine(String.Empty)
                                DETTAGLIO_ALERT.AppendLine("Dispersione verso ESTERNO o ZONA NON VERSO ESTERNO => EXTRAFLUSSO")

                                ' For windows, emissivity comes from the window data. The opaque
                                ' branch instead uses a fixed 0.9.
                                DisperSerra.OutINV.Epsilon = myFinestra.Epsilon

                                DETTAGLIO_ALERT.Append("Epsilon: ")
                                DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Epsilon)

                                ' The extraflux routine runs before the monthly loop. The loop
                                ' then reads OutINV.Fir and OutINV.Fr, which that routine is
                                ' expected to have set.
                                DETTAGLIO_ALERT.AppendLine(INVOLUCRO_Extraflusso(DisperSerra))

                                For mese As Int16 = 0 To 11

                                    DETTAGLIO_ALERT.AppendLine(String.Empty)
                                    DETTAGLIO_ALERT.Append("Mese: ")
                                    DETTAGLIO_ALERT.AppendLine(MonthName(mese + 1))

                                    '----------------------------------------------------------------------------------------
                                    'EXTRAFLUSSO
                                    '----------------------------------------------------------------------------------------
                                    If progettoCorrente.meseRiscaldato(mese) Then

                                        ' The extraflux is Fir × Fr reduced by (1 - Btr_x). For
                                        ' example, Fir 2.0, Fr 5.0 and Btr_x 0.7 give 10 × 0.3 =
                                        ' 3.0. The same value is then added into the greenhouse
                                        ' total.
                                        DisperSerra.OutINV.Qr_Risc_2013(mese) = DisperSerra.OutINV.Fir(mese) * DisperSerra.OutINV.Fr(mese) * (1 - Serra.outINV_ZNR_Serra.Btr_x_Risc_2013)

                                        DETTAGLIO_ALERT.Append("Qr Risc: ")
                                        DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Qr_Risc_2013(mese))

                                        ' ---------------------------------------------------
                                        ' Aggiungo informazioni qui in output per le torte  
                                        Serra.outINV_ZNR_Serra.Qr_Risc_2013(mese) += DisperSerra.OutINV.Qr_Risc_2013(mese)
                                        ' The internal coefficient Sse,i for the window multiplies
                                        ' g_gl, the heating shading factor and Fshob. It is summed
                                        ' into the greenhouse coefficient that the second pass
                                        ' multiplies by the window gains of the adjacent zones.
                                        DisperSerra.OutINV.coeff_Sse_i_Risc(mese) = DisperSerra.OutINV.G_gl(mese) * DisperSerra.OutINV.FShGl_Risc(mese) * DisperSerra.OutINV.Fshob(mese)

                                        DETTAGLIO_ALERT.Append("coeff. Sse,i,Risc [g_gl * FShGl_Risc * Fshob]: ")
                                        DETTAGLIO_ALERT.AppendLine(Format(DisperSerra.OutINV.coeff_Sse_i_Risc(mese), "#,##0.00"))

                                        ' Each window adds its coefficient here, so the greenhouse
                                        ' value is a sum over all its qualifying windows. The
                                        ' total starts from whatever value the field held on
                                        ' entry.
                                        Serra.outINV_ZNR_Serra.coeff_Sse_i_Risc(mese) += DisperSerra.OutINV.coeff_Sse_i_Risc(mese)

                                    End If

                                    If progettoCorrente.meseRaffrescato(mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                                        ' This mirrors the heating extraflux but uses the cooling
                                        ' Btr_x.
                                        DisperSerra.OutINV.Qr_Raff_2013(mese) = DisperSerra.OutINV.Fir(mese) * DisperSerra.OutINV.Fr(mese) * (1 - Serra.outINV_ZNR_Serra.Btr_x_Raff_2013)

                                        DETTAGLIO_ALERT.Append("Qr Raff: ")
                                        DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Qr_Raff_2013(mese))

                                        ' ---------------------------------------------------
                                        ' Aggiungo informazioni qui in output per le torte  
                                        Serra.outINV_ZNR_Serra.Qr_Raff_2013(mese) += DisperSerra.OutINV.Qr_Raff_2013(mese)

                                        DisperSerra.OutINV.coeff_Sse_i_Raff(mese) = DisperSerra.OutINV.G_gl(mese) * DisperSerra.OutINV.FShGl_Raff(mese) * DisperSerra.OutINV.Fshob(mese)

                                        DETTAGLIO_ALERT.Append("coeff. Sse,i,Raff [g_gl * FShGl_Raff * Fshob]: ")
                                        DETTAGLIO_ALERT.AppendLine(Format(DisperSerra.OutINV.coeff_Sse_i_Raff(mese), "#,##0.00"))

                                        Serra.outINV_ZNR_Serra.coeff_Sse_i_Raff(mese) += DisperSerra.OutINV.coeff_Sse_i_Raff(mese)

                                    End If

                                    DETTAGLIO_ALERT.AppendLine(String.Empty)

                                Next

                            End If

                        End If

                    ' Opaque elements, elements against the ground and precalculated structures
                    ' share one path. Neither the frame fraction nor shading factors are computed
                    ' for them.
                    Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRU_VS_TERRENO, E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                        ' The text returned by the Fer coefficient routine goes into the trace
                        ' before the monthly absorption values.
                        DETTAGLIO_ALERT.AppendLine(INVOLUCRO_ApportiSolari_Coefficiente_Fer(DisperSerra))

                        For Mese As Int16 = 0 To 11

                            ' The screen factor of an opaque or precalculated element does not
                            ' depend on the month. The same value is copied into all twelve
                            ' AlfaSol slots.
                            DisperSerra.OutINV.AlfaSol(Mese) = DisperSerra.ApportiSolari_fcDaSchermo_OpacaPrecalcolata
                            DETTAGLIO_ALERT.AppendLine("Mese: " & MonthName(Mese + 1) & " - AlfaSol: " & DisperSerra.OutINV.AlfaSol(Mese))

                        Next

                        'Calcola Rse solo se la dispersione è verso ESTERNO o NON VERSO AMBIENTI CONDIZIONATI
                        If DisperSerra.tipoStrutt = E_TIPO_STRUTTURA.STRU_VS_TERRENO Then

                            ' Elements against the ground get a fixed Rse of 0.04 instead of the
                            ' computed value.
                            DisperSerra.OutINV.Rse = 0.04

                        Else

                            INVOLUCRO_ApportiSolari_Calcola_RSE(DisperSerra)

                        End If

                        DETTAGLIO_ALERT.Append("Rse: ")
                        DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Rse)

                        If DisperSerra.Verso.ToUpper = VERSO_DaEnumAStringa(E_VERSO.Esterno).ToUpper Or _
                           DisperSerra.Verso.ToUpper = VERSO_DaEnumAStringa(E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE).ToUpper Then

                            DETTAGLIO_ALERT.AppendLine(String.Empty)
                            DETTAGLIO_ALERT.AppendLine("Dispersione verso ESTERNO o ZONA NON VERSO ESTERNO => EXTRAFLUSSO")

                            ' Opaque elements always use an emissivity of 0.9 in the extraflux.
                            DisperSerra.OutINV.Epsilon = 0.9

                            DETTAGLIO_ALERT.Append("Epsilon : ")
                            DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Epsilon)

                            DETTAGLIO_ALERT.AppendLine(INVOLUCRO_Extraflusso(DisperSerra))

                            For mese As Int16 = 0 To 11

                                DETTAGLIO_ALERT.AppendLine(String.Empty)
                                DETTAGLIO_ALERT.Append("Mese: ")
                                DETTAGLIO_ALERT.AppendLine(MonthName(mese + 1))

                                '----------------------------------------------------------------------------------------
                                'EXTRAFLUSSO
                                '----------------------------------------------------------------------------------------
                                If progettoCorrente.meseRiscaldato(mese) Then

                                    ' This is the same extraflux rule as for windows. Opaque
                                    ' elements, however, add no Sse,i coefficient; they add to the
                                    ' external coefficient Sse,e computed below.
                                    DisperSerra.OutINV.Qr_Risc_2013(mese) = DisperSerra.OutINV.Fir(mese) * DisperSerra.OutINV.Fr(mese) * (1 - Serra.outINV_ZNR_Serra.Btr_x_Risc_2013)

                                    DETTAGLIO_ALERT.Append("Qr Risc: ")

                                    DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Qr_Risc_2013(mese))

                                    ' ---------------------------------------------------
                                    ' Aggiungo informazioni qui in output per le torte  
                                    Serra.outINV_ZNR_Serra.Qr_Risc_2013(mese) += DisperSerra.OutINV.Qr_Risc_2013(mese)

                                End If

                                If progettoCorrente.meseRaffrescato(mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                                    DisperSerra.OutINV.Qr_Raff_2013(mese) = DisperSerra.OutINV.Fir(mese) * DisperSerra.OutINV.Fr(mese) * (1 - Serra.outINV_ZNR_Serra.Btr_x_Raff_2013)

                                    DETTAGLIO_ALERT.Append("Qr Raff: ")
                                    DETTAGLIO_ALERT.AppendLine(DisperSerra.OutINV.Qr_Raff_2013(mese))

                                    ' ---------------------------------------------------
                                    ' Aggiungo informazioni qui in output per le torte  
                                    Serra.outINV_ZNR_Serra.Qr_Raff_2013(mese) += DisperSerra.OutINV.Qr_Raff_2013(mese)

                                End If

                                Dim f_irr As Double

                                ' Irradiation is looked up in the sun table of this instance using
                                ' a key built from the element's tilt (beta) and azimuth (gamma).
                                ' The monthly value taken is the one without obstructions.
                                f_irr = Me.outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(DisperSerra.beta, DisperSerra.gamma)).H_GG_SenzaOstruzioni(mese)

                                DETTAGLIO_ALERT.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                DETTAGLIO_ALERT.AppendLine(f_irr)

                                Dim contributo As Double

                                ' The external opaque contribution is AlfaSol × net area × Rse ×
                                ' Me.U for this element and month × irradiation. It is computed
                                ' for every month, whether heated or cooled.
                                contributo = DisperSerra.OutINV.AlfaSol(mese) * DisperSerra.AreaNetta * DisperSerra.OutINV.Rse * Me.U(DisperSerra, mese) * f_irr

                                ' ---------------------------------------------------
                                ' Aggiungo informazioni qui in output per le torte                                                         
                                DETTAGLIO_ALERT.Append("coeff. Sse,e [AlfaSol * AreaNetta * Rse * U * Irradiazione]: ")
                                DETTAGLIO_ALERT.AppendLine(Format(contributo, "#,##0.00"))

                                ' Sse,e accumulates over all opaque dispersions of the greenhouse.
                                ' In the second pass it is added to each zone's opaque
                                ' contributions before the indirect gain is formed.
                                Serra.outINV_ZNR_Serra.coeff_Sse_e(mese) += contributo

                                DETTAGLIO_ALERT.AppendLine(String.Empty)

                            Next

                        End If

                    ' Thermal bridges carry no solar gain.
                    Case E_TIPO_STRUTTURA.PONTE, E_TIPO_STRUTTURA.PONTEINTERNO

                        'nq

                End Select

                DETTAGLIO_ALERT.AppendLine(String.Empty)

            End If

        Next

        ' Second pass: the greenhouse coefficients are now complete. They are combined with the
        ' contributions of every heated zone bordering this greenhouse.
        DETTAGLIO_ALERT.AppendLine("- Fine ciclo dispersioni della serra solare [" & str & "]-")
        DETTAGLIO_ALERT.AppendLine(String.Empty)

        DETTAGLIO_ALERT.AppendLine("Extraflusso della serra solare [" & str & "]")

        DETTAGLIO_ALERT.AppendLine("- Inizio ciclo zone riscaldate -")
        DETTAGLIO_ALERT.AppendLine(String.Empty)

        ' The label text is set only for zones that have dispersions toward this greenhouse, and
        ' it is reused in the monthly lines of that zone.
        Dim strChiaveZNR_Serra As String

        ' This holds the zone's output record kept for this greenhouse. Contributions are summed
        ' into it and the monthly gains Qsol_si and Qsol_se are stored in it.
        Dim OUTINV_ZNR_x_SERRA As clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare

        For Each ZnrNoMia As clZonaRiscaldata_11300 In Me.ZoneRiscaldate_INV

            ' Zones with no dispersion toward this greenhouse skip the calculation. They still
            ' reach the summary printing further down.
            If ZnrNoMia.HoDispersioniVersoQuestaZNR_SerraSolare(str) = True Then

                strChiaveZNR_Serra = " per [" & ZnrNoMia.Descrizione & "], per [" & str & "]: "

                ' The per-greenhouse record is found by the greenhouse ID. If it is not found,
                ' every write to it fails, and Resume Next carries on without adding those values.
                OUTINV_ZNR_x_SERRA = ZnrNoMia.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(Serra.Id)

                DETTAGLIO_ALERT.AppendLine("Zona riscaldata: " & ZnrNoMia.Descrizione & " ha dispersioni verso [" & str & "]")
                DETTAGLIO_ALERT.AppendLine(String.Empty)

                For Each locNoMIO As clLocale_11300 In ZnrNoMia.collLocali

                    For Each disperNoMIA As clDispersione_11300 In locNoMIO.collDispersioni

                        ' A dispersion counts only if it is flagged as facing a greenhouse and its
                        ' Verso text matches this greenhouse's description, ignoring case.
                        ' Dispersions facing other greenhouses are skipped.
                        If disperNoMIA.Verso_SerraSolare = True Then

                            If disperNoMIA.Verso.ToUpper = str.ToUpper Then

                                DETTAGLIO_ALERT.AppendLine("Locale: " & locNoMIO.Descrizione & " - Dispersione: " & disperNoMIA.Elemento_Disperdente & " - Area dispersione: " & Format(disperNoMIA.AreaNetta, "#,##0.00"))
                                DETTAGLIO_ALERT.AppendLine("Verso: " & disperNoMIA.Verso & " - Direzione: " & disperNoMIA.Direzione)
                                DETTAGLIO_ALERT.AppendLine("Gamma: " & disperNoMIA.gamma & " - Beta: " & disperNoMIA.beta)
                                DETTAGLIO_ALERT.AppendLine(String.Empty)

                                Select Case disperNoMIA.tipoStrutt

                                    Case E_TIPO_STRUTTURA.FINESTRA

                                        ' Zone windows use the g_gl, Ff_2013 and shading factors
                                        ' already stored on their own OutINV. No window values are
                                        ' recalculated here.
                                        For Mese As Integer = 0 To 11

                                            DETTAGLIO_ALERT.Append("Mese: ")
                                            DETTAGLIO_ALERT.AppendLine(MonthName(Mese + 1))

                                            Dim f_irr As Double

                                            f_irr = Me.outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disperNoMIA.beta, disperNoMIA.gamma)).H_GG_SenzaOstruzioni(Mese)

                                            DETTAGLIO_ALERT.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                            DETTAGLIO_ALERT.AppendLine(f_irr)

                                            If progettoCorrente.MeseRiscaldato(Mese) Then

                                                Dim contributo As Double
                                                ' The window gain into the greenhouse is g_gl × net
                                                ' area × glazed fraction × heating shading factor ×
                                                ' irradiation. For example, 0.6 × 2.0 × 0.8 × 0.9 ×
                                                ' 50 = 43.2.
                                                contributo = disperNoMIA.OutINV.G_gl(Mese) * disperNoMIA.AreaNetta * (1 - disperNoMIA.OutINV.Ff_2013) * disperNoMIA.OutINV.FShGl_Risc(Mese) * f_irr
                                                disperNoMIA.OutINV.contributo_Sis_i_Risc(Mese) = contributo

                                                ' ---------------------------------------------------
                                                ' Aggiungo informazioni qui in output per le torte                                                         
                                                DETTAGLIO_ALERT.Append("contributo Sis,i,Risc [g_gl * Ag * FShGl_Risc * Irradianza]: ")
                                                DETTAGLIO_ALERT.AppendLine(disperNoMIA.OutINV.contributo_Sis_i_Risc(Mese))

                                                ' Window contributions of all matching dispersions
                                                ' in all rooms of the zone are summed into the
                                                ' zone's record for this greenhouse.
                                                OUTINV_ZNR_x_SERRA.contributo_Sis_Risc_Finestre(Mese) += disperNoMIA.OutINV.contributo_Sis_i_Risc(Mese)

                                            End If

                                            If progettoCorrente.MeseRaffrescato(Mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                                                Dim contributo As Double
                                                ' This is the cooling counterpart. It uses the
                                                ' cooling shading factor and is skipped when the
                                                ' greenhouse excludes cooling.
                                                contributo = disperNoMIA.OutINV.G_gl(Mese) * disperNoMIA.AreaNetta * (1 - disperNoMIA.OutINV.Ff_2013) * disperNoMIA.OutINV.FShGl_Raff(Mese) * f_irr
                                                disperNoMIA.OutINV.contributo_Sis_i_Raff(Mese) = contributo

                                                ' ---------------------------------------------------
                                                ' Aggiungo informazioni qui in output per le torte                                                         
                                                DETTAGLIO_ALERT.Append("contributo Sis,i,Raff [g_gl * Ag * FShGl_Raff * Irradianza]: ")
                                                DETTAGLIO_ALERT.AppendLine(disperNoMIA.OutINV.contributo_Sis_i_Raff(Mese))

                                                OUTINV_ZNR_x_SERRA.contributo_Sis_Raff_Finestre(Mese) += disperNoMIA.OutINV.contributo_Sis_i_Raff(Mese)

                                            End If

                                            DETTAGLIO_ALERT.AppendLine(String.Empty)
                                        Next

                                    Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRU_VS_TERRENO, E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                                        For Mese As Int16 = 0 To 11

                                            DETTAGLIO_ALERT.Append("Mese: ")
                                            DETTAGLIO_ALERT.AppendLine(MonthName(Mese + 1))

                                            Dim f_irr As Double

                                            f_irr = Me.outINV.dct_Sole_per_beta_gamma(function_KEY_Sole_per_beta_gamma(disperNoMIA.beta, disperNoMIA.gamma)).H_GG_SenzaOstruzioni(Mese)

                                            DETTAGLIO_ALERT.Append("Irradiazione per questo beta e per questo gamma in questo mese: ")
                                            DETTAGLIO_ALERT.AppendLine(f_irr)

                                            ' The opaque contribution uses the same formula as the
                                            ' greenhouse's own Sse,e. It is computed for all
                                            ' twelve months with no heating or cooling test.
                                            disperNoMIA.OutINV.contributo_Sis_e(Mese) = disperNoMIA.OutINV.AlfaSol(Mese) * disperNoMIA.AreaNetta * disperNoMIA.OutINV.Rse * Me.U(disperNoMIA, Mese) * f_irr

                                            ' ---------------------------------------------------
                                            ' Aggiungo informazioni qui in output per le torte
                                            DETTAGLIO_ALERT.Append("contributo Sis,e [AlfaSol * AreaNetta * Rse * U * Irradianza]: ")
                                            DETTAGLIO_ALERT.AppendLine(disperNoMIA.OutINV.contributo_Sis_e(Mese))

                                            ' All opaque and precalculated contributions of the
                                            ' zone toward this greenhouse are summed here. They
                                            ' are later added to the greenhouse Sse,e.
                                            OUTINV_ZNR_x_SERRA.contributo_Sis_Opache_Precalcolate(Mese) += disperNoMIA.OutINV.contributo_Sis_e(Mese)

                                            DETTAGLIO_ALERT.AppendLine(String.Empty)

                                        Next

                                    Case E_TIPO_STRUTTURA.PONTE, E_TIPO_STRUTTURA.PONTEINTERNO
                                        'nq
                                End Select

                                DETTAGLIO_ALERT.AppendLine(String.Empty)

                            End If

                        End If

                    Next

                Next

                DETTAGLIO_ALERT.AppendLine("- Fine ciclo dispersioni della zona riscaldata [" & ZnrNoMia.Descrizione & "]-")
                DETTAGLIO_ALERT.AppendLine(String.Empty)

                ' For each month, the zone record is printed and then combined with the greenhouse
                ' coefficients. The results are added to the zone's overall "from greenhouse"
                ' totals.
                For Mese As Integer = 0 To 11

                    DETTAGLIO_ALERT.Append("Mese: ")
                    DETTAGLIO_ALERT.AppendLine(MonthName(Mese + 1))

                    DETTAGLIO_ALERT.Append("coeff. Sse,e di [" & str & "]: ")
                    DETTAGLIO_ALERT.AppendLine(Serra.outINV_ZNR_Serra.coeff_Sse_e(Mese))

                    DETTAGLIO_ALERT.Append("contributo Sis (Opache_Precalcolate)" & strChiaveZNR_Serra)
                    DETTAGLIO_ALERT.AppendLine(OUTINV_ZNR_x_SERRA.contributo_Sis_Opache_Precalcolate(Mese))

                    If progettoCorrente.MeseRiscaldato(Mese) Then

                        DETTAGLIO_ALERT.Append("coeff.Sse,i,Risc di [" & str & "]: ")
                        DETTAGLIO_ALERT.AppendLine(Serra.outINV_ZNR_Serra.coeff_Sse_i_Risc(Mese))

                        DETTAGLIO_ALERT.Append("contributo Sis,Risc,Finestre" & strChiaveZNR_Serra)
                        DETTAGLIO_ALERT.AppendLine(OUTINV_ZNR_x_SERRA.contributo_Sis_Risc_Finestre(Mese))

                    End If

                    If progettoCorrente.MeseRaffrescato(Mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                        DETTAGLIO_ALERT.Append("coeff. Sse,i,Raff di [" & str & "]: ")
                        DETTAGLIO_ALERT.AppendLine(Serra.outINV_ZNR_Serra.coeff_Sse_i_Raff(Mese))

                        DETTAGLIO_ALERT.Append("contributo Sis,Raff,Finestre" & strChiaveZNR_Serra)
                        DETTAGLIO_ALERT.AppendLine(OUTINV_ZNR_x_SERRA.contributo_Sis_Raff_Finestre(Mese))

                    End If

                    DETTAGLIO_ALERT.AppendLine(String.Empty)

                    If progettoCorrente.MeseRiscaldato(Mese) Then

                        ' The direct gain is the greenhouse Sse,i × the zone window contribution ×
                        ' the heating days of the month. For example, 0.5 × 43.2 × 31 = 669.6.
                        OUTINV_ZNR_x_SERRA.Qsol_si_Risc(Mese) = Serra.outINV_ZNR_Serra.coeff_Sse_i_Risc(Mese) * OUTINV_ZNR_x_SERRA.contributo_Sis_Risc_Finestre(Mese) * progettoCorrente.ggMeseRiscaldamento(Mese)

                        DETTAGLIO_ALERT.Append("Qsol,si,Risc" & strChiaveZNR_Serra)
                        DETTAGLIO_ALERT.AppendLine(OUTINV_ZNR_x_SERRA.Qsol_si_Risc(Mese))

                        ' Adding into the zone total lets gains from several greenhouses bordering
                        ' the same zone build up in one monthly value.
                        ZnrNoMia.outINV.QSol_i_Da_SERRA_H_2013(Mese) += OUTINV_ZNR_x_SERRA.Qsol_si_Risc(Mese)

                    End If

                    If progettoCorrente.MeseRaffrescato(Mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                        ' This is the cooling direct gain, using the cooling coefficient and the
                        ' cooling days count.
                        OUTINV_ZNR_x_SERRA.Qsol_si_Raff(Mese) = Serra.outINV_ZNR_Serra.coeff_Sse_i_Raff(Mese) * OUTINV_ZNR_x_SERRA.contributo_Sis_Raff_Finestre(Mese) * progettoCorrente.ggMeseRaffrescamento(Mese)

                        DETTAGLIO_ALERT.Append("Qsol,si,Raff" & strChiaveZNR_Serra)
                        DETTAGLIO_ALERT.AppendLine(OUTINV_ZNR_x_SERRA.Qsol_si_Raff(Mese))

                        ZnrNoMia.outINV.QSol_i_Da_SERRA_C_2013(Mese) += OUTINV_ZNR_x_SERRA.Qsol_si_Raff(Mese)

                    End If

                    If progettoCorrente.MeseRiscaldato(Mese) Then

                        ' The indirect gain combines the zone's opaque contribution and the
                        ' greenhouse Sse,e, reduced by (1 - Btr_x), then scaled by Sse,i and the
                        ' days count. For example, 0.5 × (10 + 20) × 0.3 × 31 = 139.5.
                        OUTINV_ZNR_x_SERRA.Qsol_se_Risc(Mese) = Serra.outINV_ZNR_Serra.coeff_Sse_i_Risc(Mese) * (OUTINV_ZNR_x_SERRA.contributo_Sis_Opache_Precalcolate(Mese) + Serra.outINV_ZNR_Serra.coeff_Sse_e(Mese)) * (1 - Serra.outINV_ZNR_Serra.Btr_x_Risc_2013) * progettoCorrente.ggMeseRiscaldamento(Mese)

                        DETTAGLIO_ALERT.Append("Qsol,se,Risc" & strChiaveZNR_Serra)
                        DETTAGLIO_ALERT.AppendLine(OUTINV_ZNR_x_SERRA.Qsol_se_Risc(Mese))

                        ZnrNoMia.outINV.QSol_e_Da_SERRA_H_2013(Mese) += OUTINV_ZNR_x_SERRA.Qsol_se_Risc(Mese)

                    End If

                    If progettoCorrente.MeseRaffrescato(Mese) And Serra.EscludiRaffrescamento_SerreSolari = False Then

                        ' This is the cooling indirect gain, using the cooling Btr_x and the
                        ' cooling days.
                        OUTINV_ZNR_x_SERRA.Qsol_se_Raff(Mese) = Serra.outINV_ZNR_Serra.coeff_Sse_i_Raff(Mese) * (OUTINV_ZNR_x_SERRA.contributo_Sis_Opache_Precalcolate(Mese) + Serra.outINV_ZNR_Serra.coeff_Sse_e(Mese)) * (1 - Serra.outINV_ZNR_Serra.Btr_x_Raff_2013) * progettoCorrente.ggMeseRaffrescamento(Mese)

                        DETTAGLIO_ALERT.Append("Qsol,se,Raff" & strChiaveZNR_Serra)
                        DETTAGLIO_ALERT.AppendLine(OUTINV_ZNR_x_SERRA.Qsol_se_Raff(Mese))

                        ZnrNoMia.outINV.QSol_e_Da_SERRA_C_2013(Mese) += OUTINV_ZNR_x_SERRA.Qsol_se_Raff(Mese)

                    End If

                    DETTAGLIO_ALERT.AppendLine(String.Empty)

                Next

            End If

            ' This summary runs for every heated zone, including zones not bordering this
            ' greenhouse. It prints the running totals, which may include gains from other
            ' greenhouses.
            DETTAGLIO_ALERT.Append("Zona riscaldata:")
            DETTAGLIO_ALERT.AppendLine(ZnrNoMia.Descrizione)

            For Mese As Integer = 0 To 11

                DETTAGLIO_ALERT.Append("Mese: ")
                DETTAGLIO_ALERT.AppendLine(MonthName(Mese + 1))

                If progettoCorrente.MeseRiscaldato(Mese) Then

                    DETTAGLIO_ALERT.Append("Qsol_i da SERRA H: ")
                    DETTAGLIO_ALERT.AppendLine(ZnrNoMia.outINV.QSol_i_Da_SERRA_H_2013(Mese))

                    DETTAGLIO_ALERT.Append("Qsol_e da SERRA H: ")
                    DETTAGLIO_ALERT.AppendLine(ZnrNoMia.outINV.QSol_e_Da_SERRA_H_2013(Mese))

                End If

                ' Unlike the calculation above, this cooling summary does not check whether the
                ' greenhouse excludes cooling. Excluded greenhouses therefore still show the
                ' zone's current cooling totals.
                If progettoCorrente.MeseRaffrescato(Mese) Then

                    DETTAGLIO_ALERT.Append("Qsol_i da SERRA C: ")
                    DETTAGLIO_ALERT.AppendLine(ZnrNoMia.outINV.QSol_i_Da_SERRA_C_2013(Mese))

                    DETTAGLIO_ALERT.Append("Qsol_e da SERRA C: ")
                    DETTAGLIO_ALERT.AppendLine(ZnrNoMia.outINV.QSol_e_Da_SERRA_C_2013(Mese))

                End If

                DETTAGLIO_ALERT.AppendLine(String.Empty)

            Next

            DETTAGLIO_ALERT.AppendLine(String.Empty)

        Next

        ' The record reference is released once every zone has been processed.
        OUTINV_ZNR_x_SERRA = Nothing

        ' The trace file name ends with the greenhouse description, so each greenhouse writes its
        ' own file.
        swrScriviTXT("Ombreggiamenti_Extraflusso_Apporti_Solari_SerreSolari_" & str, DETTAGLIO_ALERT.ToString())

        DETTAGLIO_ALERT.Clear()
        DETTAGLIO_ALERT = Nothing

    End Sub

#End Region


#End Region

End Class
