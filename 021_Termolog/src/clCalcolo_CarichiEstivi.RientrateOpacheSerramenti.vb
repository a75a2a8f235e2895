' Computes summer cooling-load heat gains for each room of the heated zones in
' ZoneRiscaldate_conRAFF, hour by hour over 31 days. One procedure handles transmission through
' opaque structures and thermal bridges, the other handles solar gain through windows. Both walk
' zones, then rooms, then dispersions. Each one picks the with-accumulation or
' without-accumulation output objects according to Con_Accumulo, fills the per-dispersion hourly
' arrays and adds them into the room's Fi_Tr or Fi_Irr arrays with +=. Because of that +=, the
' room totals grow with every run for the same mode. When AbilitaTXT is set, each procedure opens
' the shared swrScrivi writer at its start and closes it at its end.
Imports Termolog.Archivi.ClGlobal
Imports Termolog.Archivi.Edificio

Partial Public Class clCalcolo_CarichiEstivi






    ''' <summary>
    ''' Fills DeltaTeta and Fi_Tr for every opaque or bridge dispersion. External-facing ones use
    ''' the equivalent temperature difference from function_DeltaTe. Those facing an unheated zone
    ''' or a solar greenhouse use the corrected outdoor temperature scaled by btrx. Every hourly
    ''' value is also added to the room's Fi_Tr.
    ''' </summary>
    Private Sub Rientrate_di_calore_per_trasmissione_OPACHE()
        ' With On Error Resume Next, a statement that raises an error is skipped and the loops
        ' carry on, so one failing dispersion or trace write does not stop the rest of the
        ' calculation.
        On Error Resume Next

        ' Declared once outside the loops and reassigned only for opaque and bridge dispersions,
        ' before either direction branch uses it.
        Dim outDispersione_PRO_C As Archivi.Edificio.clDispersione_OUTPUT_PRO_C
        Dim sNomeTXT As String

        ' The file name gets a _ConAccumulo or _SenzaAccumulo suffix, so the two modes write
        ' separate traces, and False overwrites any earlier trace of the same mode.
        If AbilitaTXT Then
            sNomeTXT = CreaNomeTxt("Rientrate_di_calore_per_trasmissione_OPACHE" & IIf(Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            swrScrivi = New System.IO.StreamWriter(sNomeTXT & ".txt", False)
        End If
        For Each zna As Termolog.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF

            For Each Locale As Termolog.Archivi.Edificio.clLocale_11300 In zna.collLocali

                Dim outLocale_PRO_C As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                ' The room output must match the mode of the dispersion outputs below, or
                ' contributions from one mode would be summed into the other mode's totals.
                If Con_Accumulo Then
                    outLocale_PRO_C = Locale.outPRO_C_Con_Accumulo
                Else
                    outLocale_PRO_C = Locale.outPRO_C_Senza_Accumulo
                End If
                For Each Dispersione As Termolog.Archivi.Edificio.clDispersione_11300 In Locale.collDispersioni
                    ' Only STRUTTURA_OPACA and PONTE dispersions are processed here; every other
                    ' structure type falls through both Select blocks without contributing.
                    Select Case Dispersione.tipoStrutt
                        Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                            If Con_Accumulo Then
                                outDispersione_PRO_C = Dispersione.outPRO_C_Con_Accumulo
                            Else
                                outDispersione_PRO_C = Dispersione.outPRO_C_Senza_Accumulo
                            End If

                            ' Both sides are lowercased, so the match with the external direction
                            ' string ignores case.
                            Select Case Dispersione.Verso.ToLower
                                Case VERSO_DaEnumAStringa(E_VERSO.ESTERNO).ToLower

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("Zona riscaldata " & zna.Descrizione & " - Locale: " & Locale.Descrizione)
                                        swrScrivi.WriteLine("Dispersione " & Dispersione.Elemento_Disperdente & " - Area: " & Format(Dispersione.AreaNetta, "#,##0.00"))
                                        swrScrivi.WriteLine("Verso " & Dispersione.Verso & " - Direzione: " & Dispersione.Direzione)
                                        swrScrivi.WriteLine("Gamma " & Dispersione.gamma & " - Beta: " & Dispersione.beta)
                                        swrScrivi.WriteLine("")
                                    End If

                                    ' Passed to function_DeltaTe on every hour; its content is
                                    ' written to the trace once all days and hours of this
                                    ' dispersion are done.
                                    Dim sxlsNota As String = ""


                                    'APRE I DUE CICLI PER OGNI ORA DI OGNI GIORNO
                                    For iGiorno As Integer = 0 To 30

                                        ' Hour bounds come from the project and are zero-based
                                        ' indices, which is why the trace prints iOra + 1; iGiorno
                                        ' 0 to 30 covers 31 days.
                                        Dim iOraStart As Integer = progettoCorrente.CarichiEstivi_hStart
                                        Dim iOraEnd As Integer = progettoCorrente.CarichiEstivi_hEnd

                                        For iOra As Integer = iOraStart To iOraEnd


                                            'PRO_C_FI_TR [giorno (1:31), ora (1:24)] = dispersione.Hix * DispersionePRO_C.Delta_Teta_Equivalente_PRO_C[giorno (1:31), ora (1:24)]

                                            outDispersione_PRO_C.DeltaTeta(iGiorno, iOra) = function_DeltaTe(iGiorno, iOra, Dispersione, swrScrivi, sxlsNota)
                                            ' Transmission gain is Hix evaluated with the
                                            ' dispersion's U times the equivalent temperature
                                            ' difference; for example Hix 2.5 W/K and DeltaTeta 8
                                            ' K give Fi_Tr = 20 W.
                                            outDispersione_PRO_C.Fi_Tr(iGiorno, iOra) = Dispersione.Hix(Dispersione.U) * outDispersione_PRO_C.DeltaTeta(iGiorno, iOra)

                                            If AbilitaTXT Then
                                                ' Day and hour are printed one-based to match the
                                                ' tables that use 1:31 and 1:24.
                                                swrScrivi.WriteLine("GIORNO " & iGiorno + 1 & " - ORA: " & iOra + 1)
                                                swrScrivi.WriteLine("Delta Teta Equivalente " & outDispersione_PRO_C.DeltaTeta(iGiorno, iOra))
                                                swrScrivi.WriteLine("fi_Tr " & outDispersione_PRO_C.Fi_Tr(iGiorno, iOra))
                                                swrScrivi.WriteLine("")
                                            End If

                                            'Aggiunge alla lista del locale il contributo
                                            outLocale_PRO_C.Fi_Tr(iGiorno, iOra) += outDispersione_PRO_C.Fi_Tr(iGiorno, iOra)

                                        Next

                                    Next

                                    If AbilitaTXT Then
                                        swrScrivi.WriteLine("")
                                        swrScrivi.WriteLine(sxlsNota)
                                        swrScrivi.WriteLine("")
                                    End If

                                ' Any direction other than external is computed only when it
                                ' points to an unheated zone or a solar greenhouse. Other
                                ' directions leave this dispersion's arrays and the room totals
                                ' untouched.
                                Case Else

                                    '######################################################################################
                                    '###   PRESCRIZIONE TERMOLOG   VER. 10.7       ########################################
                                    If Dispersione.Verso_ZNR OrElse Dispersione.Verso_SerraSolare Then

                                        If AbilitaTXT Then
                                            ' The room design temperature is printed because it is
                                            ' the reference subtracted from the outdoor
                                            ' temperature below.
                                            swrScrivi.WriteLine("Zona riscaldata " & zna.Descrizione & " - Locale: " & Locale.Descrizione & " - T progetto C" & Locale.TProgetto_C)
                                        End If

                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Dispersione " & Dispersione.Elemento_Disperdente & " - Area: " & Format(Dispersione.AreaNetta, "#,##0.00"))
                                        End If
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Verso " & Dispersione.Verso & " - Direzione: " & Dispersione.Direzione)
                                        End If
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("Gamma " & Dispersione.gamma & " - Beta: " & Dispersione.beta)
                                        End If
                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("")
                                        End If

                                        '*** SERRE ***
                                        For Each ZoneNONEstreSolari In istanzaINVOLUCRO.ZoneNON_e_SerreSolari_INV
                                            ' The zone is matched by comparing its description
                                            ' with the dispersion's Verso, ignoring case, and the
                                            ' first match wins. If nothing matches, btrx keeps
                                            ' whatever value the output object already held.
                                            If Dispersione.Verso.ToLower = ZoneNONEstreSolari.Descrizione.ToLower Then
                                                outDispersione_PRO_C.btrx = ZoneNONEstreSolari.outINV_ZNR_Serra.Btr_x_Raff_2013
                                                Exit For
                                            End If
                                        Next

                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("btrx " & outDispersione_PRO_C.btrx)
                                        End If

                                        If AbilitaTXT Then
                                            swrScrivi.WriteLine("")
                                        End If

                                        ' Same 31-day loop and project hour range as the external
                                        ' branch, so both branches fill the same array cells.
                                        For iGiorno As Integer = 0 To 30

                                            Dim iOraStart As Integer = progettoCorrente.CarichiEstivi_hStart
                                            Dim iOraEnd As Integer = progettoCorrente.CarichiEstivi_hEnd

                                            For iOra As Integer = iOraStart To iOraEnd

                                                If AbilitaTXT Then
                                                    swrScrivi.WriteLine("GIORNO " & iGiorno + 1 & " - ORA: " & iOra + 1)
                                                End If
                                                ' The corrected outdoor temperature for this day and
                                                ' hour is shared by all dispersions, since it comes
                                                ' from outPRO_C_Ext rather than from the dispersion.
                                                If AbilitaTXT Then swrScrivi.WriteLine("Temperatura del comune corretta rispetto alla stazione per questo giorno e questa ora " & outPRO_C_Ext.Temperatura_Corretta(iGiorno, iOra))
                                                ' Here the difference is plain air temperature minus
                                                ' room design temperature, with no solar correction;
                                                ' for example 32 °C outside and 26 °C design give
                                                ' DeltaTeta = 6.
                                                outDispersione_PRO_C.DeltaTeta(iGiorno, iOra) = outPRO_C_Ext.Temperatura_Corretta(iGiorno, iOra) - Locale.TProgetto_C
                                                ' The btrx reduction factor scales the gain toward
                                                ' the unheated space; for example Hix 3 W/K, btrx
                                                ' 0.5 and DeltaTeta 6 give Fi_Tr = 9 W.
                                                outDispersione_PRO_C.Fi_Tr(iGiorno, iOra) = Dispersione.Hix(Dispersione.U) * outDispersione_PRO_C.btrx * outDispersione_PRO_C.DeltaTeta(iGiorno, iOra)
                                                If AbilitaTXT Then
                                                    swrScrivi.WriteLine("Delta Teta " & outDispersione_PRO_C.DeltaTeta(iGiorno, iOra))
                                                End If
                                                If AbilitaTXT Then
                                                    swrScrivi.WriteLine("fi_Tr " & outDispersione_PRO_C.Fi_Tr(iGiorno, iOra))
                                                End If
                                                If AbilitaTXT Then
                                                    swrScrivi.WriteLine("")
                                                End If
                                                'addendo il contributo di ogni struttura alla potenza dispersione trasmissione delle strutture opache per intero giorno
                                                outLocale_PRO_C.Fi_Tr(iGiorno, iOra) += outDispersione_PRO_C.Fi_Tr(iGiorno, iOra)
                                            Next
                                        Next
                                        '###   PRESCRIZIONE TERMOLOG   VER. 10.7       ########################################
                                        '######################################################################################
                                    End If
                            End Select
                    End Select
                Next
            Next

        Next

        ' Closing flushes the trace; the writer is opened again only by the next procedure that
        ' enables AbilitaTXT.
        If AbilitaTXT Then
            swrScrivi.Close()
        End If

    End Sub

    ''' <summary>
    ''' Computes hourly solar gain Fi_Irr for each external window that is flagged to include solar
    ''' gain. It starts from the glass transmittance g_gl, a movable-shading factor fshi, the frame
    ''' ratio ff and an unshaded area reduced by side fins, an overhang and an external obstruction.
    ''' Each result is added into the room's Fi_Irr.
    ''' </summary>
    Private Sub Rientrate_di_calore_per_irraggiamento_SERRAMENTI()
        ' Runtime errors skip the failing statement and execution continues, so a window whose
        ' data cannot be read still lets the loops move on.
        On Error Resume Next

        '-STRUTTURE VETRATE-------------------------------------------
        'RIENTRATE DI CALORE PER IRRAGGIAMENTO
        'Il programma calcola la potenza per irraggiamento fi_Irr [W]
        'si  cicla su giorno e ora

        'CALCOLO_DEI_FATTORI_DI_SCHERMATURA
        'CALCOLO_DELL_AREA_OMBREGGIATA

        Dim sNomeTXT As String

        ' The shading elements picked for the current window. All four are reset to Nothing before
        ' each window is scanned, so a window never inherits elements from the previous one.
        Dim ApportoSolare_AggettoVert_Sinistro As Archivi.clApportoSolare = Nothing
        Dim ApportoSolare_AggettoVert_Destro As Archivi.clApportoSolare = Nothing
        Dim ApportoSolare_AggettoOrizzontale_Alto As Archivi.clApportoSolare = Nothing
        Dim ApportoSolare_OstrEst As Archivi.clApportoSolare = Nothing

        If AbilitaTXT Then
            sNomeTXT = CreaNomeTxt("Rientrate_di_calore_per_irraggiamento_SERRAMENTI" & IIf(Con_Accumulo, "_ConAccumulo", "_SenzaAccumulo"))
            swrScrivi = New System.IO.StreamWriter(sNomeTXT & ".txt", False)
        End If

        ' Computed once and compared case-insensitively at each window, rather than lowercasing
        ' inside the loop.
        Dim Verso_AmbienteEsterno As String = VERSO_DaEnumAStringa(E_VERSO.ESTERNO).ToLower

        For Each zOEstreSolari_Ext_conFinestra As Termolog.Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_conRAFF
            For Each Locale_conFinestra As Termolog.Archivi.Edificio.clLocale_11300 In zOEstreSolari_Ext_conFinestra.collLocali
                Dim outLocale_PRO_C As Archivi.Edificio.clLocale_OUTPUT_PRO_C
                If Con_Accumulo Then
                    outLocale_PRO_C = Locale_conFinestra.outPRO_C_Con_Accumulo
                Else
                    outLocale_PRO_C = Locale_conFinestra.outPRO_C_Senza_Accumulo
                End If

                For Each ObStrSenzaFin As Termolog.Archivi.Edificio.clDispersione_11300 In Locale_conFinestra.collDispersioni
                    ' Three filters keep a dispersion: it must be a FINESTRA, it must be flagged
                    ' Includi_Apportosolare, and it must face the external environment. The first
                    ' two skip the dispersion entirely.
                    If ObStrSenzaFin.tipoStrutt <> Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then Continue For
                    If Not ObStrSenzaFin.Includi_Apportosolare Then Continue For
                    If String.Equals(ObStrSenzaFin.Verso, Verso_AmbienteEsterno, StringComparison.CurrentCultureIgnoreCase) Then

                        ' Angles start at 0, so only elements with a positive angle are picked,
                        ' and for each type the one with the largest angle wins; on equal angles
                        ' the first one found is kept.
                        Dim Angolo_AggVert_Dx As Double = 0
                        Dim Angolo_AggVert_Sx As Double = 0
                        Dim Angolo_AggOrizzontale As Double = 0
                        Dim Angolo_OstrEst As Double = 0

                        ApportoSolare_AggettoVert_Sinistro = Nothing
                        ApportoSolare_AggettoVert_Destro = Nothing
                        ApportoSolare_AggettoOrizzontale_Alto = Nothing
                        ApportoSolare_OstrEst = Nothing

                        For iApp As Integer = 0 To ObStrSenzaFin.collApporti.Count - 1
                            Select Case ObStrSenzaFin.collApporti(iApp).tipoApporto
                                Case Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                                    If ObStrSenzaFin.collApporti(iApp).Angolo > Angolo_AggOrizzontale Then
                                        Angolo_AggOrizzontale = ObStrSenzaFin.collApporti(iApp).Angolo
                                        ApportoSolare_AggettoOrizzontale_Alto = ObStrSenzaFin.collApporti(iApp)
                                    End If
                                Case Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                                    If ObStrSenzaFin.collApporti(iApp).Angolo > Angolo_AggVert_Dx Then
                                        Angolo_AggVert_Dx = ObStrSenzaFin.collApporti(iApp).Angolo
                                        ApportoSolare_AggettoVert_Destro = ObStrSenzaFin.collApporti(iApp)
                                    End If
                                Case Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                                    If ObStrSenzaFin.collApporti(iApp).Angolo > Angolo_AggVert_Sx Then
                                        Angolo_AggVert_Sx = ObStrSenzaFin.collApporti(iApp).Angolo
                                        ApportoSolare_AggettoVert_Sinistro = ObStrSenzaFin.collApporti(iApp)
                                    End If
                                Case Archivi.clApportoSolare.e_TIPOAPPORTO.ALBERO, Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                                    If ObStrSenzaFin.collApporti(iApp).Angolo > Angolo_OstrEst Then
                                        ' Trees and external obstructions are considered only if
                                        ' ostacoloPresente reports them as present for the
                                        ' project's summer month.
                                        If Archivi.Edificio.clDispersione_11300.ostacoloPresente(progettoCorrente.CarichiEstivi_mese, ObStrSenzaFin.collApporti(iApp)) Then
                                            Angolo_OstrEst = ObStrSenzaFin.collApporti(iApp).Angolo
                                            ApportoSolare_OstrEst = ObStrSenzaFin.collApporti(iApp)
                                        End If
                                    End If
                            End Select
                        Next

                        '	Codice per calcolo degli effetti di schermatura

                        'Dichiarazione delle variabili utilizzate nel calcolo degli effetti di schermatura
                        Dim AggettoOrizzontale_, AggettoVerticale_D As Boolean
                        Dim AggettoVerticale_S As Boolean
                        Dim OstruzioneEsterna As Boolean
                        Dim Sup_Oriz As Double
                        Dim Sup_Oriz_Dx As Double
                        Dim Sup_Oriz_Sx As Double
                        Dim Sup_Vert_DX As Double
                        Dim Sup_Vert_SX As Double
                        Dim ombraPROFILO As Double
                        Dim AltezzaOstruzione As Double
                        Dim diff As Double

                        Dim outDispersionePRO_D_Estivo As Archivi.Edificio.clDispersione_OUTPUT_PRO_C

                        '	Determinazione se sono presenti schermature o meno
                        AggettoOrizzontale_ = ObStrSenzaFin.collApporti.CiSono_AggettiOrizzontali
                        AggettoVerticale_S = ObStrSenzaFin.collApporti.CiSono_AggettiVerticali_Sinistri
                        AggettoVerticale_D = ObStrSenzaFin.collApporti.CiSono_AggettiVerticali_Destri
                        OstruzioneEsterna = ObStrSenzaFin.collApporti.CiSono_OstruzioniEsterne

                        If Con_Accumulo Then
                            outDispersionePRO_D_Estivo = ObStrSenzaFin.outPRO_C_Con_Accumulo
                        Else
                            outDispersionePRO_D_Estivo = ObStrSenzaFin.outPRO_C_Senza_Accumulo
                        End If

                        'PER OGNI DISPERSIONE
                        Dim sxls As New System.Text.StringBuilder
                        ' The window's own data is fetched by IDStruttura. The frame ratio ff set
                        ' right after is its glazed area Ag over the net opening area; for example
                        ' 1.2 / 1.6 gives 0.75.
                        Dim oSerramento As Archivi.Elementi.Finestra = dictionaryFINESTRE.Item(ObStrSenzaFin.IDStruttura)

                        'inserisco fattore di forma
                        outDispersionePRO_D_Estivo.ff = oSerramento.primoGeometria.Ag / ObStrSenzaFin.AreaNetta

                        'prospetto 20 pag. 240

                        Dim Fw As Double = clFunzioni_11300.function_prospetto20_Fw(progettoCorrente.CarichiEstivi_mese, oSerramento.primoCoeffTrasmSolare.indexTipoVetro, ObStrSenzaFin.gamma, ObStrSenzaFin.Direzione)
                        outDispersionePRO_D_Estivo.g_gl = oSerramento.primoCoeffTrasmSolare.g_gl_n * Fw
                        If AbilitaTXT Then
                            swrScrivi.WriteLine("Zona riscaldata " & zOEstreSolari_Ext_conFinestra.Descrizione & " - Locale: " & Locale_conFinestra.Descrizione)
                            swrScrivi.WriteLine("Dispersione " & ObStrSenzaFin.Elemento_Disperdente & " - Area: " & Format(ObStrSenzaFin.AreaNetta, "#,##0.00"))
                            swrScrivi.WriteLine("Verso " & ObStrSenzaFin.Verso & " - Direzione: " & ObStrSenzaFin.Direzione)
                            swrScrivi.WriteLine("Gamma " & ObStrSenzaFin.gamma & " - Beta: " & ObStrSenzaFin.beta)
                            swrScrivi.WriteLine("")
                            swrScrivi.WriteLine("ff " & outDispersionePRO_D_Estivo.ff)
                            swrScrivi.WriteLine("Fw " & Fw)
                            swrScrivi.WriteLine("g_gl " & outDispersionePRO_D_Estivo.g_gl)
                            swrScrivi.WriteLine("")
                            swrScrivi.WriteLine("TABELLA 31 giorni/24 ore")
                            swrScrivi.WriteLine("")

                            ' Header of the CSV trace table. Each hour below appends its values in
                            ' this same column order, so a new column needs both a header name and
                            ' an Append at the matching point.
                            sxls.Append("g,h,alfa,gamma,Iib,Iid,g_gl_sh,tappa,fshi,betaombre,aggvsx,aggvdx,aggh,ostr,lsx,ldx")
                        End If

                        ' Idir and Idif are loaded only in accumulation mode, once per day, from
                        ' dictionaries keyed by day, tilt beta and orientation gamma. The same
                        ' value is used for every hour of that day. Without accumulation they stay
                        ' 0 and are not used.
                        Dim Idir As Double = 0.0
                        Dim Idif As Double = 0.0

                        For iGiorno As Integer = 0 To 30

                            If Con_Accumulo Then
                                Idif = outPRO_C_Irr.dictionary_IrrDIFFUSA_Giorno_BetaGamma_LongitudineComune.Item(KEY_IrrMax_Giornaliera_per_beta_gamma(iGiorno, ObStrSenzaFin.beta, ObStrSenzaFin.gamma))
                                Idir = outPRO_C_Irr.dictionary_IrrDIRETTA_Giorno_BetaGamma_LongitudineComune.Item(KEY_IrrMax_Giornaliera_per_beta_gamma(iGiorno, ObStrSenzaFin.beta, ObStrSenzaFin.gamma))
                            End If

                            Dim iOraStart As Integer = progettoCorrente.CarichiEstivi_hStart
                            Dim iOraEnd As Integer = progettoCorrente.CarichiEstivi_hEnd
                            For iOra As Integer = iOraStart To iOraEnd
                                If AbilitaTXT Then
                                    sxls.Append((iGiorno + 1).ToString)
                                    sxls.Append(",")
                                    sxls.Append((iOra + 1).ToString)
                                    sxls.Append(",")
                                    sxls.Append(Str(outPRO_C_Irr.Alfa(iGiorno, iOra)))
                                    sxls.Append(",")
                                    sxls.Append(Str(outPRO_C_Irr.Gammas(iGiorno, iOra)))
                                    sxls.Append(",")
                                    sxls.Append(Str(ObStrSenzaFin.outPRO_C_Irr.Iib(iGiorno, iOra)))
                                    sxls.Append(",")
                                    sxls.Append(Str(ObStrSenzaFin.outPRO_C_Irr.Iid(iGiorno, iOra)))
                                    sxls.Append(",")
                                End If

                                ' With the Tenda flag, a fixed ratio is used. Otherwise the direct
                                ' and diffuse shaded values are weighted by the direct share of
                                ' irradiance and divided by g_gl. For example, ggl_sh_b 0.2,
                                ' ggl_sh_d 0.3, Iib/Ii 0.6 and g_gl 0.54 give (0.12 + 0.12) / 0.54
                                ' ≈ 0.44.
                                If oSerramento.SchermatureMobili_Tenda Then

                                    outDispersionePRO_D_Estivo.g_gl_sh(iGiorno, iOra) = oSerramento.ggl_sh_su_ggl
                                Else
                                    ' With no incident irradiance, the weighting would divide by
                                    ' zero, so the ratio is set to 0.
                                    If ObStrSenzaFin.outPRO_C_Irr.Ii(iGiorno, iOra) = 0 Then
                                        outDispersionePRO_D_Estivo.g_gl_sh(iGiorno, iOra) = 0
                                    Else
                                        outDispersionePRO_D_Estivo.g_gl_sh(iGiorno, iOra) = ((oSerramento.ggl_sh_b * ObStrSenzaFin.outPRO_C_Irr.Iib(iGiorno, iOra) / ObStrSenzaFin.outPRO_C_Irr.Ii(iGiorno, iOra)) + (oSerramento.ggl_sh_d * (1 - ObStrSenzaFin.outPRO_C_Irr.Iib(iGiorno, iOra) / ObStrSenzaFin.outPRO_C_Irr.Ii(iGiorno, iOra)))) / outDispersionePRO_D_Estivo.g_gl
                                    End If
                                End If

                                If AbilitaTXT Then
                                    sxls.Append(Str(outDispersionePRO_D_Estivo.g_gl_sh(iGiorno, iOra)))
                                    sxls.Append(",")
                                End If

                                ' tappa is 0 when the shutter is raised at that hour and 1 when it
                                ' is lowered. The shutter state depends only on the hour, so it is
                                ' the same on every day.
                                Dim tappa As Double = IIf(oSerramento.boolTapparellaAlzata(iOra), 0, 1)
                                If oSerramento.boolTapparellaAlzata(iOra) Then

                                    If AbilitaTXT Then
                                        sxls.Append("1,")
                                    End If
                                Else
                                    If AbilitaTXT Then
                                        sxls.Append("0,")
                                    End If
                                End If

                                ' With the shutter raised, fshi is 1 (no reduction); lowered, it
                                ' equals g_gl_sh, for example 0.44. It is capped at 1 because the
                                ' ratio to g_gl can exceed 1.
                                outDispersionePRO_D_Estivo.fshi(iGiorno, iOra) = 1 - tappa + tappa * outDispersionePRO_D_Estivo.g_gl_sh(iGiorno, iOra)
                                If outDispersionePRO_D_Estivo.fshi(iGiorno, iOra) > 1 Then
                                    outDispersionePRO_D_Estivo.fshi(iGiorno, iOra) = 1
                                End If

                                If AbilitaTXT Then
                                    sxls.Append(Str(outDispersionePRO_D_Estivo.fshi(iGiorno, iOra)))
                                    sxls.Append(",")
                                End If

                                ' Each hour starts from the full net area; fins, overhang and
                                ' obstruction areas are subtracted from it only when the window
                                ' has shading elements and at least one overhang or fin flag.
                                outDispersionePRO_D_Estivo.AreaAlNettoOmbreggiamenti(iGiorno, iOra) = ObStrSenzaFin.AreaNetta

                                ' When the window has no overhang or fin, the net area stays
                                ' whole, even if an external obstruction is present, because the
                                ' obstruction step is nested inside this block.
                                If ObStrSenzaFin.collApporti.Count > 0 Then

                                    'per ¢Ombreggiamento diverso dal pieno sopracielo, occorre l'Aggetto dx o Sx oppure l'Aggetto orizzontale Alto
                                    If (AggettoOrizzontale_ OrElse AggettoVerticale_S) OrElse AggettoVerticale_D Then

                                        ' BetaOmbre is the solar angle DeltaOmbre minus gamma +
                                        ' 180; for example 200 and gamma 0 give 20. Values at or
                                        ' beyond ±90 are reset to 0 so the fin formulas never
                                        ' evaluate tan near 90°.
                                        outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) = outPRO_C_Irr.DeltaOmbre(iGiorno, iOra) - (ObStrSenzaFin.gamma + 180)

                                        If AbilitaTXT Then
                                            sxls.Append(Str(outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra)))
                                            sxls.Append(",")
                                        End If
                                        If Math.Abs(outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra)) >= 90 Then
                                            'potrebbe essere 90 senza effetti perchŔ tan(90) = +infinito
                                            outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) = 0
                                        End If

                                        'area ostruzione senza l'aggettoOrizzontale
                                        Sup_Oriz_Sx = 0
                                        Sup_Vert_SX = 0
                                        diff = 0

                                        'lato SX
                                        If AggettoVerticale_S AndAlso outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) < 0 Then
                                            ' The left fin shades only when BetaOmbre is negative.
                                            ' The shadow width is d·tan|β| − c, kept between 0 and
                                            ' the window width (geometry is divided by 100 to
                                            ' share the unit of d and c). For example d 0.5 and β
                                            ' −30 give 0.289, minus c 0.1 gives 0.189, and times
                                            ' height 1.5 gives 0.28.
                                            diff = ApportoSolare_AggettoVert_Sinistro.AggettoVerticale_d * Math.Tan(Math.Abs(outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) * (Math.PI / 180)))
                                            diff = diff - ApportoSolare_AggettoVert_Sinistro.AggettoVerticale_c
                                            If diff < 0 Then diff = 0
                                            diff = Math.Min(diff, oSerramento.primoGeometria.Larghezza / 100)
                                            Sup_Vert_SX = diff * oSerramento.primoGeometria.Altezza / 100
                                            Sup_Oriz_Sx = diff
                                        End If

                                        If AbilitaTXT Then
                                            sxls.Append(Str(diff))
                                            sxls.Append(",")
                                        End If
                                        Sup_Oriz_Dx = 0
                                        Sup_Vert_DX = 0
                                        diff = 0

                                        'lato DX
                                        If AggettoVerticale_D AndAlso outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) > 0 Then


                                            ' Mirror of the left side: the right fin shades only
                                            ' when BetaOmbre is positive, with the same clamping
                                            ' to the window width.
                                            diff = ApportoSolare_AggettoVert_Destro.AggettoVerticale_d * Math.Tan(outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) * (Math.PI / 180))
                                            diff = diff - ApportoSolare_AggettoVert_Destro.AggettoVerticale_c
                                            If diff < 0 Then diff = 0
                                            diff = Math.Min(diff, oSerramento.primoGeometria.Larghezza / 100)

                                            Sup_Vert_DX = diff * oSerramento.primoGeometria.Altezza / 100
                                            Sup_Oriz_Dx = diff
                                        End If
                                        If AbilitaTXT Then
                                            sxls.Append(Str(diff))
                                            sxls.Append(",")
                                        End If
                                        ' Uses the same collection flags as AggettoVerticale_S and
                                        ' AggettoVerticale_D; when both are false no vertical
                                        ' shaded area is counted.
                                        If Not ObStrSenzaFin.collApporti.CiSono_AggettiVerticali_Sinistri And Not ObStrSenzaFin.collApporti.CiSono_AggettiVerticali_Destri Then
                                            outDispersionePRO_D_Estivo.AreaOmbreggiata_V(iGiorno, iOra) = 0
                                        Else
                                            outDispersionePRO_D_Estivo.AreaOmbreggiata_V(iGiorno, iOra) = Sup_Vert_SX + Sup_Vert_DX
                                        End If


                                        ' BetaOmbre is recomputed without the ±90 reset and
                                        ' overwrites the stored value. diff is reused here for
                                        ' tilt minus solar altitude, which gates both the overhang
                                        ' and the obstruction steps.
                                        outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) = outPRO_C_Irr.DeltaOmbre(iGiorno, iOra) - (ObStrSenzaFin.gamma + 180)
                                        diff = ObStrSenzaFin.beta - outPRO_C_Irr.Alfa(iGiorno, iOra)
                                        Sup_Oriz = 0

                                        If AggettoOrizzontale_ AndAlso diff > -90 AndAlso diff < 90 Then
                                            'per ¢Ombreggiamento superiori a 90║ sul serramento non c'Ł aggetto orizzontale alto

                                            If outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) < 90 AndAlso outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) > -90 Then
                                                ' Overhang shadow depth is b·tan(alfa)/cos(β) − a,
                                                ' kept between 0 and the window height. For example
                                                ' b 0.6, alfa 60 and β 20 give 1.106, and minus a
                                                ' 0.2 gives 0.906. That depth times the width left
                                                ' after the fin shadows gives the area.
                                                Sup_Oriz = ApportoSolare_AggettoOrizzontale_Alto.AggettoOrizzontale_b * (Math.Tan(outPRO_C_Irr.Alfa(iGiorno, iOra) * (Math.PI / 180)) / Math.Cos(outDispersionePRO_D_Estivo.BetaOmbre(iGiorno, iOra) * (Math.PI / 180)))
                                                Sup_Oriz = Sup_Oriz - ApportoSolare_AggettoOrizzontale_Alto.AggettoOrizzontale_a

                                                If Sup_Oriz < 0 Then Sup_Oriz = 0
                                                Sup_Oriz = Math.Min(Sup_Oriz, oSerramento.primoGeometria.Altezza / 100)

                                                ' The fin shadow widths are taken off the width so
                                                ' the corner already shaded by a fin is not counted
                                                ' twice; a negative result is floored at 0.
                                                outDispersionePRO_D_Estivo.AreaOmbreggiata_H(iGiorno, iOra) = Sup_Oriz * (oSerramento.primoGeometria.Larghezza / 100 - Sup_Oriz_Sx - Sup_Oriz_Dx)
                                                If outDispersionePRO_D_Estivo.AreaOmbreggiata_H(iGiorno, iOra) < 0 Then outDispersionePRO_D_Estivo.AreaOmbreggiata_H(iGiorno, iOra) = 0
                                            End If
                                        End If
                                        If AbilitaTXT Then
                                            sxls.Append(Str(Sup_Oriz))
                                            sxls.Append(",")
                                        End If

                                        Sup_Oriz = 0
                                        AltezzaOstruzione = 0

                                        ' The obstruction counts only when its angle is positive
                                        ' and higher than the solar altitude. ombraPROFILO is
                                        ' d·tan(alfa), and the shaded height is h plus half the
                                        ' window height minus that profile. For example d 10 and
                                        ' alfa 40 give 8.39, h 9 and height 1.5 give 9.75, and the
                                        ' shaded height is 1.36.
                                        If OstruzioneEsterna AndAlso diff > -90 AndAlso diff < 90 AndAlso ApportoSolare_OstrEst.OstruzioneEsterna_Angolo > 0 AndAlso ApportoSolare_OstrEst.OstruzioneEsterna_Angolo > outPRO_C_Irr.Alfa(iGiorno, iOra) Then
                                            ombraPROFILO = ApportoSolare_OstrEst.OstruzioneEsterna_d * Math.Tan(outPRO_C_Irr.Alfa(iGiorno, iOra) * (Math.PI / 180))
                                            AltezzaOstruzione = ApportoSolare_OstrEst.OstruzioneEsterna_h + oSerramento.primoGeometria.Altezza / 200 - ombraPROFILO


                                            If AltezzaOstruzione > 0 Then

                                                ' A shadow reaching the full window height shades
                                                ' the whole width without fin deduction; a partial
                                                ' shadow uses the width left after the fin shadows.
                                                If AltezzaOstruzione >= oSerramento.primoGeometria.Altezza / 100 Then
                                                    AltezzaOstruzione = oSerramento.primoGeometria.Altezza / 100
                                                    Sup_Oriz = AltezzaOstruzione * (oSerramento.primoGeometria.Larghezza / 100)
                                                Else
                                                    Sup_Oriz = AltezzaOstruzione * (oSerramento.primoGeometria.Larghezza / 100 - Sup_Oriz_Sx - Sup_Oriz_Dx)
                                                End If

                                                ' Added to the overhang area rather than replacing
                                                ' it, so both horizontal shading contributions are
                                                ' summed.
                                                outDispersionePRO_D_Estivo.AreaOmbreggiata_H(iGiorno, iOra) += Sup_Oriz
                                            End If

                                        End If

                                        If AbilitaTXT Then
                                            sxls.Append(Str(AltezzaOstruzione))
                                            sxls.Append(",")
                                        End If

                                        If AbilitaTXT Then
                                            sxls.Append(Str(Sup_Oriz_Sx))
                                            sxls.Append(",")
                                        End If

                                        If AbilitaTXT Then
                                            sxls.Append(Str(Sup_Oriz_Dx))
                                            sxls.Append(",")
                                        End If
                                        ' Both shaded areas come off the net area, floored at 0 so
                                        ' overlapping shadows cannot make the unshaded area
                                        ' negative.
                                        outDispersionePRO_D_Estivo.AreaAlNettoOmbreggiamenti(iGiorno, iOra) -= outDispersionePRO_D_Estivo.AreaOmbreggiata_V(iGiorno, iOra)
                                        outDispersionePRO_D_Estivo.AreaAlNettoOmbreggiamenti(iGiorno, iOra) -= outDispersionePRO_D_Estivo.AreaOmbreggiata_H(iGiorno, iOra)
                                        If outDispersionePRO_D_Estivo.AreaAlNettoOmbreggiamenti(iGiorno, iOra) < 0 Then outDispersionePRO_D_Estivo.AreaAlNettoOmbreggiamenti(iGiorno, iOra) = 0

                                    End If 'Agg
                                End If

                                'incide sui schermi mobili!
                                If Con_Accumulo Then
                                    ' With accumulation: storage factor × (daily diffuse on the
                                    ' full area + daily direct on the unshaded area) × g_gl × fshi
                                    ' × ff. Diffuse radiation always uses the full area because
                                    ' shading here removes only the direct share.
                                    outDispersionePRO_D_Estivo.fattoreAccumulo_Irr(iGiorno, iOra) = function_fattoreAccumulo_Irr(iOra, Locale_conFinestra, ObStrSenzaFin, oSerramento)
                                    outDispersionePRO_D_Estivo.Fi_Irr(iGiorno, iOra) = outDispersionePRO_D_Estivo.fattoreAccumulo_Irr(iGiorno, iOra) * (Idif * ObStrSenzaFin.AreaNetta + Idir * outDispersionePRO_D_Estivo.AreaAlNettoOmbreggiamenti(iGiorno, iOra)) * outDispersionePRO_D_Estivo.g_gl * outDispersionePRO_D_Estivo.fshi(iGiorno, iOra) * outDispersionePRO_D_Estivo.ff
                                Else
                                    ' Without accumulation, hourly irradiances are used; for
                                    ' example Iid 100 × 1.6 plus Iib 400 × 0.6 give 400, times
                                    ' 0.54, 1 and 0.75, which is about 162 W.
                                    outDispersionePRO_D_Estivo.Fi_Irr(iGiorno, iOra) = (ObStrSenzaFin.outPRO_C_Irr.Iid(iGiorno, iOra) * ObStrSenzaFin.AreaNetta + ObStrSenzaFin.outPRO_C_Irr.Iib(iGiorno, iOra) * outDispersionePRO_D_Estivo.AreaAlNettoOmbreggiamenti(iGiorno, iOra)) * outDispersionePRO_D_Estivo.g_gl * outDispersionePRO_D_Estivo.fshi(iGiorno, iOra) * outDispersionePRO_D_Estivo.ff
                                End If

                                ' The room total collects every window's hourly gain; the
                                ' dispersion keeps its own copy in Fi_Irr.
                                outLocale_PRO_C.Fi_Irr(iGiorno, iOra) += outDispersionePRO_D_Estivo.Fi_Irr(iGiorno, iOra)

                                If AbilitaTXT Then
                                    sxls.AppendLine()
                                End If
                            Next

                        Next

                        oSerramento = Nothing
                        If AbilitaTXT Then
                            ' The whole 31-day table for this window is written in one go after
                            ' all hours are computed.
                            swrScrivi.WriteLine(sxls.ToString)
                        End If
                    End If
                    ' The blank separator is written for every window that passed the type and
                    ' solar-gain filters, including those not facing outside.
                    If AbilitaTXT Then
                        swrScrivi.WriteLine("")
                    End If
                Next
            Next
        Next

        ' Closes the trace file opened at the start of this procedure; nothing is written to
        ' swrScrivi after this point.
        If AbilitaTXT Then
            swrScrivi.Close()
        End If



    End Sub

End Class
