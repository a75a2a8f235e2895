' Computes the lighting energy of a building's non-residential zones. There are four parts: a
' monthly exterior share spread over heated zones by floor area, a monthly interior demand for
' each room of each heated zone driven by daylight through south-facing windows, a monthly
' parasitic demand, and the same interior and parasitic values for unheated bordering zones, which
' are then handed out to the rooms of the heated zones they border. CaricaDati loads the zone
' collection and gives each room its own lighting input and power share. IlluminazioneInterna then
' runs the four interior steps in a fixed order, so the unheated-zone shares are already in the
' room accumulators when the heated-zone steps add their own values with +=. All per-zone and
' per-room results live in the outILL objects, Qill adds up their seasonal totals, and every step
' runs under On Error Resume Next, so a failing statement is skipped and the run carries on with
' the values already stored.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
''' <summary>
''' Overrides the lighting steps of clIlluminazione for the room-by-room method. Interior values are
''' worked out for each clLocale_11300 inside a heated zone, while exterior lighting and the
''' unheated zones are handled for the zone as a whole. The class declares no fields of its own and
''' works only on the inherited collections, flags and the outILL/inpILL objects of zones and rooms.
''' </summary>
Public Class clIlluminazione_Locali
    Inherits clIlluminazione

#Region "Property"

    ''' <summary>
    ''' Adds, for every heated zone that is non-residential and has lighting, the seasonal interior
    ''' and parasitic values of each of its rooms plus the zone's own seasonal exterior value. Zones
    ''' failing either test add nothing, and an empty collection returns 0. The seasonal figures are
    ''' read from outILL as they stand, so the result reflects whatever IlluminazioneEsterna and
    ''' IlluminazioneInterna last stored there; reading Qill before those steps returns the values
    ''' left by Azzera or by an earlier run.
    ''' </summary>
    Public Overrides ReadOnly Property Qill As Double
        Get
            Dim QillT As Double = 0
            For Each ZONA As clZonaRiscaldata_11300 In ZoneRiscaldate
                If ZONA.E_Residenziale = False Then
                    If ZONA.boolIlluminazionePresente = True Then
                        For Each LOCALE As clLocale_11300 In ZONA.collLocali
                            QillT += LOCALE.outILL.Qill_int_m_Stagionale
                            QillT += LOCALE.outILL.Qill_int_p_Stagionale
                        Next
                        ' The exterior value is added once per zone, outside the room loop,
                        ' because IlluminazioneEsterna stores it on the zone's outILL and never on
                        ' the rooms.
                        QillT += ZONA.outILL.Qill_est_m_Stagionale
                    End If
                End If
            Next
            Return QillT
        End Get
    End Property

#End Region


#Region "Pubbliche"

#End Region

#Region "Private"

    ' #####################  ILLUMINAZIONE ESTERNA ############################
    Protected Overrides Sub IlluminazioneEsterna()
        ' Under On Error Resume Next any runtime error skips only the failing statement and
        ' execution continues with the next one, so a failed lookup or division leaves the
        ' affected outILL field at its previous value instead of stopping the whole calculation.
        ' The same pattern opens every procedure below.
        On Error Resume Next
        ' The status label and the progress bar move one step for each calculation step.
        ' Application.DoEvents lets the form process pending messages, so the label and bar
        ' repaint before the long loops that follow.
        If mostraStato = True AndAlso Not Stato Is Nothing Then
            Stato.Text = My.Resources.Illuminazione_esterna
            Progress.Value += 1
            Application.DoEvents()
        End If
        ' ===============================
        ' STAMPA TXT
        ' ===============================
        Dim NomeTxt As String
        ' The colon joins two statements under one single-line If, so both the file name and the
        ' writer are created only when AbilitaTXT is set; every later write and the final Close
        ' carry the same test. The False argument makes the writer overwrite an existing file
        ' rather than append to it.
        If AbilitaTXT Then NomeTxt = CreaNomeTxt("IlluminazioneEsterna") : swrScrivi = New IO.StreamWriter(NomeTxt & ".txt", False)
        ' ===============================
        ' calcolo la superficie utile totale da considerare nel caso di inquadramento tabellare
        ' ===============================
        SupUtileTotale = 0
        ' SupUtileTotale becomes the denominator of frazioneZona further down. It adds the floor
        ' area of each non-residential zone with lighting: under Tutto or Una_Unita_Immobiliare
        ' every such zone counts, under Una_Zona_Riscaldata only those whose GUID_UI equals this
        ' calculation's GUID. Example: qualifying zones of 100, 200 and 100 m² give 400 under
        ' Tutto.
        For Each ZONA As clZonaRiscaldata_11300 In ZoneRiscaldate
            If ZONA.E_Residenziale = False Then
                If ZONA.boolIlluminazionePresente = True Then
                    Select Case QuantoCalcolo
                        Case E_QUANTO_CALCOLO.Tutto, E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                            SupUtileTotale += ZONA.SupUtile
                        Case E_QUANTO_CALCOLO.Una_Zona_Riscaldata
                            If ZONA.GUID_UI = GUID Then
                                SupUtileTotale += ZONA.SupUtile
                            End If
                    End Select
                End If
            End If
        Next
        ' ===============================
        ' STAMPA TXT
        ' ===============================
        If AbilitaTXT Then swrScrivi.WriteLine("SupUtile totale: " & SupUtileTotale)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        ' ===============================
        ' calcolo per ogni zona riscaldata
        ' ===============================
        For Each ZONA As clZonaRiscaldata_11300 In ZoneRiscaldate
            If ZONA.E_Residenziale = False Then
                If ZONA.boolIlluminazionePresente = True Then
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata: " & ZONA.Descrizione & " - S Utile:" & ZONA.SupUtile)
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                    ' A project-wide flag rather than a zone setting: when the luminous flux
                    ' reduction is present, every zone's exterior energy is halved through a
                    ' factor of 0.5; otherwise the factor is 1 and leaves the product unchanged.
                    If progettoCorrente.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna = True Then
                        ZONA.outILL.fattoreRiduzioneOraria = 0.5
                    Else
                        ZONA.outILL.fattoreRiduzioneOraria = 1
                    End If
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("fattoreRiduzioneOraria: " & ZONA.outILL.fattoreRiduzioneOraria)

                    ' The zone's part of the exterior load follows its floor area. With the 400 m²
                    ' total above, a 100 m² zone gets 0.25, and the fractions of all counted zones
                    ' add up to 1. Floating-point division does not raise on a zero divisor, so a
                    ' SupUtileTotale of 0 produces Infinity or NaN here rather than an error.
                    ZONA.outILL.frazioneZona = ZONA.SupUtile / SupUtileTotale
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("frazioneZona: " & ZONA.outILL.frazioneZona)
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                    ' For each month m from 0 to 11, Qill_est_m(m) is Pill × 4200 × 3600 ×
                    ' fattoreRiduzioneOraria × frazioneZona × days in the month / 365 / 1,000,000,
                    ' labelled MJ. The days over 365 spread one yearly amount over the months:
                    ' because the year is fixed at 2010, February always has 28 days and the
                    ' twelve fractions add up to exactly 1. Example: Pill 1000, factor 1, fraction
                    ' 0.5, January: 1000 × 4200 × 3600 × 0.5 × 31 / 365 / 1e6 ≈ 642.1.
                    For m = 0 To 11 ' -> indice del mese
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1))


                        ' ** POTENZA MEDIA SU ALL'INTERO ANNO ****
                        Dim Pill As Double = progettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna
                        ' ==========================
                        ' VERIFICA DEL CONFRONTA
                        ' ==========================
                        If CONFRONTA And CONFRONTA_RelampingEsterno Then
                            ' In comparison mode with exterior relamping, the power is scaled by
                            ' the ratio of the efficiency before to the efficiency after. Example:
                            ' Pill 1000 with a before value of 60 and an after value of 100 gives
                            ' 600. Pill is read again from the project at the top of each month,
                            ' so this scaling happens once per month and never compounds.
                            Dim TempP As Double = Pill * CONFRONTA_EfficienzaRelamping_Prima_Esterno
                            Pill = TempP / CONFRONTA_EfficienzaRelamping_Dopo_Esterno
                        End If

                        '-------------------------------------------------
                        ' ILLUMINAZIONE ESTERNA 
                        '-------------------------------------------------
                        ZONA.outILL.Qill_est_m(m) = (Pill * 4200 * 3600 * ZONA.outILL.fattoreRiduzioneOraria * ZONA.outILL.frazioneZona * Date.DaysInMonth(2010, m + 1)) / 365 / 1000000 '[MJ]
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Qill_est_m [MJ]: " & ZONA.outILL.Qill_est_m(m))
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    Next
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("Qill_est_m_Stagionale [MJ]: " & ZONA.outILL.Qill_est_m_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                End If
            End If
        Next

        ' ===============================
        ' STAMPA TXT
        ' ===============================
        If AbilitaTXT Then swrScrivi.Close()

    End Sub

    ' #####################  ILLUMINAZIONE INTERNA ############################

    ' ############## ENERGIA ELETTRICA PER ILLUMINAZIONE ARTIFICIALE ###############################
    Protected Overrides Sub IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale()
        On Error Resume Next
        '-----------------------------------------------------------
        ' AVANZAMENTO
        '-----------------------------------------------------------
        If mostraStato = True AndAlso Not Stato Is Nothing Then
            Stato.Text = My.Resources.Illuminazione_interna_energia_
            Progress.Value += 1
            Application.DoEvents()
        End If

        Dim Pill As Double
        Dim NomeTxt As String
        ' Pill, NomeTxt and strPRINT are shared by all rooms in the loops below. strPRINT stays
        ' Nothing when AbilitaTXT is off, and every use of it sits inside an AbilitaTXT test.
        Dim strPRINT As Text.StringBuilder = Nothing
        '-----------------------------------------------------------
        ' PER OGNI ZONA RISCALDATA
        '-----------------------------------------------------------
        For Each ZoneRisc As clZonaRiscaldata_11300 In ZoneRiscaldate
            ' Only non-residential zones with lighting are processed, the same two tests used by
            ' Qill and IlluminazioneEsterna. As a result, every room that Qill adds up has passed
            ' through this method.
            If ZoneRisc.E_Residenziale = False Then
                If ZoneRisc.boolIlluminazionePresente = True Then
                    '-----------------------------------------------------------
                    ' PER OGNI LOCALE
                    '-----------------------------------------------------------
                    For Each LOCALE As clLocale_11300 In ZoneRisc.collLocali
                        ' Each room gets a fresh StringBuilder, so its trace starts empty and is
                        ' written to a file of its own at the end of the room's block.
                        If AbilitaTXT Then strPRINT = New Text.StringBuilder
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then strPRINT.AppendLine("Zona riscaldata: " & ZoneRisc.Descrizione & " - Locale: " & LOCALE.Descrizione & " - S Utile: " & LOCALE.SUtile)
                        If AbilitaTXT Then strPRINT.AppendLine("")

                        '-------------------------------------------------------------
                        ' PARAGRAFO 3.3.2.1 UNI 11300-2
                        '-------------------------------------------------------------
                        '-----------------------------------------------------------
                        ' PER OGNI DISPERSIONE ora comprende solo parete verso l'esterno e pavimento e sopra il suolo e con terreno
                        '-----------------------------------------------------------
                        For Each disperd As clDispersione_11300 In LOCALE.collDispersioni
                            ' Only windows (FINESTRA) marked Includi_Apportosolare feed the
                            ' daylight figures, and among them only those whose Verso matches the
                            ' first entry of VERSO_DaEnumAStringa, compared without regard to
                            ' case. Every other element of the room is skipped. A room with no
                            ' such window adds nothing to its area sums, and that case is handled
                            ' when I_O is computed.
                            If disperd.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA And disperd.Includi_Apportosolare = True Then
                                '-----------------------------------------------------------
                                ' SOLO ESPOSIZIONE VERSO SUD
                                '-----------------------------------------------------------
                                If disperd.Verso.ToUpper = VERSO_DaEnumAStringa(0).ToUpper Then ' Sud
                                    ' ===============================
                                    ' STAMPA TXT
                                    ' ===============================
                                    If AbilitaTXT Then
                                        ' Only counted windows appear in the trace; walls, floors
                                        ' and non-matching windows leave no line in the file.
                                        strPRINT.AppendLine("Dispersione: " & disperd.Elemento_Disperdente & " - Area: " & Format(disperd.AreaNetta, "#,##0.00"))
                                        strPRINT.AppendLine("Verso: " & disperd.Verso & " - Direzione: " & disperd.Direzione)
                                        strPRINT.AppendLine("Gamma: " & disperd.gamma & " - Beta: " & disperd.beta)
                                        strPRINT.AppendLine("")
                                    End If
                                    '-------------------------------------------------------------
                                    ' Calcolo Area vetri della finestra (s - Superficie "vetronata" o parzialmente vetronata delle chiusure trasparenti) per ciascun orientamento
                                    '-------------------------------------------------------------
                                    ' TROVO LA STRUTTURA DELLA DISPERDENTE CORRENTE
                                    With LOCALE.outILL
                                        ' Glass area adds the Ag of the window's structure times
                                        ' NElementi, looking the structure up in
                                        ' DizionarioStrutture under "2|" followed by IDStruttura.
                                        ' If the key is missing, the lookup raises and On Error
                                        ' Resume Next skips this addition: that window then adds
                                        ' no glass area but still adds its AreaNetta to
                                        ' AreaTotaleSerramenti just below. Both sums grow with +=
                                        ' from whatever outILL held when the method started.
                                        .AreaTotaleVetri += progettoCorrente.IstanzaProprieta.DizionarioStrutture("2|" & disperd.IDStruttura.ToString).Ag * disperd.NElementi
                                        '-------------------------------------------------------------
                                        ' Calcolo Area serramenti
                                        '-------------------------------------------------------------
                                        .AreaTotaleSerramenti += disperd.AreaNetta
                                    End With
                                    '-----------------------------------------------------------
                                    ' 2.2.1.5.2 Fattore di ombreggiatura.
                                    '-----------------------------------------------------------
                                    ' si determinano i fattori di ombreggiatura relativi alla 
                                    ' radiazione diretta trasmessa Fsh,ob per ciascuna chiusura trasparente,
                                    ' per ciascun mese del periodo di riscaldamento con le modalità riportate nel prospetto XI.
                                    '-----------------------------------------------------------
                                    ' -----------------------------------------------------------------------------------------------------------------
                                    ' Fattori ombreggiamento STAGIONALI calcolati seguendo nuovo BOZZA UNI 11300-2 del 2013 
                                    ' -----------------------------------------------------------------------------------------------------------------
                                    Call mdFattoriOmbreggiatura_2013.INVOLUCRO_Ombreggiamenti_Calcola_Fshob(LatitudineG, disperd) 'i risultati sono contenuti in disperd.OutINV

                                    '-----------------------------------------------------------
                                    ' STAMPA TXT
                                    '-----------------------------------------------------------
                                    For ms As Integer = 0 To 11 ' -> indice del mese
                                        If AbilitaTXT Then
                                            strPRINT.AppendLine("Mese: " & MonthName(ms + 1))
                                            strPRINT.AppendLine("Fhor: " & disperd.OutINV.Fhor(ms))
                                            strPRINT.AppendLine("Fov: " & disperd.OutINV.Fov(ms))
                                            strPRINT.AppendLine("Ffin_SX: " & disperd.OutINV.Ffin_SX(ms))
                                            strPRINT.AppendLine("Ffin_DX: " & disperd.OutINV.Ffin_DX(ms))
                                            strPRINT.AppendLine("Ffin: " & disperd.OutINV.Ffin(ms))
                                            strPRINT.AppendLine("F sh,ob: " & disperd.OutINV.Fshob(ms))
                                            strPRINT.AppendLine("")
                                        End If

                                        '-----------------------------------------------------------
                                        ' PRODOTTO  F sh,ob per S/A totale
                                        '-----------------------------------------------------------
                                        With LOCALE.outILL
                                            ' disperd.OutINV.Fshob has just been filled for this
                                            ' window by INVOLUCRO_Ombreggiamenti_Calcola_Fshob,
                                            ' which runs only after IlluminazioneInterna has
                                            ' called CreaDictionary_FattoriOmbreggiatura. Each
                                            ' month adds the window's shading factor weighted by
                                            ' its net area, and dividing by AreaTotaleSerramenti
                                            ' later turns the sum into an area-weighted mean.
                                            ' Example: windows of 2 m² with Fshob 0.8 and 1 m²
                                            ' with 0.5 give 2.1, and 2.1 / 3 = 0.7.
                                            .prodotto_Fshob_per_AreaNetta(ms) += disperd.OutINV.Fshob(ms) * disperd.AreaNetta
                                        End With
                                    Next
                                    If AbilitaTXT Then strPRINT.AppendLine("")
                                End If
                            End If
                        Next

                        '-----------------------------------------------------------
                        ' STAMPA TXT
                        '-----------------------------------------------------------
                        If AbilitaTXT Then
                            ' The monthly products and the two area sums are written once, after
                            ' the window loop, so the trace shows the room's final values rather
                            ' than partial sums.
                            For ms As Integer = 0 To 11 ' -> indice del mese
                                strPRINT.AppendLine("Mese: " & MonthName(ms + 1))
                                strPRINT.AppendLine("prodotto_Fshob_per_AreaNetta: " & LOCALE.outILL.prodotto_Fshob_per_AreaNetta(ms))
                                strPRINT.AppendLine("")
                            Next
                            strPRINT.AppendLine("AreaTotaleSerramenti: " & LOCALE.outILL.AreaTotaleSerramenti)
                            strPRINT.AppendLine("AreaTotaleVetri: " & LOCALE.outILL.AreaTotaleVetri)
                            strPRINT.AppendLine("")
                        End If
                        '-------------------------------------------------------------
                        ' PARAGRAFO 3.3.2.2 UNI 11300-2
                        '-------------------------------------------------------------


                        '-------------------------------------------------------------
                        ' 4.2.1.5.3 Fattore di illuminamento Costante.
                        ' si determina il rapporto IT di area vetrata relativo a ciascun orientamento
                        '-------------------------------------------------------------
                        LOCALE.outILL.I_T = LOCALE.outILL.AreaTotaleSerramenti / LOCALE.SUtile

                        '-------------------------------------------------------------
                        ' si determina la Trasmittanza luminosa TauD65 con cui le superfici finestrate lasciano passare la luce attraverso ciascuna chiusura trasparente,
                        ' che si valuta in base alle caratteristiche del vetro in termini di trasmittanza nell'arco del giorno luce riportato nel prospetto XIV.
                        '-------------------------------------------------------------
                        If progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle Then
                            ' With a double-skin glazed facade the glass transmittance is taken as
                            ' 1, and the facade's effect is carried by FGDF instead. The two
                            ' project-level tests that follow share the same flag, so TauD65 and
                            ' FGDF always switch together.
                            LOCALE.outILL.TauD65 = 1
                        Else
                            ' Without a double-skin facade, TauD65 depends only on the glass type
                            ' in the room's inpILL, which is the clone CaricaDati made from the
                            ' zone's lighting input.
                            LOCALE.outILL.TauD65 = cl_INPUT_Illuminazione.function_TauD65(LOCALE.inpILL.TipoVetroSerramenti)
                        End If
                        '-------------------------------------------------------------
                        ' si determina il fattore di trasmissione luminosa del gruppo GDF
                        '-------------------------------------------------------------
                        If progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle Then
                            ' FGDF multiplies the project's luminous transmission factor by kGDF_1
                            ' and kGDF_3; the × 1 has no effect on the product. Without a
                            ' double-skin facade FGDF is 1 and leaves I_O unchanged.
                            LOCALE.outILL.FGDF = progettoCorrente.Ill_FattoreTrasmissioneLuminosa * kGDF_1 * 1 * kGDF_3
                        Else
                            LOCALE.outILL.FGDF = 1
                        End If

                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then
                            strPRINT.AppendLine("I_T: " & LOCALE.outILL.I_T)
                            strPRINT.AppendLine("TauD65: " & LOCALE.outILL.TauD65)
                            strPRINT.AppendLine("FGDF: " & LOCALE.outILL.FGDF)
                            strPRINT.AppendLine("")
                        End If

                        '---------------------------------------------------------------------------
                        ' PARAGRAFO 4.3.2.2 UNI 11300-2
                        '---------------------------------------------------------------------------
                        '-------------------------------------------------------------
                        ' 4.2.1.5.1 Rapporto di luce diurna in corrispondenza di un punto scelto all'interno dell'ambiente.
                        ' si determina il rapporto tra l'irradianza E'int diffusa sul punto scelto all'interno dell'ambiente ( contributo della luce diurna) e contemporaneamente,
                        ' l'irradianza E'est esterna sulla superficie di appoggio orizzontale sul piano utile di calcolo (contributo luminoso diffuso del cielo schermato). 
                        '-------------------------------------------------------------
                        For m = 0 To 11 ' -> indice del mese
                            ' I_T, set above, is the room's counted window area divided by its
                            ' floor area; for example, 5 m² of windows in a 50 m² room give 0.1,
                            ' and a zero floor area makes it Infinity or NaN. I_O(m) is the
                            ' area-weighted mean shading factor times FGDF. A room with no counted
                            ' window area takes I_O = 1, which avoids dividing by zero. In the
                            ' earlier example, a mean of 0.7 with FGDF 1 gives I_O = 0.7.
                            If LOCALE.outILL.AreaTotaleSerramenti = 0 Then
                                LOCALE.outILL.I_O(m) = 1
                            Else
                                LOCALE.outILL.I_O(m) = LOCALE.outILL.prodotto_Fshob_per_AreaNetta(m) / LOCALE.outILL.AreaTotaleSerramenti * LOCALE.outILL.FGDF
                            End If

                            '-------------------------------------------------------------
                            ' 4.2.1.5 Fattore Medio di Luce Diurna
                            ' Ai fini del rispetto del livello minimo di illuminazione da assicurare per un determinato tipo di ambiente si deve considerare il Fattore Medio di Luce Diurna.
                            '-------------------------------------------------------------
                            LOCALE.outILL.Dc(m) = (4.13 + 20 * LOCALE.outILL.I_T - 3.4000000000000004) * LOCALE.outILL.I_O(m)

                            ' Dc(m), just above, is (4.13 + 20 × I_T − 3.4000000000000004) ×
                            ' I_O(m); with I_T 0.1 and I_O 0.7 this is about 2.73 × 0.7 ≈ 1.91.
                            ' D_percentuale scales it by k1 of the glass and window areas, the
                            ' project's K2 and K3, and TauD65. Example: k1, K2 and K3 all 1 with
                            ' TauD65 0.8 give about 1.53. k1 is called again for the trace, so it
                            ' must return the same value for the same areas.
                            LOCALE.outILL.D_percentuale(m) = LOCALE.outILL.Dc(m) * Me.k1(LOCALE.outILL.AreaTotaleVetri, LOCALE.outILL.AreaTotaleSerramenti) * progettoCorrente.Ill_K2 * progettoCorrente.Ill_K3 * LOCALE.outILL.TauD65
                            '-------------------------------------------------------------
                            ' 4.2.1.4 Classificazione della profondita del pozzo luminoso
                            ' Ai fini del corretto dimensionamento dell'impianto di illuminazione artificiale, un ambiente viene classificato in base alla sua profondita misurata 
                            ' a partire dal contorno dell'apertura destinata all'illuminazione naturale. La classificazione della profondita puo essere messa in relazione con il fattore  
                            ' medio di luce diurna previsto al paragrafo 6.5.2.1.2.6, evidenziando le categorie di ambiente di cui al paragrafo 6.5.2.1.2.1.
                            '-------------------------------------------------------------
                            If LOCALE.outILL.D_percentuale(m) < 1 Then
                                ' The daylight value picks one of four classes, which then serve
                                ' as the table key for a, b, FD_c and CD_s. Below 1 gives _1, from
                                ' 1 up to but not including 2 gives _2, from 2 below 3 gives _3,
                                ' and everything else gives _4; the 1.53 above falls in _2. A NaN
                                ' D_percentuale, such as one caused by a zero floor area, fails
                                ' every comparison and ends in _4.
                                LOCALE.outILL.D(m) = cl_INPUT_Illuminazione.E_D._1
                            ElseIf LOCALE.outILL.D_percentuale(m) >= 1 And LOCALE.outILL.D_percentuale(m) < 2 Then
                                LOCALE.outILL.D(m) = cl_INPUT_Illuminazione.E_D._2
                            ElseIf LOCALE.outILL.D_percentuale(m) >= 2 And LOCALE.outILL.D_percentuale(m) < 3 Then
                                LOCALE.outILL.D(m) = cl_INPUT_Illuminazione.E_D._3
                            Else
                                LOCALE.outILL.D(m) = cl_INPUT_Illuminazione.E_D._4
                            End If

                            '-------------------------------------------------------------
                            ' 4.2.1.2.4 Scelta dei parametri
                            ' Le precedenti espressioni contengono alcuni parametri 
                            ' 1.selezionabile fra i valori stabil1t1 dalla norma UNI EN 15193, in base al tipo di ambiente. 
                            ' 2. selezionabile nell'ambito dei valori riportati nella norma UNI EN 15193, tal1dall'utente 
                            '-------------------------------------------------------------
                            LOCALE.outILL.a(m) = cl_INPUT_Illuminazione.function_a(LOCALE.inpILL.TipoIlluminamentoAmbiente, LOCALE.outILL.D(m))
                            ' a and b are both looked up from the room's TipoIlluminamentoAmbiente
                            ' and this month's class. If the class changes from one month to the
                            ' next, both coefficients change together.
                            LOCALE.outILL.b(m) = cl_INPUT_Illuminazione.function_b(LOCALE.inpILL.TipoIlluminamentoAmbiente, LOCALE.outILL.D(m))

                            '-------------------------------------------------------------
                            ' PARAGRAFO 4.2.1.2 UNI 11300-2
                            ' -------------------------------------------------------------
                            '4.2.1.2.1 Fattore medio di sfruttamento della luce solare, FD.
                            '-------------------------------------------------------------
                            LOCALE.outILL.FD_s(m) = LOCALE.outILL.a(m) + LOCALE.outILL.b(m) * LatitudineSess

                            ' FD_s(m), just above, is a + b × LatitudineSess, a straight line in
                            ' the site latitude. In comparison mode with interior relamping, the
                            ' light-control type passed to FD_c comes from the comparison setting
                            ' instead of the room's own input. Unlike the power scaling further
                            ' down, this test does not also require CONFRONTA.
                            If CONFRONTA_RelampingInterno Then
                                LOCALE.outILL.FD_c(m) = cl_INPUT_Illuminazione.function_FD_c(CONFRONTA_Relamping_LuceArtificiale_Interno, LOCALE.outILL.D(m))
                            Else
                                LOCALE.outILL.FD_c(m) = cl_INPUT_Illuminazione.function_FD_c(LOCALE.inpILL.TipoSistemaControlloLuceArtificiale, LOCALE.outILL.D(m))
                            End If

                            ' CD_s is the only factor in this chain that receives the month index
                            ' directly; a, b and FD_c change between months only through the class
                            ' D(m).
                            LOCALE.outILL.CD_s(m) = cl_INPUT_Illuminazione.function_CD_s(progettoCorrente, LOCALE.outILL.D(m), m)

                            ' F_asterisco is the product of FD_s, FD_c and CD_s. Later, FD = 1 −
                            ' F_asterisco, so a value above 1 would give a negative FD; the
                            ' capping pass below deals with such months.
                            LOCALE.outILL.F_asterisco(m) = LOCALE.outILL.FD_s(m) * LOCALE.outILL.FD_c(m) * LOCALE.outILL.CD_s(m)

                            ' ===============================
                            ' STAMPA TXT
                            ' ===============================
                            If AbilitaTXT Then
                                strPRINT.AppendLine("Mese: " & MonthName(m + 1))
                                strPRINT.AppendLine("I_O: " & LOCALE.outILL.I_O(m))
                                strPRINT.AppendLine("Dc: " & LOCALE.outILL.Dc(m))
                                strPRINT.AppendLine("k1: " & Me.k1(LOCALE.outILL.AreaTotaleVetri, LOCALE.outILL.AreaTotaleSerramenti))
                                strPRINT.AppendLine("k2: " & progettoCorrente.Ill_K2)
                                strPRINT.AppendLine("k3: " & progettoCorrente.Ill_K3)
                                strPRINT.AppendLine("D_percentuale: " & LOCALE.outILL.D_percentuale(m))
                                strPRINT.AppendLine("D: " & LOCALE.outILL.D(m))
                                strPRINT.AppendLine("a: " & LOCALE.outILL.a(m))
                                strPRINT.AppendLine("b: " & LOCALE.outILL.b(m))
                                strPRINT.AppendLine("FD_s: " & LOCALE.outILL.FD_s(m))
                                strPRINT.AppendLine("FD_c: " & LOCALE.outILL.FD_c(m))
                                strPRINT.AppendLine("CD_s: " & LOCALE.outILL.CD_s(m))
                                strPRINT.AppendLine("F_asterisco: " & LOCALE.outILL.F_asterisco(m))
                                strPRINT.AppendLine("")
                            End If

                        Next
                        '--------------------------------------------------------------------------------------------------------------
                        ' STAMPA TXT
                        '--------------------------------------------------------------------------------------------------------------
                        If AbilitaTXT Then strPRINT.AppendLine("")
                        '-------------------------------------------------------------
                        ' Se questi risultano maggiori dell'unita, tali valori devono essere posti 
                        ' pari all'unita e il relativo disavanzo deve Essere Ridistribuito sugli altri mesi con periodo di riscaldamento,
                        ' in proporzione al loro apporto gratuito.
                        '-------------------------------------------------------------
                        Dim F_asterisco_MAGGIORE1 As Boolean = False
                        ' One scan decides whether the capping pass runs at all. It stops at the
                        ' first month strictly above 1, so a month at exactly 1 does not trigger
                        ' the pass.
                        For m = 0 To 11
                            If LOCALE.outILL.F_asterisco(m) > 1 Then
                                F_asterisco_MAGGIORE1 = True
                                Exit For
                            End If
                        Next
                        If F_asterisco_MAGGIORE1 Then
                            '--------------------------------------------------------------------------------------------------------------
                            ' STAMPA TXT
                            '--------------------------------------------------------------------------------------------------------------
                            If AbilitaTXT Then
                                strPRINT.AppendLine("Entro nell'iterazione: F_asterisco è > 1 almeno per un mese.")
                                strPRINT.AppendLine("")
                            End If
                            ' Each pass caps months at 1 and records their excess in Disavanzo,
                            ' while months below 1 get a Disavanzo of 0 and become receivers, with
                            ' their calendar days in NGiorni. Because the test here is >= 1, a
                            ' month already at exactly 1 also gets a Disavanzo of 0 and its full
                            ' days, so a month capped in one pass can receive a share in the next.
                            ' The pass repeats because added shares can lift a receiver above 1
                            ' again, and it ends once Disavanzo_Stagionale from the pass just
                            ' finished is at most 0.
                            Do
                                For m = 0 To 11
                                    '--------------------------------------------------------------------------------------------------------------
                                    ' STAMPA TXT
                                    '--------------------------------------------------------------------------------------------------------------
                                    If AbilitaTXT Then strPRINT.AppendLine("Mese: " & MonthName(m + 1))
                                    If LOCALE.outILL.F_asterisco(m) >= 1 Then
                                        ' The excess is kept for the month and F_asterisco is set
                                        ' to exactly 1. FD for this month then becomes 0, so the
                                        ' daytime term of Qill_int_m vanishes and only the night
                                        ' hours count.
                                        LOCALE.outILL.Disavanzo(m) = LOCALE.outILL.F_asterisco(m) - 1
                                        LOCALE.outILL.F_asterisco(m) = 1
                                        If AbilitaTXT Then
                                            strPRINT.AppendLine("Disavanzo: " & LOCALE.outILL.Disavanzo(m))
                                            strPRINT.AppendLine("Setto F_asterisco = 1")
                                        End If
                                    Else
                                        LOCALE.outILL.Disavanzo(m) = 0
                                        If AbilitaTXT Then strPRINT.AppendLine("Setto disavanzo = 0")
                                    End If
                                    '-------------------------------------------------------------
                                    ' GUARDO QUALI SONO I MESI con disavanzo = 0
                                    '-------------------------------------------------------------
                                    If LOCALE.outILL.Disavanzo(m) = 0 Then LOCALE.outILL.NGiorni(m) = Date.DaysInMonth(2010, m + 1) Else LOCALE.outILL.NGiorni(m) = 0
                                    If AbilitaTXT Then
                                        strPRINT.AppendLine("NGiorni: " & LOCALE.outILL.NGiorni(m))
                                        strPRINT.AppendLine("")
                                    End If

                                Next
                                '--------------------------------------------------------------------------------------------------------------
                                ' STAMPA TXT
                                '--------------------------------------------------------------------------------------------------------------
                                If AbilitaTXT Then
                                    strPRINT.AppendLine("Disavanzo_Stagionale: " & LOCALE.outILL.Disavanzo_Stagionale)
                                    strPRINT.AppendLine("NGiorni_Stagionale: " & LOCALE.outILL.NGiorni_Stagionale)
                                    strPRINT.AppendLine("")
                                End If
                                If LOCALE.outILL.NGiorni_Stagionale = 0 Then Exit Do

                                For m = 0 To 11
                                    ' Each receiving month gets a part in proportion to its
                                    ' calendar days, not to its own F_asterisco. Example:
                                    ' Disavanzo_Stagionale 0.3 and NGiorni_Stagionale 334 give a
                                    ' 31-day month 0.3 × 31 / 334 ≈ 0.028. Months with NGiorni 0
                                    ' get nothing. With NGiorni_Stagionale 0 every month is already
                                    ' capped at 1, and the pass ends above.
                                    LOCALE.outILL.Redistribuzione(m) = LOCALE.outILL.Disavanzo_Stagionale * LOCALE.outILL.NGiorni(m) / LOCALE.outILL.NGiorni_Stagionale
                                    ' Adding rather than assigning keeps the month's own
                                    ' F_asterisco and raises it by its share. Capped months, whose
                                    ' NGiorni is 0, stay at exactly 1.
                                    LOCALE.outILL.F_asterisco(m) += LOCALE.outILL.Redistribuzione(m)
                                    '--------------------------------------------------------------------------------------------------------------
                                    ' STAMPA TXT
                                    '--------------------------------------------------------------------------------------------------------------
                                    If AbilitaTXT Then
                                        strPRINT.AppendLine("Mese: " & MonthName(m + 1))
                                        strPRINT.AppendLine("Redistribuzione: " & LOCALE.outILL.Redistribuzione(m))
                                        strPRINT.AppendLine("F_asterisco: " & LOCALE.outILL.F_asterisco(m))
                                        strPRINT.AppendLine("")
                                    End If
                                Next
                            Loop Until LOCALE.outILL.Disavanzo_Stagionale <= 0
                        Else
                            '--------------------------------------------------------------------------------------------------------------
                            ' STAMPA TXT
                            '--------------------------------------------------------------------------------------------------------------
                            If AbilitaTXT Then
                                strPRINT.AppendLine("Non entro nell'iterazione: F_asterisco non è mai > 1.")
                                strPRINT.AppendLine("")
                            End If
                        End If
                        '-------------------------------------------------------------
                        ' CASO GENERALE
                        '-------------------------------------------------------------
                        '4.2.1.3 Fattori di riduzione del fabbisogno I fattori di riduzione del fabbisogno tengono conto della disponibilita di luce diurna all'interno dell'ambiente.
                        '4.2.1.3.1 Fattore Fc di illuminamento costante
                        '-------------------------------------------------------------
                        LOCALE.outILL.FC = cl_INPUT_Illuminazione.function_Fc(LOCALE.inpILL.FattoreIlluminamentoCostante)
                        '-----------------------------------------------------------
                        ' STAMPA TXT
                        '-----------------------------------------------------------
                        If AbilitaTXT Then strPRINT.AppendLine("FC: " & LOCALE.outILL.FC)

                        '-------------------------------------------------------------
                        ' 4.2.1.3.2 Fattore Fa di adattamento del livello minimo di illuminamento al tipo di ambiente
                        '-------------------------------------------------------------
                        If LOCALE.inpILL.impostafaPersonale Then
                            ' faPersonale impostato in XML file tramite il pannello diagnosi
                            ' -------------------------------------------------------------------
                            LOCALE.outILL.Fa = LOCALE.inpILL.faPersonale
                            If AbilitaTXT Then strPRINT.AppendLine("Fa personale: " & LOCALE.outILL.Fa)
                        Else
                            ' Without a personal value, function_Fa takes the zone's
                            ' classification and sub-classification together with the room's
                            ' cmbTipologiaAmbiente. These are the same arguments CaricaDati uses
                            ' when it fills inpILL.faPersonale.
                            LOCALE.outILL.Fa = cl_INPUT_Illuminazione.function_Fa(ZoneRisc.Classificazione, ZoneRisc.SubClassificazione, LOCALE.cmbTipologiaAmbiente)
                            If AbilitaTXT Then strPRINT.AppendLine("Fa: " & LOCALE.outILL.Fa)
                        End If


                        '-------------------------------------------------------------
                        ' 4.2.1.3.3 Fattore Foc di occupazione del locale
                        '-------------------------------------------------------------
                        If CONFRONTA_RelampingInterno Then
                            ' Foc uses the same switch as FD_c: whenever
                            ' CONFRONTA_RelampingInterno is set, the comparison's presence-control
                            ' setting replaces the room's own, whatever the value of CONFRONTA. Fa
                            ' and Foc are both stored on outILL before function_Fo runs, and
                            ' function_Fo receives that same outILL, so keep them above the Fo
                            ' call.
                            LOCALE.outILL.Foc = cl_INPUT_Illuminazione.function_Foc(CONFRONTA_Relamping_ControlloPresenza_Interno)
                        Else
                            LOCALE.outILL.Foc = cl_INPUT_Illuminazione.function_Foc(LOCALE.inpILL.TipoSistemaControlloPresenza)
                        End If

                        '-------------------------------------------------------------
                        ' 4.2.1.3.4 Fattore Fo di riduzione del periodo di funzionamento dell'impianto;
                        '-------------------------------------------------------------
                        LOCALE.outILL.Fo = cl_INPUT_Illuminazione.function_Fo(progettoCorrente, ZoneRisc.Classificazione, LOCALE.cmbTipologiaAmbiente, LOCALE.SUtile, LOCALE.inpILL, LOCALE.outILL)

                        '-----------------------------------------------------------
                        ' STAMPA TXT
                        '-----------------------------------------------------------
                        If AbilitaTXT Then
                            strPRINT.AppendLine("Foc: " & LOCALE.outILL.Foc)
                            strPRINT.AppendLine("Fo: " & LOCALE.outILL.Fo)
                            strPRINT.AppendLine("")
                        End If

                        '-------------------------------------------------------------
                        ' PARAGRAFO 4.2.1.1 UNI 11300-2
                        '-------------------------------------------------------------
                        For m = 0 To 11
                            ' ===============================
                            ' STAMPA TXT
                            ' ===============================
                            If AbilitaTXT Then strPRINT.AppendLine("Mese: " & MonthName(m + 1))
                            '-------------------------------------------------------------
                            ' 4.2.1.1.1 Analisi dell'apporto gratuito in ambiente - Fattore Giornaliero di Utilizzo Della Luce Diurna
                            ' Il metodo si basa sull'introduzione del fattore FD (fattore di utilizzo della luce solare) che introduce l'apporto gratuito in ambiente nel computo 
                            ' del fabbisogno di energia elettrica per il sistema di illuminazione artificiale.
                            '-------------------------------------------------------------   

                            LOCALE.outILL.FD(m) = 1 - LOCALE.outILL.F_asterisco(m)
                            '-------------------------------------------------------------
                            ' 4.2.1.1.2 Tempo di occupazione diurno
                            '-------------------------------------------------------------
                            If StoCalcolando_DIAGNOSI = True AndAlso ZoneRisc.Illuminazione.Diagnosi_ModificaOreILL Then
                                ' In diagnosis mode, when the zone allows its lighting hours to be
                                ' edited, the daytime hours come from the zone's monthly diagnosis
                                ' table and the night hours are forced to 0 just below. All usage
                                ' then counts as daytime and is reduced by FD. Otherwise both
                                ' values come from tables keyed by the zone's classification and
                                ' the month.
                                LOCALE.outILL.tD(m) = ZoneRisc.Illuminazione.Diagnosi_OreILL_Mensile(m)
                            Else
                                ' function_tD and function_tN take only the zone's classification
                                ' and the month index, so every room of a zone gets the same
                                ' hours.
                                LOCALE.outILL.tD(m) = cl_INPUT_Illuminazione.function_tD(ZoneRisc.Classificazione, m)
                            End If

                            '-------------------------------------------------------------
                            ' 4.2.1.1.3 Tempo di occupazione notturno
                            If StoCalcolando_DIAGNOSI = True AndAlso ZoneRisc.Illuminazione.Diagnosi_ModificaOreILL Then
                                LOCALE.outILL.tN(m) = 0
                            Else

                                LOCALE.outILL.tN(m) = cl_INPUT_Illuminazione.function_tN(ZoneRisc.Classificazione, m)
                            End If

                            '-------------------------------------------------------------
                            ' 4.2.1.1 Fabbisogno di energia elettrica per illuminazione 
                             ' AA) P0 potenza installata impianto di illuminazione artificiale nel locale in kW 
                             ' AB) tD periodo diurno () RISCALDAMENTO in ore
                             ' AC) tN periodo notturno () in ore
                             ' Qill,elett,m = (0,001) {P0 * Fc * [(tD*3600*Fo,m*FD,m ) + (tN*3600* Fo,m)]}
                            '-------------------------------------------------------------
                            ' Determinazione della Potenza totale installata nell'ambiente
                            Pill = LOCALE.PotenzaTotaleIlluminazioneArtificiale(ZoneRisc.Classificazione)
                            ' ==========================
                            ' VERIFICA DEL CONFRONTA
                            ' ==========================
                            If CONFRONTA And CONFRONTA_RelampingInterno Then
                                ' Same before/after efficiency ratio as for exterior lighting,
                                ' using the interior values. Pill is read again from the room at
                                ' the start of each month, so the scaling happens once per month.
                                Dim TempP As Double = Pill * CONFRONTA_EfficienzaRelamping_Prima_Interno
                                Pill = TempP / CONFRONTA_EfficienzaRelamping_Dopo_Interno
                            End If
                            ' Adds Pill × FC × (tD × 3600 × Fo × FD + tN × 3600 × Fo) / 1,000,000
                            ' to the month's value, labelled MJ. It adds instead of assigning
                            ' because
                            ' IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_ZNR
                            ' has already placed this room's share of the bordering unheated zones
                            ' in Qill_int_m. Example: Pill 500, FC 1, Fo 1, tD 200, FD 0.4, tN 50
                            ' give 500 × (288,000 + 180,000) / 1e6 = 234.
                            LOCALE.outILL.Qill_int_m(m) += Pill * LOCALE.outILL.FC * ((LOCALE.outILL.tD(m) * 3600 * LOCALE.outILL.Fo * LOCALE.outILL.FD(m)) + (LOCALE.outILL.tN(m) * 3600 * LOCALE.outILL.Fo)) / 1000000

                            '-----------------------------------------------------------
                            ' STAMPA TXT
                            '-----------------------------------------------------------
                            If AbilitaTXT Then
                                strPRINT.AppendLine("FD: " & LOCALE.outILL.FD(m))
                                strPRINT.AppendLine("tD: " & LOCALE.outILL.tD(m))
                                strPRINT.AppendLine("tN: " & LOCALE.outILL.tN(m))
                                strPRINT.AppendLine("Qill_int_m [MJ]: " & LOCALE.outILL.Qill_int_m(m))
                                strPRINT.AppendLine("")
                            End If

                        Next
                        '-----------------------------------------------------------
                        ' STAMPA TXT
                        '-----------------------------------------------------------
                        If AbilitaTXT Then
                            strPRINT.AppendLine("tD Stagionale [h]: " & LOCALE.outILL.tD_Stagionale)
                            strPRINT.AppendLine("tN Stagionale [h]: " & LOCALE.outILL.tN_Stagionale)
                            strPRINT.AppendLine("Qill_int_m Stagionale [MJ]: " & LOCALE.outILL.Qill_int_m_Stagionale)
                            strPRINT.AppendLine("")
                            '======================================================================
                            'sgancio il file txt
                            '======================================================================
                            NomeTxt = CreaNomeTxt("IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_" & ZoneRisc.Descrizione & "_" & LOCALE.Descrizione)
                            ' Each room gets its own trace file, named from the zone and room
                            ' descriptions. The whole StringBuilder is written in one go and the
                            ' shared swrScrivi writer is closed straight away.
                            swrScrivi = New IO.StreamWriter(NomeTxt & ".txt", False)
                            swrScrivi.Write(strPRINT.ToString)
                            swrScrivi.Close()
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    Protected Overrides Sub IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_ZNR()
        On Error Resume Next
        '-----------------------------------------------------------
        ' AVANZAMENTO
        '-----------------------------------------------------------
        If mostraStato = True AndAlso Not Stato Is Nothing Then
            Stato.Text = My.Resources.Illuminazione_interna_energia_
            Progress.Value += 1
            Application.DoEvents()
        End If

        Dim Pill As Double
        Dim NomeTxt As String
        '-----------------------------------------------------------
        ' PER OGNI ZONA NON RISCALDATA
        '-----------------------------------------------------------
        If ZoneNONRiscaldate Is Nothing Then Exit Sub
        ' Each unheated zone that is non-residential and has CalcolaIlluminazione set goes through
        ' the same daylight sequence as a heated room, but for the zone as a whole, using its own
        ' windows, floor area and inpILL. When the collection is Nothing the method returns
        ' earlier, before the distribution part, so no heated room receives a share.
        For Each ZoneNONRisc As clZonaConfinante In ZoneNONRiscaldate
            If ZoneNONRisc.E_Residenziale = False Then
                If ZoneNONRisc.CalcolaIlluminazione = True Then
                    '======================================================================
                    'sgancio il file txt
                    '======================================================================
                    If AbilitaTXT Then
                        ' Opens one trace file for each unheated zone; it is closed at the end of
                        ' that zone's block.
                        NomeTxt = CreaNomeTxt("IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_ZNR_" & ZoneNONRisc.Descrizione)
                        swrScrivi = New IO.StreamWriter(NomeTxt & ".txt", False)
                    End If
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("Zona non riscaldata: " & ZoneNONRisc.Descrizione & " - S Utile: " & ZoneNONRisc.SupUtile)
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                    '-----------------------------------------------------------
                    ' PER OGNI DISPERSIONE ora comprende solo parete verso l'esterno e pavimento e sopra il suolo e con terreno
                    '-----------------------------------------------------------
                    For Each disperd As clDispersione_11300 In ZoneNONRisc.collDispersioni
                        ' Same window filter as for heated rooms: windows marked for solar gain
                        ' whose Verso matches the first VERSO_DaEnumAStringa entry, compared
                        ' without regard to case.
                        If disperd.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA And disperd.Includi_Apportosolare = True Then
                            '-----------------------------------------------------------
                            ' SOLO ESPOSIZIONE VERSO SUD
                            '-----------------------------------------------------------
                            If disperd.Verso.ToUpper = VERSO_DaEnumAStringa(0).ToUpper Then ' Sud
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("Dispersione: " & disperd.Elemento_Disperdente & " - Area: " & Format(disperd.AreaNetta, "#,##0.00"))
                                If AbilitaTXT Then swrScrivi.WriteLine("Verso: " & disperd.Verso & " - Direzione: " & disperd.Direzione)
                                If AbilitaTXT Then swrScrivi.WriteLine("Gamma: " & disperd.gamma & " - Beta: " & disperd.beta)
                                If AbilitaTXT Then swrScrivi.WriteLine("")

                                '-------------------------------------------------------------
                                ' Calcolo Area vetri della finestra (s - Superficie "vetronata" o parzialmente vetronata delle chiusure trasparenti) per ciascun orientamento
                                '-------------------------------------------------------------
                                ' TROVO LA STRUTTURA DELLA DISPERDENTE CORRENTE
                                With ZoneNONRisc.outILL
                                    ' Glass and window areas build up on the zone's outILL with
                                    ' +=, and the same missing-key rule applies as for rooms.
                                    ' Azzera resets only the heated zones and their rooms, so
                                    ' these sums start from whatever the unheated zone's outILL
                                    ' already holds.
                                    .AreaTotaleVetri += progettoCorrente.IstanzaProprieta.DizionarioStrutture("2|" & disperd.IDStruttura.ToString).Ag * disperd.NElementi
                                    '-------------------------------------------------------------
                                    ' Calcolo Area serramenti
                                    '-------------------------------------------------------------
                                    .AreaTotaleSerramenti += disperd.AreaNetta
                                End With

                                '-----------------------------------------------------------
                                ' 2.2.1.5.2 Fattore di ombreggiatura.
                                '-----------------------------------------------------------
                                ' si determinano i fattori di ombreggiatura relativi alla 
                                ' radiazione diretta trasmessa Fsh,ob per ciascuna chiusura trasparente,
                                ' per ciascun mese del periodo di riscaldamento con le modalità riportate nel prospetto XI.
                                '-----------------------------------------------------------
                                ' -----------------------------------------------------------------------------------------------------------------
                                ' Fattori ombreggiamento STAGIONALI calcolati seguendo nuovo BOZZA UNI 11300-2 del 2013 
                                ' -----------------------------------------------------------------------------------------------------------------
                                Call mdFattoriOmbreggiatura_2013.INVOLUCRO_Ombreggiamenti_Calcola_Fshob(LatitudineG, disperd) 'i risultati sono contenuti in disperd.OutINV

                                '-----------------------------------------------------------
                                ' STAMPA TXT
                                '-----------------------------------------------------------
                                For ms As Integer = 0 To 11 ' -> indice del mese
                                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(ms + 1))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Fhor: " & disperd.OutINV.Fhor(ms))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Fov: " & disperd.OutINV.Fov(ms))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Ffin_SX: " & disperd.OutINV.Ffin_SX(ms))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Ffin_DX: " & disperd.OutINV.Ffin_DX(ms))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Ffin: " & disperd.OutINV.Ffin(ms))
                                    If AbilitaTXT Then swrScrivi.WriteLine("F sh,ob: " & disperd.OutINV.Fshob(ms))
                                    If AbilitaTXT Then swrScrivi.WriteLine("")

                                    '-----------------------------------------------------------
                                    ' PRODOTTO  F sh,ob per S/A totale
                                    '-----------------------------------------------------------
                                    ZoneNONRisc.outILL.prodotto_Fshob_per_AreaNetta(ms) += disperd.OutINV.Fshob(ms) * disperd.AreaNetta
                                Next
                                If AbilitaTXT Then swrScrivi.WriteLine("")
                            End If
                        End If
                    Next

                    '-----------------------------------------------------------
                    ' STAMPA TXT
                    '-----------------------------------------------------------
                    For ms As Integer = 0 To 11 ' -> indice del mese
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(ms + 1))
                        If AbilitaTXT Then swrScrivi.WriteLine("prodotto_Fshob_per_AreaNetta: " & ZoneNONRisc.outILL.prodotto_Fshob_per_AreaNetta(ms))
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    Next
                    If AbilitaTXT Then swrScrivi.WriteLine("AreaTotaleSerramenti: " & ZoneNONRisc.outILL.AreaTotaleSerramenti)
                    If AbilitaTXT Then swrScrivi.WriteLine("AreaTotaleVetri: " & ZoneNONRisc.outILL.AreaTotaleVetri)
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                    '-------------------------------------------------------------
                    ' PARAGRAFO 3.3.2.2 UNI 11300-2
                    '-------------------------------------------------------------

                    '-------------------------------------------------------------
                    ' 4.2.1.5.3 Fattore di illuminamento Costante.
                    ' si determina il rapporto IT di area vetrata relativo a ciascun orientamento
                    '-------------------------------------------------------------

                    '-------------------------------------------------------------
                    ' PARAGRAFO 4.2.1.2 UNI 11300-2
                    '-------------------------------------------------------------
                    ZoneNONRisc.outILL.I_T = ZoneNONRisc.outILL.AreaTotaleSerramenti / ZoneNONRisc.SupUtile
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("I_T: " & ZoneNONRisc.outILL.I_T)
                    '-------------------------------------------------------------
                    ' 4.2.1.5.2 Trasmittanza luminosa del vetro τD65
                    ' si determina la Trasmittanza luminosa TauD65 con cui le superfici finestrate lasciano passare la luce attraverso ciascuna chiusura trasparente, 
                    ' che si valuta in base alle caratteristiche del vetro in termini di trasmittanza nell'arco del giorno luce riportato nel prospetto XIV
                    '-------------------------------------------------------------
                    If progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle Then
                        ' Same TauD65 and FGDF rules as for heated rooms, based on the unheated
                        ' zone's own glass type and the same project-level double-skin flag.
                        ZoneNONRisc.outILL.TauD65 = 1
                    Else
                        ZoneNONRisc.outILL.TauD65 = cl_INPUT_Illuminazione.function_TauD65(ZoneNONRisc.inpILL.TipoVetroSerramenti)
                    End If
                    '-----------------------------------------------------------
                    ' STAMPA TXT
                    '-----------------------------------------------------------
                    If AbilitaTXT Then swrScrivi.WriteLine("TauD65: " & ZoneNONRisc.outILL.TauD65)
                    '-------------------------------------------------------------
                    ' si determina il fattore di trasmissione luminosa del gruppo GDF
                    '-------------------------------------------------------------
                    If progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle Then
                        ZoneNONRisc.outILL.FGDF = progettoCorrente.Ill_FattoreTrasmissioneLuminosa * kGDF_1 * 1 * kGDF_3
                    Else
                        ZoneNONRisc.outILL.FGDF = 1
                    End If
                    '-----------------------------------------------------------
                    ' STAMPA TXT
                    '-----------------------------------------------------------
                    If AbilitaTXT Then swrScrivi.WriteLine("FGDF: " & ZoneNONRisc.outILL.FGDF)
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                    '-------------------------------------------------------------
                    ' PARAGRAFO 4.3.2.2 UNI 11300-2
                    '-------------------------------------------------------------
                    '-------------------------------------------------------------
                    ' 4.2.1.5.1 Rapporto di luce diurna in corrispondenza di un punto scelto all'interno dell'ambiente.
                    ' si determina il rapporto tra l'irradianza E'int diffusa sul punto scelto all'interno dell'ambiente ( contributo della luce diurna) e contemporaneamente,
                    ' l'irradianza E'est esterna sulla superficie di appoggio orizzontale sul piano utile di calcolo (contributo luminoso diffuso del cielo schermato). 
                    '-------------------------------------------------------------
                    For m = 0 To 11 ' -> indice del mese
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1))


                        ' I_T above divides the window area by the zone's SupUtile. As for rooms,
                        ' a zone with no counted window area gets I_O = 1; otherwise I_O is the
                        ' area-weighted mean shading factor times FGDF.
                        If ZoneNONRisc.outILL.AreaTotaleSerramenti = 0 Then
                            ZoneNONRisc.outILL.I_O(m) = 1
                        Else
                            ZoneNONRisc.outILL.I_O(m) = ZoneNONRisc.outILL.prodotto_Fshob_per_AreaNetta(m) / ZoneNONRisc.outILL.AreaTotaleSerramenti * ZoneNONRisc.outILL.FGDF
                        End If
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("I_O: " & ZoneNONRisc.outILL.I_O(m))
                        '-------------------------------------------------------------
                        ' 4.2.1.5 Fattore Medio di Luce Diurna
                        ' Ai fini del rispetto del livello minimo di illuminazione da assicurare per un determinato 
                        ' tipo di ambiente si deve considerare il Fattore Medio di Luce Diurna.
                        '-------------------------------------------------------------

                        ZoneNONRisc.outILL.Dc(m) = (4.13 + 20 * ZoneNONRisc.outILL.I_T - 3.4000000000000004) * ZoneNONRisc.outILL.I_O(m)
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Dc: " & ZoneNONRisc.outILL.Dc(m))
                        ' Same D_percentuale product as for rooms: Dc times k1 of the glass and
                        ' window areas, the project's K2 and K3, and TauD65.
                        ZoneNONRisc.outILL.D_percentuale(m) = ZoneNONRisc.outILL.Dc(m) * Me.k1(ZoneNONRisc.outILL.AreaTotaleVetri, ZoneNONRisc.outILL.AreaTotaleSerramenti) * progettoCorrente.Ill_K2 * progettoCorrente.Ill_K3 * ZoneNONRisc.outILL.TauD65
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("k1: " & Me.k1(ZoneNONRisc.outILL.AreaTotaleVetri, ZoneNONRisc.outILL.AreaTotaleSerramenti))
                        If AbilitaTXT Then swrScrivi.WriteLine("k2: " & progettoCorrente.Ill_K2)
                        If AbilitaTXT Then swrScrivi.WriteLine("k3: " & progettoCorrente.Ill_K3)
                        If AbilitaTXT Then swrScrivi.WriteLine("D_percentuale: " & ZoneNONRisc.outILL.D_percentuale(m))
                        '-------------------------------------------------------------
                        ' 4.2.1.4 Classificazione della profondità del pozzo luminoso
                        ' Ai fini del corretto dimensionamento dell'impianto di illuminazione artificiale, 
                        ' un ambiente viene classificato in base alla sua profondità misurata a partire dal 
                        ' contorno dell'apertura destinata all'illuminazione naturale.
                        ' La classificazione della profondità può essere messa in relazione con il fattore medio di 
                        ' luce diurna previsto al paragrafo 6.5.2.1.2.6, evidenziando le categorie di ambiente di cui 
                        ' al paragrafo 6.5.2.1.2.1.
                        '-------------------------------------------------------------

                        If ZoneNONRisc.outILL.D_percentuale(m) < 1 Then
                            ' Same four classes and limits as for heated rooms; a NaN value also
                            ' ends in _4.
                            ZoneNONRisc.outILL.D(m) = cl_INPUT_Illuminazione.E_D._1
                        ElseIf ZoneNONRisc.outILL.D_percentuale(m) >= 1 And ZoneNONRisc.outILL.D_percentuale(m) < 2 Then
                            ZoneNONRisc.outILL.D(m) = cl_INPUT_Illuminazione.E_D._2
                        ElseIf ZoneNONRisc.outILL.D_percentuale(m) >= 2 And ZoneNONRisc.outILL.D_percentuale(m) < 3 Then
                            ZoneNONRisc.outILL.D(m) = cl_INPUT_Illuminazione.E_D._3
                        Else
                            ZoneNONRisc.outILL.D(m) = cl_INPUT_Illuminazione.E_D._4
                        End If
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("D: " & ZoneNONRisc.outILL.D(m))
                        '-------------------------------------------------------------
                        ' 4.2.1.2.4 Scelta dei parametri
                        ' Le precedenti espressioni contengono alcuni parametri 
                        ' 1.selezionabile fra i valori stabil1t1 dalla norma UNI EN 15193, in base al tipo di ambiente. 
                        ' 2. selezionabile nell'ambito dei valori riportati nella norma UNI EN 15193, tal1dall'utente 
                        '-------------------------------------------------------------
                        ZoneNONRisc.outILL.a(m) = cl_INPUT_Illuminazione.function_a(ZoneNONRisc.inpILL.TipoIlluminamentoAmbiente, ZoneNONRisc.outILL.D(m))
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("a: " & ZoneNONRisc.outILL.a(m))
                        ZoneNONRisc.outILL.b(m) = cl_INPUT_Illuminazione.function_b(ZoneNONRisc.inpILL.TipoIlluminamentoAmbiente, ZoneNONRisc.outILL.D(m))
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("b: " & ZoneNONRisc.outILL.b(m))
                        '-------------------------------------------------------------
                        ' PARAGRAFO 4.2.1.2 UNI 11300-2
                        ' -------------------------------------------------------------
                        '4.2.1.2.1 Fattore medio di sfruttamento della luce solare, FD.
                        '-------------------------------------------------------------
                        ZoneNONRisc.outILL.FD_s(m) = ZoneNONRisc.outILL.a(m) + ZoneNONRisc.outILL.b(m) * LatitudineSess
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("FD_s: " & ZoneNONRisc.outILL.FD_s(m))

                        ' As for rooms, the comparison's light-control setting replaces the zone's
                        ' own whenever CONFRONTA_RelampingInterno is set.
                        If CONFRONTA_RelampingInterno Then
                            ZoneNONRisc.outILL.FD_c(m) = cl_INPUT_Illuminazione.function_FD_c(CONFRONTA_Relamping_LuceArtificiale_Interno, ZoneNONRisc.outILL.D(m))
                        Else
                            ZoneNONRisc.outILL.FD_c(m) = cl_INPUT_Illuminazione.function_FD_c(ZoneNONRisc.inpILL.TipoSistemaControlloLuceArtificiale, ZoneNONRisc.outILL.D(m))
                        End If
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("FD_c: " & ZoneNONRisc.outILL.FD_c(m))

                        ZoneNONRisc.outILL.CD_s(m) = cl_INPUT_Illuminazione.function_CD_s(progettoCorrente, ZoneNONRisc.outILL.D(m), m)
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("CD_s: " & ZoneNONRisc.outILL.CD_s(m))


                        ' Same product of FD_s, FD_c and CD_s as for rooms; the capping pass below
                        ' follows the room version step by step.
                        ZoneNONRisc.outILL.F_asterisco(m) = ZoneNONRisc.outILL.FD_s(m) * ZoneNONRisc.outILL.FD_c(m) * ZoneNONRisc.outILL.CD_s(m)
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("F_asterisco: " & ZoneNONRisc.outILL.F_asterisco(m))
                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    Next
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                    '-------------------------------------------------------------
                    ' Se questi risultano maggiori dell'unita, tali valori devono essere posti 
                    ' pari all'unita e il relativo disavanzo deve Essere Ridistribuito sugli altri mesi con periodo di 
                    ' riscaldamento, in proporzione al loro apporto gratuito.
                    '-------------------------------------------------------------
                    Dim F_asterisco_MAGGIORE1 As Boolean = False
                    For m = 0 To 11
                        If ZoneNONRisc.outILL.F_asterisco(m) > 1 Then
                            F_asterisco_MAGGIORE1 = True
                            Exit For
                        End If
                    Next
                    ' Same redistribution as for heated rooms. The excess over 1 is cut, and the
                    ' receivers (months with a Disavanzo of 0, including those at exactly 1) take
                    ' shares in proportion to their calendar days. This repeats until
                    ' Disavanzo_Stagionale is at most 0 or no receiver is left.
                    If F_asterisco_MAGGIORE1 Then
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Entro nell'iterazione: F_asterisco è > 1 almeno per un mese.")
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                        Do
                            For m = 0 To 11
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1))
                                If ZoneNONRisc.outILL.F_asterisco(m) >= 1 Then
                                    ZoneNONRisc.outILL.Disavanzo(m) = ZoneNONRisc.outILL.F_asterisco(m) - 1
                                    ZoneNONRisc.outILL.F_asterisco(m) = 1
                                    ' ===============================
                                    ' STAMPA TXT
                                    ' ===============================
                                    If AbilitaTXT Then swrScrivi.WriteLine("Disavanzo: " & ZoneNONRisc.outILL.Disavanzo(m))
                                    If AbilitaTXT Then swrScrivi.WriteLine("Setto F_asterisco = 1")
                                Else
                                    ZoneNONRisc.outILL.Disavanzo(m) = 0
                                    ' ===============================
                                    ' STAMPA TXT
                                    ' ===============================
                                    If AbilitaTXT Then swrScrivi.WriteLine("Setto disavanzo = 0")
                                End If
                                '-------------------------------------------------------------
                                ' GUARDO QUALI SONO I MESI con disavanzo = 0
                                '-------------------------------------------------------------
                                If ZoneNONRisc.outILL.Disavanzo(m) = 0 Then ZoneNONRisc.outILL.NGiorni(m) = Date.DaysInMonth(2010, m + 1) Else ZoneNONRisc.outILL.NGiorni(m) = 0
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("NGiorni: " & ZoneNONRisc.outILL.NGiorni(m))
                                If AbilitaTXT Then swrScrivi.WriteLine("")
                            Next
                            ' ===============================
                            ' STAMPA TXT
                            ' ===============================
                            If AbilitaTXT Then swrScrivi.WriteLine("Disavanzo_Stagionale: " & ZoneNONRisc.outILL.Disavanzo_Stagionale)
                            If AbilitaTXT Then swrScrivi.WriteLine("NGiorni_Stagionale: " & ZoneNONRisc.outILL.NGiorni_Stagionale)
                            If AbilitaTXT Then swrScrivi.WriteLine("")
                            If ZoneNONRisc.outILL.NGiorni_Stagionale = 0 Then Exit Do

                            For m = 0 To 11
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1))
                                ZoneNONRisc.outILL.Redistribuzione(m) = ZoneNONRisc.outILL.Disavanzo_Stagionale * ZoneNONRisc.outILL.NGiorni(m) / ZoneNONRisc.outILL.NGiorni_Stagionale
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("Redistribuzione: " & ZoneNONRisc.outILL.Redistribuzione(m))
                                ZoneNONRisc.outILL.F_asterisco(m) += ZoneNONRisc.outILL.Redistribuzione(m)
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("F_asterisco: " & ZoneNONRisc.outILL.F_asterisco(m))
                                If AbilitaTXT Then swrScrivi.WriteLine("")
                            Next
                        Loop Until ZoneNONRisc.outILL.Disavanzo_Stagionale <= 0
                    Else
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Non entro nell'iterazione: F_asterisco non è mai > 1.")
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If

                    '-------------------------------------------------------------
                    ' 4.2.1.3 Fattori di riduzione del fabbisogno I fattori di riduzione 
                    ' del fabbisogno tengono conto della disponibilita di luce diurna all'interno dell'ambiente.
                    '4.2.1.3.1 Fattore Fc di illuminamento costante
                    '-------------------------------------------------------------

                    ZoneNONRisc.outILL.FC = cl_INPUT_Illuminazione.function_Fc(ZoneNONRisc.inpILL.FattoreIlluminamentoCostante)
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("FC: " & ZoneNONRisc.outILL.FC)
                    '-------------------------------------------------------------
                    ' 4.2.1.3.2 Fattore Fa di adattamento del livello minimo di illuminamento al tipo di ambiente
                    '-------------------------------------------------------------
                    If ZoneNONRisc.inpILL.impostafaPersonale Then
                        ' faPersonale impostato in XML file tramite il pannello diagnosi
                        ' -------------------------------------------------------------------
                        ZoneNONRisc.outILL.Fa = ZoneNONRisc.inpILL.faPersonale
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Fa personale: " & ZoneNONRisc.outILL.Fa)
                    Else
                        ' In UNI/TS 11300:2014 i parametri 𝑓 per le zone confinanti non sono chiaramente definiti.
                        ' Per metterci al pari con le zone riscaldate si 
                        ' settano il Sapore, il Grandezza riferiti all'intero immobile; per il Tipo di ambiente si prendono tutti gli ambienti secondo l'ordine predefinito
                        ZoneNONRisc.outILL.Fa = cl_INPUT_Illuminazione.function_Fa(ZoneNONRisc.Classificazione, clProgetto.E_SUBCLASSIFICAZIONE.Nessuna, ZoneNONRisc.tipoAmbiente)
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Fa: " & ZoneNONRisc.outILL.Fa)

                    End If

                    '-------------------------------------------------------------
                    ' 4.2.1.3.3 Fattore Foc di occupazione del locale
                    '-------------------------------------------------------------
                    If CONFRONTA_RelampingInterno Then
                        ' Foc and Fa are set before function_Fo, which receives the zone's outILL,
                        ' in the same order as for rooms.
                        ZoneNONRisc.outILL.Foc = cl_INPUT_Illuminazione.function_Foc(CONFRONTA_Relamping_ControlloPresenza_Interno)
                    Else
                        ZoneNONRisc.outILL.Foc = cl_INPUT_Illuminazione.function_Foc(ZoneNONRisc.inpILL.TipoSistemaControlloPresenza)

                    End If
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("Foc: " & ZoneNONRisc.outILL.Foc)
                    '-------------------------------------------------------------
                    ' 4.2.1.3.4 Fattore Fo di riduzione del periodo di funzionamento dell'impianto;
                    '-------------------------------------------------------------
                    ZoneNONRisc.outILL.Fo = cl_INPUT_Illuminazione.function_Fo(progettoCorrente, ZoneNONRisc.Classificazione, ZoneNONRisc.tipoAmbiente, ZoneNONRisc.SupUtile, ZoneNONRisc.inpILL, ZoneNONRisc.outILL)
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("Fo: " & ZoneNONRisc.outILL.Fo)
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                    '-------------------------------------------------------------
                    ' PARAGRAFO 4.2.1.1 UNI 11300-2
                    '-------------------------------------------------------------
                    For m = 0 To 11
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1))
                        '-------------------------------------------------------------
                        ' 4.2.1.1.1 Analisi dell'apporto gratuito in ambiente - Fattore Giornaliero di Utilizzo Della Luce Diurna
                        ' Il metodo si basa sull'introduzione del fattore FD (fattore di utilizzo della luce solare)
                        ' che introduce l'apporto gratuito in ambiente nel computo del fabbisogno di energia elettrica
                        ' per il sistema di illuminazione artificiale.
                        '-------------------------------------------------------------    
                        ZoneNONRisc.outILL.FD(m) = 1 - ZoneNONRisc.outILL.F_asterisco(m)
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("FD: " & ZoneNONRisc.outILL.FD(m))
                        '-------------------------------------------------------------
                        ' 4.2.1.1.2 Tempo di occupazione diurno
                        '-------------------------------------------------------------
                        ZoneNONRisc.outILL.tD(m) = cl_INPUT_Illuminazione.function_tD(ZoneNONRisc.Classificazione, m)

                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("tD: " & ZoneNONRisc.outILL.tD(m))
                        '-------------------------------------------------------------
                        ' 4.2.1.1.3 Tempo di occupazione notturno
                        '-------------------------------------------------------------
                        ZoneNONRisc.outILL.tN(m) = cl_INPUT_Illuminazione.function_tN(ZoneNONRisc.Classificazione, m)

                        '-----------------------------------------------------------
                        ' STAMPA TXT
                        '-----------------------------------------------------------
                        If AbilitaTXT Then swrScrivi.WriteLine("tN: " & ZoneNONRisc.outILL.tN(m))

                        '-------------------------------------------------------------
                        ' 4.2.1.1 Fabbisogno di energia elettrica per illuminazione 
                        ' AA) P0 potenza installata impianto di illuminazione artificiale nel locale in kW 
                        ' AB) tD periodo diurno () RISCALDAMENTO in ore
                        ' AC) tN periodo notturno () in ore
                        ' Qill,elett,m = (0,001) {P0 * Fc * [(tD*3600*Fo,m*FD,m ) + (tN*3600* Fo,m)]}
                        '-------------------------------------------------------------
                        Pill = ZoneNONRisc.PotenzaTotaleIlluminazioneArtificiale
                        ' ==========================
                        ' VERIFICA DEL CONFRONTA
                        ' ==========================
                        If CONFRONTA And CONFRONTA_RelampingInterno Then
                            ' Unlike heated rooms, tD and tN above always come from the
                            ' classification tables; unheated zones do not look at the diagnosis
                            ' hour override. The relamping ratio is applied as for rooms, once per
                            ' month, because Pill is read again from the zone each month.
                            Dim TempP As Double = Pill * CONFRONTA_EfficienzaRelamping_Prima_Interno
                            Pill = TempP / CONFRONTA_EfficienzaRelamping_Dopo_Interno
                        End If
                        ' Assigned, not added, so each run replaces the unheated zone's monthly
                        ' value; the loop further down then shares this value among heated rooms.
                        ' Formula and units are the same as in the room version.
                        ZoneNONRisc.outILL.Qill_int_m(m) = Pill * ZoneNONRisc.outILL.FC * ((ZoneNONRisc.outILL.tD(m) * 3600 * ZoneNONRisc.outILL.Fo * ZoneNONRisc.outILL.FD(m)) + (ZoneNONRisc.outILL.tN(m) * 3600 * ZoneNONRisc.outILL.Fo)) / 1000000
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_m [MJ]: " & ZoneNONRisc.outILL.Qill_int_m(m))
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    Next
                    ' ===============================
                    ' STAMPA TXT
                    ' ===============================
                    If AbilitaTXT Then swrScrivi.WriteLine("tD Stagionale [h]: " & ZoneNONRisc.outILL.tD_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("tN Stagionale [h]: " & ZoneNONRisc.outILL.tN_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_m Stagionale [MJ]: " & ZoneNONRisc.outILL.Qill_int_m_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("")
                    If AbilitaTXT Then swrScrivi.Close()
                    '***************************************************************************************
                    ' TRATTAZIONE ZONE NON RISCALDATE CONFINANTI CON ZONE RISCALDATE
                    '***************************************************************************************
                End If
            End If
        Next

        ' The second half shares each unheated zone's monthly interior energy among the rooms of
        ' the heated zones it borders. Each unit's heated floor area is the sum of the SupUtile of
        ' heated zones whose GUID_UI equals the unit's GUID; a unit with no heated zone gets 0.
        ' Dictionary.Add raises on a repeated GUID and that error is skipped, so the first entry
        ' stays. The totals are stored as Single and carry that precision into the Double ratios
        ' below.
        Dim DizioLocaleSuperficieUtileTotale As New Dictionary(Of String, Single)
        ' *******************************
        ' CALCOLO SUPERFICIE UTILE TOTALE PER LE UNITA IMMOBILI
        ' e la inserisco in un dizionario come valore, mentre la key è il GUID dell'unità immobiliare
        ' *******************************
        For Each UIMM As UnitàImmobiliare In Edificio.UnitàImmobiliari
            Dim Utile_Totale_UI As Single = 0
            ' CERCO RISCALDATE
            For Each ZONA_RISC As clZonaRiscaldata_11300 In ZoneRiscaldate
                ' A heated zone belongs to exactly one unit, matched by string equality on
                ' GUID_UI, while an unheated zone's GUID_UI can list several units.
                If ZONA_RISC.GUID_UI = UIMM.GUID Then
                    Utile_Totale_UI += ZONA_RISC.SupUtile
                End If
            Next
            ' Every unit gets an entry, even one with 0 m², so a listed unit with no heated area
            ' adds nothing to the denominator but is still found in the dictionary.
            DizioLocaleSuperficieUtileTotale.Add(UIMM.GUID, Utile_Totale_UI)
        Next

        Dim SuperficieDispersaneConZoneConfinante As Double

        ' Goes through every unheated zone in the collection, without the residential and
        ' CalcolaIlluminazione tests used above, and shares out whatever Qill_int_m its outILL
        ' holds.
        For Each ZONA_NONRISC As clZonaConfinante In ZoneNONRiscaldate
            ' Reset for each unheated zone. A zone with no unit list, or whose listed units have
            ' no heated area, keeps 0 and is skipped with Continue For, which also avoids a
            ' division by zero below.
            SuperficieDispersaneConZoneConfinante = 0
            If Not String.IsNullOrEmpty(ZONA_NONRISC.GUID_UI) Then
                ' GUID_UI lists the bordering units separated by semicolons. The denominator adds
                ' the heated area of each listed unit found in the dictionary and ignores unknown
                ' entries. Example: "A;B;" with A at 100 m² and B at 300 m² gives 400.
                Dim arrGUID() As String = ZONA_NONRISC.GUID_UI.Split(CType(";", Char))
                ' PER OGNUNA
                For kz As Integer = 0 To arrGUID.Length - 1
                    ' CONTROLLO SE E' PRESENTE IN dizionario
                    If DizioLocaleSuperficieUtileTotale.ContainsKey(arrGUID(kz)) Then
                        ' AGGIUNGO SUPERFICIE DISPERDENTE
                        SuperficieDispersaneConZoneConfinante += DizioLocaleSuperficieUtileTotale(arrGUID(kz))
                    End If
                Next
            End If
            '   CASO IMPROBABILE MA POSSIBILE NEL TALEB E TEMPLATE STD NON POSSO
            '   AVERE ZONE CONFINANTI CON ZONE NON CONDIZIONANTE
            If SuperficieDispersaneConZoneConfinante = 0 Then Continue For
            ' A heated zone takes part when its unit GUID followed by a semicolon occurs anywhere
            ' in the unheated zone's list, so every listed GUID must end with a semicolon to be
            ' matched here. Several heated zones of the same unit can all match.
            For Each ZoneRisc As clZonaRiscaldata_11300 In ZoneRiscaldate
                ' CENTRO ZONA RISCALDATA
                If ZONA_NONRISC.GUID_UI.Contains(ZoneRisc.GUID_UI & ";") Then
                    ' PESO RISPETTO ALLE ALTRE ZONE
                    Dim ParteRelativaDellaZona As Double = DizioLocaleSuperficieUtileTotale(ZoneRisc.GUID_UI) / SuperficieDispersaneConZoneConfinante
                    ' The three ratios multiply out to the room's floor area divided by the
                    ' denominator: unit area / total × zone area / unit area × room area / zone
                    ' area. Continuing the example, a 100 m² zone in unit A containing a 40 m²
                    ' room gives 100/400 × 100/100 × 40/100 = 0.1, so that room receives a tenth
                    ' of the unheated zone's monthly energy.
                    Dim ParteRelativaAllaSuperficieDispersaneConZoneConfinante As Double = ZoneRisc.SupUtile / DizioLocaleSuperficieUtileTotale(ZoneRisc.GUID_UI)
                    For Each Locale As clLocale_11300 In ZoneRisc.collLocali
                        Dim ParteRelativaDelLocale As Double = Locale.SUtile / ZoneRisc.SupUtile
                        For m = 0 To 11
                            ' Added to the room's Qill_int_m, which
                            ' IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale
                            ' later increases by the room's own demand.
                            Locale.outILL.Qill_int_m(m) += ZONA_NONRISC.outILL.Qill_int_m(m) * ParteRelativaDellaZona * ParteRelativaAllaSuperficieDispersaneConZoneConfinante * ParteRelativaDelLocale
                        Next
                    Next
                End If
            Next
        Next

    End Sub
    Protected Overrides Sub IlluminazioneInterna_EnergiaElettricaParassita()
        On Error Resume Next
        '-----------------------------------------------------------
        ' AVANZAMENTO
        '-----------------------------------------------------------
        If mostraStato = True AndAlso Not Stato Is Nothing Then
            Stato.Text = My.Resources.Illuminazione_interna_energia_0
            Progress.Value += 1
            Application.DoEvents()
        End If
        Dim NomeTxt As String
        ' ===============================
        ' STAMPA TXT
        ' ===============================
        If AbilitaTXT Then NomeTxt = CreaNomeTxt("IlluminazioneInterna_EnergiaElettricaParassita") : swrScrivi = New IO.StreamWriter(NomeTxt & ".txt", False)

        ' One trace file covers every heated zone for this step. As elsewhere, only
        ' non-residential zones with lighting are processed.
        For Each ZoneRisc As clZonaRiscaldata_11300 In ZoneRiscaldate
            If ZoneRisc.E_Residenziale = False Then
                If ZoneRisc.boolIlluminazionePresente = True Then

                    ' Wp starts at 6 for each zone. In diagnosis mode with editable lighting
                    ' hours, the zone's Diagnosi_Wp replaces it for all its rooms; outside
                    ' diagnosis, each room with lighting power replaces it with its own inpILL.Wp.
                    ' In diagnosis mode without that setting, every room keeps 6.
                    Dim Wp As Double = 6
                    '----------------------------------------------------------
                    ' CALCOLO DEL Wp può venire modificato nella finestra di diagnosi
                    '----------------------------------------------------------
                    If StoCalcolando_DIAGNOSI = True AndAlso ZoneRisc.Illuminazione.Diagnosi_ModificaOreILL Then
                        Wp = ZoneRisc.Illuminazione.Diagnosi_Wp
                    End If

                    For Each LOCALE As clLocale_11300 In ZoneRisc.collLocali
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata: " & ZoneRisc.Descrizione & " - Locale: " & LOCALE.Descrizione & " - S Utile: " & LOCALE.SUtile)
                        ' Rooms whose lighting power for the zone's classification is 0 or less
                        ' get nothing added here, but any share already given to them by
                        ' IlluminazioneInterna_EnergiaElettricaParassita_ZNR stays in Qill_int_p.
                        ' For powered rooms, each month adds Wp × SUtile × days / 365 × 3.6, so a
                        ' full year adds Wp × SUtile × 3.6. Example: Wp 6 and 100 m² give 6 × 100
                        ' × 31 / 365 × 3.6 ≈ 183.5 in January, and 2160 over the year.
                        If LOCALE.PotenzaTotaleIlluminazioneArtificiale(ZoneRisc.Classificazione) > 0 Then
                            '-------------------------------------------------------------
                            ' IN CASO DI STAGIONALE SI CALCOLA QUI IL Wp
                            '----------------------------------------------------------
                            If StoCalcolando_DIAGNOSI = False Then Wp = LOCALE.inpILL.Wp
                            '-------------------------------------------------------------
                            ' PARAGRAFO 4.2.2 UNI 11300-2
                            '-------------------------------------------------------------
                            For m = 0 To 11
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1))
                                '-------------------------------------------------------------
                                ' 4.2.2 Fabbisogno di energia elettrica parassita per gruppi elettrogeni, UPS 
                                ' e schermi de justificazione proiezioni
                                '-------------------------------------------------------------
                                LOCALE.outILL.Qill_int_p(m) += Wp * LOCALE.SUtile * Date.DaysInMonth(2010, m + 1) / 365 * 3.6 '[MJ]
                                ' ===============================
                                ' STAMPA TXT
                                ' ===============================
                                If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_p [MJ]: " & LOCALE.outILL.Qill_int_p(m))
                                If AbilitaTXT Then swrScrivi.WriteLine("")
                            Next

                        Else
                            ' ===============================
                            ' STAMPA TXT
                            ' ===============================
                            If AbilitaTXT Then swrScrivi.WriteLine("Illuminazione artificiale assente: annullo il contributo parassita")
                        End If
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_p_Stagionale [MJ]: " & LOCALE.outILL.Qill_int_p_Stagionale)
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    Next
                End If
            End If
        Next
        If AbilitaTXT Then swrScrivi.Close()

    End Sub
    Protected Overrides Sub IlluminazioneInterna_EnergiaElettricaParassita_ZNR()
        On Error Resume Next

        '-----------------------------------------------------------
        ' AVANZAMENTO
        '-----------------------------------------------------------
        If mostraStato = True AndAlso Not Stato Is Nothing Then
            Stato.Text = My.Resources.Illuminazione_interna_energia_0
            Progress.Value += 1
            Application.DoEvents()
        End If

        ' ===============================
        ' STAMPA TXT
        ' ===============================
        If AbilitaTXT Then
            ' A single trace file for all unheated zones; it is closed after the zone loop, before
            ' the distribution part.
            Dim NomeTxt As String = CreaNomeTxt("IlluminazioneInterna_EnergiaElettricaParassita_ZNR")
            swrScrivi = New IO.StreamWriter(NomeTxt & ".txt", False)
        End If

        If Not ZoneNONRiscaldate Is Nothing Then
            ' For each non-residential unheated zone with CalcolaIlluminazione set, the monthly
            ' parasitic value is assigned, not added, using the zone's inpILL.Wp and SupUtile in
            ' the same formula as for rooms. There is no default Wp of 6 and no diagnosis override
            ' here.
            For Each ZoneNONRisc As clZonaConfinante In ZoneNONRiscaldate
                If ZoneNONRisc.E_Residenziale = False Then
                    If ZoneNONRisc.CalcolaIlluminazione = True Then
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Zona non riscaldata: " & ZoneNONRisc.Descrizione & " - S Utile: " & ZoneNONRisc.SupUtile)
                        '-------------------------------------------------------------
                        ' PARAGRAFO 4.2.2 UNI 11300-2
                        '-------------------------------------------------------------
                        For m = 0 To 11
                            ' ===============================
                            ' STAMPA TXT
                            ' ===============================
                            If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(m + 1))
                            '-------------------------------------------------------------
                            ' 4.2.2 Fabbisogno di energia elettrica parassita per gruppi elettrogeni, UPS 
                            ' e schermi de justificazione proiezioni
                            '-------------------------------------------------------------
                            ZoneNONRisc.outILL.Qill_int_p(m) = ZoneNONRisc.inpILL.Wp * ZoneNONRisc.SupUtile * Date.DaysInMonth(2010, m + 1) / 365 * 3.6 '[MJ]
                            ' ===============================
                            ' STAMPA TXT
                            ' ===============================
                            If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_p [MJ]: " & ZoneNONRisc.outILL.Qill_int_p(m))
                            If AbilitaTXT Then swrScrivi.WriteLine("")
                        Next
                        ' ===============================
                        ' STAMPA TXT
                        ' ===============================
                        If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_p_Stagionale [MJ]: " & ZoneNONRisc.outILL.Qill_int_p_Stagionale)
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    End If
                End If
            Next
            If AbilitaTXT Then swrScrivi.Close()

            ' Repeats the distribution of
            ' IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_ZNR step by step,
            ' moving Qill_int_p instead of Qill_int_m. This method runs first in
            ' IlluminazioneInterna, so the rooms' Qill_int_p receive these shares before
            ' IlluminazioneInterna_EnergiaElettricaParassita adds the rooms' own values.
            Dim DizioLocaleSuperficieUtileTotale As New Dictionary(Of String, Single)
            ' *******************************
            ' CALCOLO SUPERFICIE UTILE TOTALE PER LE UNITA IMMOBILI
            ' e la inserisco in un dizionario come valore, mentre la key è il GUID dell'unità immobiliare
            ' *******************************
            For Each UIMM As UnitàImmobiliare In Edificio.UnitàImmobiliari
                Dim Utile_Totale_UI As Single = 0
                ' CERCO RISCALDATE
                For Each ZONA_RISC As clZonaRiscaldata_11300 In ZoneRiscaldate
                    If ZONA_RISC.GUID_UI = UIMM.GUID Then
                        Utile_Totale_UI += ZONA_RISC.SupUtile
                    End If
                Next
                DizioLocaleSuperficieUtileTotale.Add(UIMM.GUID, Utile_Totale_UI)
            Next
            Dim SuperficieDispersaneConZoneConfinante As Double

            For Each ZONA_NONRISC As clZonaConfinante In ZoneNONRiscaldate
                SuperficieDispersaneConZoneConfinante = 0
                If Not String.IsNullOrEmpty(ZONA_NONRISC.GUID_UI) Then
                    Dim arrGUID() As String = ZONA_NONRISC.GUID_UI.Split(CType(";", Char))
                    ' PER OGNUNA
                    For kz As Integer = 0 To arrGUID.Length - 1
                        ' CONTROLLO SE E' PRESENTE IN dizionario
                        If DizioLocaleSuperficieUtileTotale.ContainsKey(arrGUID(kz)) Then
                            ' AGGIUNGO SUPERFICIE DISPERDENTE
                            SuperficieDispersaneConZoneConfinante += DizioLocaleSuperficieUtileTotale(arrGUID(kz))
                        End If
                    Next
                End If
                '   CASO IMPROBABILE MA POSSIBILE NEL TALEB E TEMPLATE STD NON POSSO
                '   AVERE ZONE CONFINANTI CON ZONE NON CONDIZIONANTE
                If SuperficieDispersaneConZoneConfinante = 0 Then Continue For
                For Each ZoneRisc As clZonaRiscaldata_11300 In ZoneRiscaldate
                    ' CENTRO ZONA RISCALDATA
                    If ZONA_NONRISC.GUID_UI.Contains(ZoneRisc.GUID_UI & ";") Then
                        ' PESO RISPETTO ALLE ALTRE ZONE
                        Dim ParteRelativaDellaZona As Double = DizioLocaleSuperficieUtileTotale(ZoneRisc.GUID_UI) / SuperficieDispersaneConZoneConfinante
                        Dim ParteRelativaAllaSuperficieDispersaneConZoneConfinante As Double = ZoneRisc.SupUtile / DizioLocaleSuperficieUtileTotale(ZoneRisc.GUID_UI)
                        For Each Locale As clLocale_11300 In ZoneRisc.collLocali
                            Dim ParteRelativaDelLocale As Double = Locale.SUtile / ZoneRisc.SupUtile
                            For m = 0 To 11
                                ' Same weight as for the artificial-light share: the room's floor
                                ' area divided by the summed heated area of the listed units.
                                Locale.outILL.Qill_int_p(m) += ZONA_NONRISC.outILL.Qill_int_p(m) * ParteRelativaDellaZona * ParteRelativaAllaSuperficieDispersaneConZoneConfinante * ParteRelativaDelLocale
                            Next
                        Next
                    End If
                Next
            Next


        End If
    End Sub


    ''' <summary>
    ''' Calls Azzera on the outILL of every heated zone and of each of its rooms; unheated zones are
    ''' not touched. The += accumulations in the interior steps start from whatever these objects
    ''' hold afterwards.
    ''' </summary>
    Protected Overrides Sub Azzera()
        On Error Resume Next
        For Each ZoneRisc As clZonaRiscaldata_11300 In ZoneRiscaldate
            ZoneRisc.outILL.Azzera()
            For Each Locale As clLocale_11300 In ZoneRisc.collLocali
                Locale.outILL.Azzera()
            Next
        Next
    End Sub
    ''' <summary>
    ''' Runs the interior steps in a fixed order. The shading-factor dictionary is built first, so
    ''' that it exists before either window loop calls INVOLUCRO_Ombreggiamenti_Calcola_Fshob. The
    ''' two unheated-zone steps follow, and they also add their shares into the heated rooms. Last
    ''' come the heated rooms' own parasitic and artificial steps, which add on top with +=.
    ''' </summary>
    Protected Overrides Sub IlluminazioneInterna()
        On Error Resume Next
        '======================================================
        ' CREA DICTIONARY FATTORI OMBREGGIAMENTO 2013
        '======================================================
        Call mdFattoriOmbreggiatura_2013.CreaDictionary_FattoriOmbreggiatura()
        ' Unheated parasitic step first, then unheated artificial light, then the heated-room
        ' steps. Each room's final monthly values are therefore its distributed shares plus its
        ' own demand, and the room trace files, written during the heated steps, already include
        ' the shares.
        IlluminazioneInterna_EnergiaElettricaParassita_ZNR()

        ' #####################  ILLUMINAZIONE INTERNA ############################
        ' ############## ENERGIA ELETTRICA PER ILLUMINAZIONE ARTIFICIALE ###############################
        '-----------------------------------------------------------
        ' PER OGNI ZONA NON RISCALDATA
        '-----------------------------------------------------------
        IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_ZNR()
        IlluminazioneInterna_EnergiaElettricaParassita()
        IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale()
    End Sub


    ' ============================================================================
    ' IL CALCOLO È VALIDO SOLO SE ESISTE ALMENO UNA ZONA NON RESIDENZIALE
    ' ============================================================================
    Public Overrides Sub CalcolaTutto()
        On Error Resume Next
        ' The inherited calculation runs only when at least one heated zone is non-residential.
        ' Otherwise an information box built from two resource strings is shown and CalcoloValido
        ' stays False.
        CalcoloValido = False
        For Each ZONA As clZonaRiscaldata_11300 In ZoneRiscaldate
            If ZONA.E_Residenziale = False Then
                CalcoloValido = True
                Exit For
            End If
        Next
        If CalcoloValido = False Then
            MsgBox(My.Resources.Attenzione_nel_calcolo_sono_pr & vbCr & My.Resources.La_valutazione_del_fabbisogno_0, MsgBoxStyle.Information, "TERMOLOG")
        Else
            MyBase.CalcolaTutto()
        End If
    End Sub
    ''' <summary>
    ''' Passes every argument unchanged to the clIlluminazione constructor; this class adds no state
    ''' of its own.
    ''' </summary>
    Public Sub New(ByVal _Edificio As Archivi.Edificio.Edificio, ByVal _progettoCorrente As Archivi.clProgetto, ByVal _folderTemp As String, ByVal _GUID As String, ByVal _QuantoCalcolo As Archivi.ClGlobal.E_QUANTO_CALCOLO, ByVal _CosaCalcolo As Archivi.ClGlobal.E_COSA_CALCOLO, Optional ByVal progressbar As Object = Nothing, Optional ByVal label As Label = Nothing)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _GUID, _QuantoCalcolo, _CosaCalcolo, progressbar, label)
    End Sub
    ''' <summary>
    ''' Makes sure the heated zones are loaded and prepares each room's lighting input before the
    ''' calculation steps read LOCALE.inpILL.
    ''' </summary>
    Protected Overrides Sub CaricaDati()
        On Error Resume Next
        '-----------------------------------------------------------
        ' AVANZAMENTO
        '-----------------------------------------------------------
        If mostraStato = True AndAlso Not Stato Is Nothing Then
            Stato.Text = My.Resources.Caricamento_dati
            Progress.Value += 1
            Application.DoEvents()
        End If
        '----------------------------------------------------------------
        ' CARICAMENTO COLLEZIONE DI ZONE SE VUOTA e richiesta calcolo da pannello di calcola tutto
        '----------------------------------------------------------------
        If IsNothing(ZoneRiscaldate) Then
            ' A new collection is created only when none was supplied, and the database is read
            ' only when the collection is empty. Zones passed in already loaded are used as they
            ' are.
            ZoneRiscaldate = New Archivi.Edificio.clCollezione_ZoneRiscaldate(progettoCorrente, folderTemp, False)
        End If
        ' Tutto loads without a filter; Una_Zona_Riscaldata and Una_Unita_Immobiliare both load
        ' with the UI filter on this calculation's GUID.
        Select Case QuantoCalcolo
            Case E_QUANTO_CALCOLO.Tutto
                If ZoneRiscaldate.Count = 0 Then ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, Edificio, "", True, True, False)
            Case E_QUANTO_CALCOLO.Una_Zona_Riscaldata
                If ZoneRiscaldate.Count = 0 Then ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, True, True, False)
            Case E_QUANTO_CALCOLO.Una_Unita_Immobiliare
                If ZoneRiscaldate.Count = 0 Then ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.UI, Edificio, GUID, True, True, False)
        End Select
        ' Rooms are prepared only in zones whose own lighting module is filled in. This is tested
        ' with boolIlluminazionePresente_DiZona, a different flag from the
        ' boolIlluminazionePresente tested by the calculation steps.
        For Each ZR As clZonaRiscaldata_11300 In ZoneRiscaldate
            'se compilato il modulo luce elttrica
            If ZR.boolIlluminazionePresente_DiZona = True Then
                ' -------------------------------------------------------------------
                ' PER OGNI LOCALE
                ' -------------------------------------------------------------------
                For i As Integer = 0 To ZR.collLocali.Count - 1
                    With ZR.collLocali(i)

                        ' Each room receives a Clone of the zone's Illuminazione as its inpILL, so
                        ' the power and faPersonale set just below are written to the clone.
                        ' faPersonale is always set: from function_Fa using the zone's
                        ' classification and sub-classification and the room's type, or copied
                        ' from the zone when the zone has impostafaPersonale.
                        .inpILL = CType(ZR.Illuminazione.Clone, cl_INPUT_Illuminazione)

                        '------------------------------------------------
                        ' PER LA DIAGNOSI SOMMO POTENZA IN PROPORZIONE ALLA SUPERFICIE UTILE DEL LOCALE
                        '------------------------------------------------
                        If ZR.SupUtile > 0 Then
                            ' The zone's lighting power is split by floor area: a zone power of
                            ' 2000 over 100 m² gives a 25 m² room 500, and the rooms' shares add
                            ' back up to the zone's power when their areas add up to the zone's.
                            ' With a zone area of zero or less, the room keeps the power that came
                            ' with the clone.
                            .inpILL.PotenzaTotaleIlluminazioneArtificiale = ZR.PotenzaTotaleIlluminazioneArtificiale * .SUtile / ZR.SupUtile
                        End If
                        ' caricato da campo db se caricato da txt è già assegnato faPersonale
                        If ZR.Illuminazione.impostafaPersonale = False Then .inpILL.faPersonale = cl_INPUT_Illuminazione.function_Fa(ZR.Classificazione, ZR.SubClassificazione, .cmbTipologiaAmbiente) Else .inpILL.faPersonale = ZR.Illuminazione.faPersonale
                    End With
                Next

            End If
        Next
    End Sub
#End Region

End Class
