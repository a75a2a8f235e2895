' Works out the electric energy, in MJ, used for lighting in a building's lighting environments,
' in three parts: external lighting, internal artificial lighting reduced by daylight, and
' internal parasitic consumption. Each part is computed month by month and written into each
' environment's outILL_Esterna or outILL_Interna results, and Qill adds up their seasonal totals.
' CaricaDati chooses the environments, Azzera clears their results, and the calculation methods
' override those of clIlluminazione, which drives the steps through CalcolaTutto. When AbilitaTXT
' is set, each step writes its intermediate values to a text log through the shared swrScrivi
' writer. Each step opens and closes that writer itself.
Imports TERMOLOG.Archivi
Imports LibraryEvidenzia
Imports TERMOLOG.Archivi.Edificio.mdFattoriOmbreggiatura_2013
Imports System.Math
Imports Termolog.mdStringhe
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio

''' <summary>
''' Classe di calcolo dell'illuminazione
''' </summary>
''' <remarks></remarks>
Public Class clIlluminazione_AmbientiDiIlluminazione

    Inherits clIlluminazione

    ''' <summary>
    ''' Q illuminazione in MJ
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides ReadOnly Property Qill As Double
        Get
            ' The total starts from zero on every read, so it always matches the current results.
            ' An empty environment collection gives 0.
            Qill = 0
            For Each Ambiente In AmbientiIlluminazione
                ' Each environment adds its internal artificial, internal parasitic and external
                ' seasonal energies.
                Qill += Ambiente.outILL_Interna.Qill_int_m_Stagionale
                Qill += Ambiente.outILL_Interna.Qill_int_p_Stagionale
                Qill += Ambiente.outILL_Esterna.Qill_est_m_Stagionale
            Next

        End Get
    End Property

    Protected Overrides Sub IlluminazioneEsterna()
        ' Any runtime error skips to the next statement, so a failing step leaves its result at
        ' its previous value and the calculation carries on.
        On Error Resume Next
        'Inizializziamo variabili di appoggio
        Dim MyWn As Double
        Dim Myfoe As Double

        ' The progress bar moves forward by one for each calculation step, and DoEvents redraws
        ' the label and bar while the work runs.
        If mostraStato Then
            Me.Stato.Text = My.Resources.Illuminazione_esterna

            Me.Progress.Value = Me.Progress.Value + 1
            System.Windows.Forms.Application.DoEvents()
        End If

        'Inizializza il file degli appunti
        Dim path As String
        If AbilitaTXT Then
            ' The external step writes a single log for all environments.
            path = CreaNomeTxt("IlluminazioneEsterna")
            swrScrivi = New System.IO.StreamWriter(path & ".txt", False)
        End If

        ' The first pass only adds up the useful area. frazioneZona in the second pass needs the
        ' full total, so the two loops cannot be merged.
        For Each Ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In Me.AmbientiIlluminazione

            Me.SupUtileTotale += Ambiente.SUtile
        Next

        If AbilitaTXT Then swrScrivi.WriteLine("SupUtile totale: " & SupUtileTotale)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        For Each Ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In Me.AmbientiIlluminazione

            If AbilitaTXT Then swrScrivi.WriteLine("Ambiente di illuminazione: " & Ambiente.Nome & " - S Utile: " & Ambiente.SUtile)
            If AbilitaTXT Then swrScrivi.WriteLine("")
            ' With flux reduction the whole external load is halved. For example, 1000 W becomes
            ' an effective 500 W.
            If progettoCorrente.Ill_boolPresenzaRiduzioneFlussoLuminoso_IlluminazioneEsterna Then
                Ambiente.outILL_Esterna.fattoreRiduzioneOraria = 0.5
            Else
                Ambiente.outILL_Esterna.fattoreRiduzioneOraria = 1
            End If
            If AbilitaTXT Then swrScrivi.WriteLine("fattoreRiduzioneOraria: " & Ambiente.outILL_Esterna.fattoreRiduzioneOraria)
            'frazioneZona

            Ambiente.outILL_Esterna.frazioneZona = Ambiente.SUtile / SupUtileTotale


            If AbilitaTXT Then swrScrivi.WriteLine("frazioneZona: " & Ambiente.outILL_Esterna.frazioneZona)
            If AbilitaTXT Then swrScrivi.WriteLine("")

            ' DaysInMonth is called with the non-leap year 2010, so February has 28 days and the
            ' twelve day/365 fractions add up to exactly one year.
            For MeseCorrente As Integer = 0 To 11

                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MeseCorrente + 1))
                ' The external installed power is project-wide. Each environment takes a share of
                ' it through frazioneZona.
                MyWn = progettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna
                'Bisogna applicare il fattore di correzione efficienza relamping
                If (CONFRONTA And CONFRONTA_RelampingEsterno) Then
                    ' When relamping is being compared, the power is scaled by before/after
                    ' efficiency. For example, 1000 W with 0.6 before and 0.9 after gives 1000 ×
                    ' 0.6 / 0.9 ≈ 666.7 W.
                    Dim Old_Wn As Double = MyWn * CONFRONTA_EfficienzaRelamping_Prima_Esterno
                    MyWn = Old_Wn / CONFRONTA_EfficienzaRelamping_Dopo_Esterno
                End If

                ' Example: 1000 W, reduction 0.5, zone fraction 0.25, January (31 days) gives 1000
                ' × 4200 × 3600 × 0.5 × 0.25 × 31 / 365 / 1000² ≈ 160.52 MJ. The division by 1000²
                ' converts to MJ.
                Ambiente.outILL_Esterna.Qill_est_m(MeseCorrente) = MyWn * 4200 * 3600 * Ambiente.outILL_Esterna.fattoreRiduzioneOraria * Ambiente.outILL_Esterna.frazioneZona * DateTime.DaysInMonth(2010, MeseCorrente + 1) / 365 / 1000 ^ 2
                If AbilitaTXT Then swrScrivi.WriteLine("Qill_est_m [MJ]: " & Ambiente.outILL_Esterna.Qill_est_m(MeseCorrente))
                If AbilitaTXT Then swrScrivi.WriteLine("")

            Next
            If AbilitaTXT Then swrScrivi.WriteLine("Qill_est_m_Stagionale [MJ]: " & Ambiente.outILL_Esterna.Qill_est_m_Stagionale)

            If AbilitaTXT Then swrScrivi.WriteLine("")


        Next
        If AbilitaTXT Then swrScrivi.Close()
    End Sub

    ''' <summary>
    ''' Calcolo del contributo energia elettrica per illuminazione artificiale
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale()
        ' Works environment by environment: finds the worst obstructions, averages the shading
        ' over the window areas, turns it into a daylight class, finds the monthly daylight
        ' fraction F*, moves any F* above 1 into the other months, and then combines it with the
        ' occupancy and power factors.
        On Error Resume Next

        If mostraStato Then
            Me.Stato.Text = My.Resources.Illuminazione_interna_energia_

            Me.Progress.Value = Me.Progress.Value + 1
            System.Windows.Forms.Application.DoEvents()
        End If
        For Each Ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In Me.AmbientiIlluminazione

            Dim New_W_n_Punto As Double
            Dim Old_W_n_Punto As Double


            'Inizializza il file degli appunti
            Dim path As String
            ' The artificial-lighting step writes a separate log file for each environment, named
            ' after the environment.
            If AbilitaTXT Then
                path = CreaNomeTxt("IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale_" & Ambiente.Nome)
                swrScrivi = New System.IO.StreamWriter(path & ".txt", False)
            End If



            If AbilitaTXT Then swrScrivi.WriteLine("Zona riscaldata: " & Ambiente.Nome & " - S Utile: " & Ambiente.SUtile)
            If AbilitaTXT Then swrScrivi.WriteLine("")


            For Each objContribuente In Ambiente.collContributiIlluminazione
                ' The four maxima restart from zero for each contributor. Only strictly larger,
                ' positive angles are recorded, so on a tie the first element keeps its Id.
                Dim angHOstr As Double = 0
                Dim angHAggH As Double = 0
                Dim angHAggV_SX As Double = 0
                Dim angHAggV_DX As Double = 0
                ' Calcolo del contributo proveniente dalle ostruzioni esterne Fshor
                'ciclo sulla collezione di apporti solari, non sto scrivendo, il contributo viene inglobato direttamente in objContenitoreRisultatiIlluminazioneInterna.Dc_inps_SD(iIndiceMese)
                For Each objAppotoSolare In objContribuente.collApporti
                    ' Only the Id of the largest angle of each kind is stored in the contributor's
                    ' OUT. Other kinds of contribution are ignored here.
                    Select Case objAppotoSolare.tipoApporto
                        Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
                            If objAppotoSolare.Angolo > angHOstr Then
                                'Trovo il drizzone peggiore
                                objContribuente.OUT.OstruzioneEsternaPeggiore_ID = objAppotoSolare.Id
                                angHOstr = objAppotoSolare.Angolo
                            End If

                        Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                            If objAppotoSolare.Angolo > angHAggH Then
                                'Trovo il drizzone peggiore
                                objContribuente.OUT.AggettoHPeggiore_ID = objAppotoSolare.Id
                                angHAggH = objAppotoSolare.Angolo
                            End If


                        Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                            If objAppotoSolare.Angolo > angHAggV_SX Then
                                'Trovo il drizzone peggiore
                                objContribuente.OUT.AggettoV_SX_Peggiore_ID = objAppotoSolare.Id
                                angHAggV_SX = objAppotoSolare.Angolo
                            End If
                        Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                            If objAppotoSolare.Angolo > angHAggV_DX Then
                                'Trovo il drizzone peggiore
                                objContribuente.OUT.AggettoV_DX_Peggiore_ID = objAppotoSolare.Id
                                angHAggV_DX = objAppotoSolare.Angolo
                            End If

                    End Select
                Next

                ' The structure is looked up in DizionarioStrutture by the key "2|" followed by
                ' the contributor's IDStruttura. The same key is used for the glass area below.
                If AbilitaTXT Then swrScrivi.WriteLine("Dispersione: " & progettoCorrente.IstanzaProprieta.DizionarioStrutture.Item("2|" & objContribuente.IDStruttura.ToString).Nome & " - Area: " & Strings.Format(objContribuente.AreaNetta, "#,##0.00"))
                If AbilitaTXT Then swrScrivi.WriteLine("Gamma: " & objContribuente.gamma & " - Beta: " & objContribuente.beta)
                ' After this, glass area is added as the structure's Ag times NElementi, and frame
                ' area as AreaNetta. Ombreggiamenti_Calcola_Fshob must run before the monthly
                ' loop, because that loop reads OUT.Fhor to OUT.Fshob.
                If AbilitaTXT Then swrScrivi.WriteLine("")

                'Sommatoria delle aree dei vetri, ==> si potrebbero sommare le aree dei vetri, ma è alquanto oneroso
                'Metto l'area dei vetri x il n. di elementi, per semplificare
                Ambiente.outILL_Interna.AreaTotaleVetri += progettoCorrente.IstanzaProprieta.DizionarioStrutture.Item("2|" & objContribuente.IDStruttura.ToString).Ag * objContribuente.NElementi


                'Sommatoria delle aree delle strutture trasparenti, area del serramento
                Ambiente.outILL_Interna.AreaTotaleSerramenti += objContribuente.AreaNetta

                'Calcolo del fattore di ombreggiamento
                Call TERMOLOG.Archivi.Edificio.mdFattoriOmbreggiatura_2013.Ombreggiamenti_Calcola_Fshob(progettoCorrente.istanzaComune.LatitudineG, objContribuente)

                For iIndiceMese As Int16 = 0 To 11
                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(iIndiceMese + 1))
                    If AbilitaTXT Then swrScrivi.WriteLine("Fhor: " & objContribuente.OUT.Fhor(iIndiceMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Fov: " & objContribuente.OUT.Fov(iIndiceMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Ffin_SX: " & objContribuente.OUT.Ffin_SX(iIndiceMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Ffin_DX: " & objContribuente.OUT.Ffin_DX(iIndiceMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("Ffin: " & objContribuente.OUT.Ffin(iIndiceMese))
                    If AbilitaTXT Then swrScrivi.WriteLine("F sh,ob: " & objContribuente.OUT.Fshob(iIndiceMese))

                    If AbilitaTXT Then swrScrivi.WriteLine("")
                    ' Summing Fshob weighted by area lets I_O later divide by the total frame area
                    ' and get an area-weighted mean. For example, 2 m² at 0.8 and 3 m² at 0.5 give
                    ' (1.6 + 1.5) / 5 = 0.62.
                    Ambiente.outILL_Interna.prodotto_Fshob_per_AreaNetta(iIndiceMese) += objContribuente.OUT.Fshob(iIndiceMese) * objContribuente.AreaNetta
                Next
                If AbilitaTXT Then swrScrivi.WriteLine("")
            Next

            ' The sums logged here hold the values from every contributor, because the contributor
            ' loop above has finished.
            For iIndiceMese As Int16 = 0 To 11
                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(iIndiceMese + 1))
                If AbilitaTXT Then swrScrivi.WriteLine("prodotto_Fshob_per_AreaNetta: " & Ambiente.outILL_Interna.prodotto_Fshob_per_AreaNetta(iIndiceMese))
                If AbilitaTXT Then swrScrivi.WriteLine("")
            Next

            If AbilitaTXT Then swrScrivi.WriteLine("AreaTotaleSerramenti: " & Ambiente.outILL_Interna.AreaTotaleSerramenti)
            If AbilitaTXT Then swrScrivi.WriteLine("AreaTotaleVetri: " & Ambiente.outILL_Interna.AreaTotaleVetri)
            If AbilitaTXT Then swrScrivi.WriteLine("")

            ' Frame-to-floor area ratio. A zero SUtile gives an infinite or NaN Double, not an
            ' exception.
            Ambiente.outILL_Interna.I_T = Ambiente.outILL_Interna.AreaTotaleSerramenti / Ambiente.SUtile
            If AbilitaTXT Then swrScrivi.WriteLine("I_T: " & Ambiente.outILL_Interna.I_T)


            ' With a double-skin glazed facade, the glass factor is set to 1 and the facade's
            ' effect goes into FGDF instead. Otherwise the glass type sets TauD65 and FGDF stays
            ' 1.
            If progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle Then
                Ambiente.outILL_Interna.TauD65 = 1
            Else
                Ambiente.outILL_Interna.TauD65 = cl_INPUT_Illuminazione.function_TauD65(Ambiente.inpILL.TipoVetroSerramenti)
            End If

            If AbilitaTXT Then swrScrivi.WriteLine("TauD65: " & Ambiente.outILL_Interna.TauD65)

            '**** kGDF_2 (FILM PROTETTIVO) NON C'è più

            If progettoCorrente.Ill_boolEdificioFacciataVetrataADoppiaPelle Then
                ' The middle factor is a fixed 1 because the protective-film coefficient is no
                ' longer used.
                Ambiente.outILL_Interna.FGDF = progettoCorrente.Ill_FattoreTrasmissioneLuminosa * kGDF_1 * 1 * kGDF_3
            Else
                Ambiente.outILL_Interna.FGDF = 1
            End If

            If AbilitaTXT Then swrScrivi.WriteLine("FGDF: " & Ambiente.outILL_Interna.FGDF)
            If AbilitaTXT Then swrScrivi.WriteLine("")


            For MeseCorrente As Integer = 0 To 11

                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MeseCorrente + 1))


                'Finestratura


                If Ambiente.outILL_Interna.AreaTotaleSerramenti = 0 Then
                    ' With no windows, the shading factor is 1. This also avoids dividing by a
                    ' zero frame area.
                    Ambiente.outILL_Interna.I_O(MeseCorrente) = 1
                Else
                    ' Mean shading over the windows, scaled by FGDF. For example, 0.62 with FGDF 1
                    ' gives I_O = 0.62.
                    Ambiente.outILL_Interna.I_O(MeseCorrente) = Ambiente.outILL_Interna.prodotto_Fshob_per_AreaNetta(MeseCorrente) / Ambiente.outILL_Interna.AreaTotaleSerramenti * Ambiente.outILL_Interna.FGDF
                End If

                If AbilitaTXT Then swrScrivi.WriteLine("I_O: " & Ambiente.outILL_Interna.I_O(MeseCorrente))

                ' Example: I_T 0.1 and I_O 0.62 give (4.13 + 2 − 3.4) × 0.62 ≈ 1.693.
                Ambiente.outILL_Interna.Dc(MeseCorrente) = (4.13 + 20 * Ambiente.outILL_Interna.I_T - 3.4000000000000004) * Ambiente.outILL_Interna.I_O(MeseCorrente)
                If AbilitaTXT Then swrScrivi.WriteLine("Dc: " & Ambiente.outILL_Interna.Dc(MeseCorrente))

                ' k1 receives both the glass and the frame area totals, so changes to either sum
                ' above change the daylight percentage.
                Ambiente.outILL_Interna.D_percentuale(MeseCorrente) = Ambiente.outILL_Interna.Dc(MeseCorrente) * Me.k1(Ambiente.outILL_Interna.AreaTotaleVetri, Ambiente.outILL_Interna.AreaTotaleSerramenti) * progettoCorrente.Ill_K2 * progettoCorrente.Ill_K3 * Ambiente.outILL_Interna.TauD65
                If AbilitaTXT Then swrScrivi.WriteLine("k1: " & Me.k1(Ambiente.outILL_Interna.AreaTotaleVetri, Ambiente.outILL_Interna.AreaTotaleSerramenti))
                If AbilitaTXT Then swrScrivi.WriteLine("k2: " & progettoCorrente.Ill_K2)
                If AbilitaTXT Then swrScrivi.WriteLine("k3: " & progettoCorrente.Ill_K3)
                If AbilitaTXT Then swrScrivi.WriteLine("D_percentuale: " & Ambiente.outILL_Interna.D_percentuale(MeseCorrente))
                ' The bands are [0,1), [1,2), [2,3) and everything else. A NaN percentage fails
                ' every comparison and so falls into class _4.
                If Ambiente.outILL_Interna.D_percentuale(MeseCorrente) < 1 Then
                    Ambiente.outILL_Interna.D(MeseCorrente) = cl_INPUT_Illuminazione.E_D._1
                ElseIf Ambiente.outILL_Interna.D_percentuale(MeseCorrente) >= 1 And Ambiente.outILL_Interna.D_percentuale(MeseCorrente) < 2 Then
                    Ambiente.outILL_Interna.D(MeseCorrente) = cl_INPUT_Illuminazione.E_D._2
                ElseIf Ambiente.outILL_Interna.D_percentuale(MeseCorrente) >= 2 And Ambiente.outILL_Interna.D_percentuale(MeseCorrente) < 3 Then
                    Ambiente.outILL_Interna.D(MeseCorrente) = cl_INPUT_Illuminazione.E_D._3
                Else
                    Ambiente.outILL_Interna.D(MeseCorrente) = cl_INPUT_Illuminazione.E_D._4
                End If
                If AbilitaTXT Then swrScrivi.WriteLine("D: " & Ambiente.outILL_Interna.D(MeseCorrente))
                ' a and b depend on the environment's illuminance type and on this month's
                ' daylight class, so both can change from month to month.
                Ambiente.outILL_Interna.a(MeseCorrente) = cl_INPUT_Illuminazione.function_a(Ambiente.inpILL.TipoIlluminamentoAmbiente, Ambiente.outILL_Interna.D(MeseCorrente))
                If AbilitaTXT Then swrScrivi.WriteLine("a: " & Ambiente.outILL_Interna.a(MeseCorrente))
                Ambiente.outILL_Interna.b(MeseCorrente) = cl_INPUT_Illuminazione.function_b(Ambiente.inpILL.TipoIlluminamentoAmbiente, Ambiente.outILL_Interna.D(MeseCorrente))
                If AbilitaTXT Then swrScrivi.WriteLine("b: " & Ambiente.outILL_Interna.b(MeseCorrente))
                ' The latitude in sexagesimal degrees enters linearly. For example, a = 0.9 and b
                ' = −0.01 at 45° give 0.45.
                Ambiente.outILL_Interna.FD_s(MeseCorrente) = Ambiente.outILL_Interna.a(MeseCorrente) + Ambiente.outILL_Interna.b(MeseCorrente) * progettoCorrente.istanzaComune.Latitudine_sessagesimale
                If AbilitaTXT Then swrScrivi.WriteLine("FD_s: " & Ambiente.outILL_Interna.FD_s(MeseCorrente))

                'Se il confronto sul relamping non è presente uso le caratteristiche di input, se no uso quelle imposte.
                If CONFRONTA_RelampingInterno Then
                    ' The relamping comparison replaces the environment's own light-control type
                    ' with the imposed one. The daylight class stays the same.
                    Ambiente.outILL_Interna.FD_c(MeseCorrente) = cl_INPUT_Illuminazione.function_FD_c(CONFRONTA_Relamping_LuceArtificiale_Interno, Ambiente.outILL_Interna.D(MeseCorrente))
                Else
                    Ambiente.outILL_Interna.FD_c(MeseCorrente) = cl_INPUT_Illuminazione.function_FD_c(Ambiente.inpILL.TipoSistemaControlloLuceArtificiale, Ambiente.outILL_Interna.D(MeseCorrente))
                End If
                If AbilitaTXT Then swrScrivi.WriteLine("FD_c: " & Ambiente.outILL_Interna.FD_c(MeseCorrente))
                ' CD_s receives the whole project and the month index, as well as the class.
                Ambiente.outILL_Interna.CD_s(MeseCorrente) = cl_INPUT_Illuminazione.function_CD_s(progettoCorrente, Ambiente.outILL_Interna.D(MeseCorrente), MeseCorrente)
                If AbilitaTXT Then swrScrivi.WriteLine("CD_s: " & Ambiente.outILL_Interna.CD_s(MeseCorrente))
                ' F* is the product of the three daylight factors. It can exceed 1, and the block
                ' below deals with that case.
                Ambiente.outILL_Interna.F_asterisco(MeseCorrente) = Ambiente.outILL_Interna.FD_s(MeseCorrente) * Ambiente.outILL_Interna.FD_c(MeseCorrente) * Ambiente.outILL_Interna.CD_s(MeseCorrente)
                If AbilitaTXT Then swrScrivi.WriteLine("F_asterisco: " & Ambiente.outILL_Interna.F_asterisco(MeseCorrente))
                If AbilitaTXT Then swrScrivi.WriteLine("")
            Next

            'Altrimenti non calcolo nulla infinchè tutti i mesi non restituiscono un F* no > 1
            If AbilitaTXT Then swrScrivi.WriteLine("")

            ' The redistribution only runs if at least one month has F* strictly above 1. If none
            ' does, the F* values are used as they are.
            Dim Existe_F_asterisco_maggiore_di_1 As Boolean
            Existe_F_asterisco_maggiore_di_1 = False

            'Cerco se esiste almeno 1 mese in cui F_asterisco > 1
            For MeseCorrente As Integer = 0 To 11
                If (Ambiente.outILL_Interna.F_asterisco(MeseCorrente) > 1) Then
                    Existe_F_asterisco_maggiore_di_1 = True
                    Exit For
                End If
            Next

            If (Existe_F_asterisco_maggiore_di_1 = True) Then

                If AbilitaTXT Then swrScrivi.WriteLine("Entro nell'iterazione: F_asterisco è > 1 almeno per un mese.")
                If AbilitaTXT Then swrScrivi.WriteLine("")
                'Messo ciclo Do fino a quando il disavanzo stagionale è <= 0
                Do


                    For MeseCorrente As Integer = 0 To 11
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MeseCorrente + 1))
                        ' Months at or above 1 are capped at 1 and their excess is kept as
                        ' Disavanzo. A month exactly at 1 gets a Disavanzo of 0 and so still
                        ' counts as able to receive.
                        If (Ambiente.outILL_Interna.F_asterisco(MeseCorrente) >= 1) Then
                            Ambiente.outILL_Interna.Disavanzo(MeseCorrente) = Ambiente.outILL_Interna.F_asterisco(MeseCorrente) - 1
                            Ambiente.outILL_Interna.F_asterisco(MeseCorrente) = 1
                            If AbilitaTXT Then swrScrivi.WriteLine("Disavanzo: " & Ambiente.outILL_Interna.Disavanzo(MeseCorrente))
                            If AbilitaTXT Then swrScrivi.WriteLine("Setto F_asterisco = 1")
                        Else
                            Ambiente.outILL_Interna.Disavanzo(MeseCorrente) = 0
                            If AbilitaTXT Then swrScrivi.WriteLine("Setto disavanzo = 0")
                        End If

                        ' Only months with no excess get their day count. Capped months get 0, so
                        ' they take no share in the redistribution.
                        If Ambiente.outILL_Interna.Disavanzo(MeseCorrente) = 0 Then
                            Ambiente.outILL_Interna.NGiorni(MeseCorrente) = DateTime.DaysInMonth(2010, MeseCorrente + 1)
                        Else
                            Ambiente.outILL_Interna.NGiorni(MeseCorrente) = 0
                        End If
                        If AbilitaTXT Then swrScrivi.WriteLine("NGiorni: " & Ambiente.outILL_Interna.NGiorni(MeseCorrente))


                        If AbilitaTXT Then swrScrivi.WriteLine("")

                    Next


                    If AbilitaTXT Then swrScrivi.WriteLine("Disavanzo_Stagionale: " & Ambiente.outILL_Interna.Disavanzo_Stagionale)
                    If AbilitaTXT Then swrScrivi.WriteLine("NGiorni_Stagionale: " & Ambiente.outILL_Interna.NGiorni_Stagionale)
                    ' If every month is capped, nothing can receive the excess, so the loop stops.
                    ' This also keeps NGiorni_Stagionale away from the division below.
                    If Ambiente.outILL_Interna.NGiorni_Stagionale = 0 Then Exit Do

                    If AbilitaTXT Then swrScrivi.WriteLine("")
                    For MeseCorrente As Integer = 0 To 11
                        If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MeseCorrente + 1))
                        ' The share is weighted by days, so a 31-day month receives 31/28 of
                        ' February's share. Months that receive it can go above 1, and then the
                        ' next pass caps them again, until Disavanzo_Stagionale is no longer
                        ' positive.
                        Ambiente.outILL_Interna.Redistribuzione(MeseCorrente) = Ambiente.outILL_Interna.Disavanzo_Stagionale * Ambiente.outILL_Interna.NGiorni(MeseCorrente) / Ambiente.outILL_Interna.NGiorni_Stagionale
                        If AbilitaTXT Then swrScrivi.WriteLine("Redistribuzione: " & Ambiente.outILL_Interna.Redistribuzione(MeseCorrente))
                        Ambiente.outILL_Interna.F_asterisco(MeseCorrente) += Ambiente.outILL_Interna.Redistribuzione(MeseCorrente)
                        If AbilitaTXT Then swrScrivi.WriteLine("F_asterisco: " & Ambiente.outILL_Interna.F_asterisco(MeseCorrente))
                        If AbilitaTXT Then swrScrivi.WriteLine("")
                    Next

                Loop Until Ambiente.outILL_Interna.Disavanzo_Stagionale <= 0

            Else
                If AbilitaTXT Then swrScrivi.WriteLine("Non entro nell'iterazione: F_asterisco non è mai > 1.")
                If AbilitaTXT Then swrScrivi.WriteLine("")
            End If
            'Dato che i valori imposti per il relamping di Fc sono gli stessi che hanno in input dei list-box,
            'è inutile controllare se in input c'è l'impostazione, dato che è già riportata nell'input:
            'se c'è uso quella del relamping, altrimenti quella input, e il risultato è lo stesso.
            Ambiente.outILL_Interna.FC = cl_INPUT_Illuminazione.function_Fc(Ambiente.inpILL.FattoreIlluminamentoCostante)
            ' Unlike FD_c and Foc, FC always comes from the input factor, even under the relamping
            ' comparison.
            If AbilitaTXT Then swrScrivi.WriteLine("FC: " & Ambiente.outILL_Interna.FC)


            'FattoreIlluminamentoCorrezioneAlimentazione
            If Ambiente.inpILL.impostafaPersonale Then
                ' A personal fa, when enabled, replaces the value taken from the classification
                ' and the room type.
                Ambiente.outILL_Interna.Fa = Ambiente.inpILL.faPersonale
                If AbilitaTXT Then swrScrivi.WriteLine("Fa personale: " & Ambiente.inpILL.faPersonale)
            Else
                Ambiente.outILL_Interna.Fa = cl_INPUT_Illuminazione.function_Fa(Ambiente.Classificazione, Ambiente.SubClassificazione, Ambiente.cmbTipologiaAmbiente)
                If AbilitaTXT Then swrScrivi.WriteLine("Fa: " & Ambiente.outILL_Interna.Fa)
            End If

            'Sistema_controllo_dell_illuminazione
            'Se il confronto sul relamping non è presente uso le caratteristiche di input, se no uso quelle imposte.
            If CONFRONTA_RelampingInterno Then
                ' The relamping comparison imposes its own presence-control type. Otherwise the
                ' environment's input is used.
                Ambiente.outILL_Interna.Foc = cl_INPUT_Illuminazione.function_Foc(CONFRONTA_Relamping_ControlloPresenza_Interno)
            Else
                Ambiente.outILL_Interna.Foc = cl_INPUT_Illuminazione.function_Foc(Ambiente.inpILL.TipoSistemaControlloPresenza)
            End If

            If AbilitaTXT Then swrScrivi.WriteLine("Foc: " & Ambiente.outILL_Interna.Foc)

            'Passo l'ambiente di illuminazione e chiamo l'altra valorizza_Fo che controlla il da farsi.
            Ambiente.outILL_Interna.Fo = cl_INPUT_Illuminazione.function_Fo(progettoCorrente, Ambiente.Classificazione, Ambiente.cmbTipologiaAmbiente, Ambiente.SUtile, Ambiente.inpILL, Ambiente.outILL_Interna)
            ' Fo receives outILL_Interna after FC, Fa and Foc have been stored in it, so any of
            ' those it reads are already current for this environment.
            If AbilitaTXT Then swrScrivi.WriteLine("Fo: " & Ambiente.outILL_Interna.Fo)
            If AbilitaTXT Then swrScrivi.WriteLine("")

            For MeseCorrente As Integer = 0 To 11
                If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MeseCorrente + 1))

                ' FD is the part of the daytime not covered by daylight. With F* capped at 1 it is
                ' at least 0.
                Ambiente.outILL_Interna.FD(MeseCorrente) = 1 - Ambiente.outILL_Interna.F_asterisco(MeseCorrente)
                If AbilitaTXT Then swrScrivi.WriteLine("FD: " & Ambiente.outILL_Interna.FD(MeseCorrente))
                ' Daytime and night-time hours are chosen by classification and month.
                Ambiente.outILL_Interna.tD(MeseCorrente) = cl_INPUT_Illuminazione.function_tD(Ambiente.Classificazione, MeseCorrente)
                If AbilitaTXT Then swrScrivi.WriteLine("tD: " & Ambiente.outILL_Interna.tD(MeseCorrente))
                Ambiente.outILL_Interna.tN(MeseCorrente) = cl_INPUT_Illuminazione.function_tN(Ambiente.Classificazione, MeseCorrente)
                If AbilitaTXT Then swrScrivi.WriteLine("tN: " & Ambiente.outILL_Interna.tN(MeseCorrente))
                'Costante durante l'anno, la faccio dipendere da Fo
                'Attenzione, scalare il Wn come da relamping interno
                New_W_n_Punto = Ambiente.inpILL.Wn_punto(Ambiente.SUtile, Ambiente.Classificazione)
                ' Same scaling as for the external power, here applied to the power density of
                ' this environment.
                If CONFRONTA And CONFRONTA_RelampingInterno Then
                    Old_W_n_Punto = New_W_n_Punto * CONFRONTA_EfficienzaRelamping_Prima_Interno
                    New_W_n_Punto = Old_W_n_Punto / CONFRONTA_EfficienzaRelamping_Dopo_Interno
                End If


                ' Daytime hours are reduced by FD and night hours are not. Example: 500 W, FC 0.9,
                ' tD 200 h, tN 50 h, Fo 1, FD 0.4 gives 500 × 0.9 × (288000 + 180000) / 1000² =
                ' 210.6 MJ.
                Ambiente.outILL_Interna.Qill_int_m(MeseCorrente) = New_W_n_Punto * Ambiente.outILL_Interna.FC * (Ambiente.outILL_Interna.tD(MeseCorrente) * 3600 * Ambiente.outILL_Interna.Fo * Ambiente.outILL_Interna.FD(MeseCorrente) + Ambiente.outILL_Interna.tN(MeseCorrente) * 3600 * Ambiente.outILL_Interna.Fo) / (1000 ^ 2)

                If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_m [MJ]: " & Ambiente.outILL_Interna.Qill_int_m(MeseCorrente))
                If AbilitaTXT Then swrScrivi.WriteLine("")

            Next

            ' The seasonal totals are read after all twelve months have been filled in.
            If AbilitaTXT Then swrScrivi.WriteLine("tD Stagionale [h]: " & Ambiente.outILL_Interna.tD_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("tN Stagionale [h]: " & Ambiente.outILL_Interna.tN_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_m Stagionale [MJ]: " & Ambiente.outILL_Interna.Qill_int_m_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("")

            'Chiude il file
            If AbilitaTXT Then swrScrivi.Close()

        Next

    End Sub

    ''' <summary>
    ''' Calcolo del contributo parassita energia elettrica per illuminazione interna
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub IlluminazioneInterna_EnergiaElettricaParassita()
        ' The parasitic step writes one log for all environments.
        On Error Resume Next
        If mostraStato Then
            Me.Stato.Text = My.Resources.Illuminazione_interna_energia_0
            Me.Progress.Value = Me.Progress.Value + 1
            System.Windows.Forms.Application.DoEvents()
        End If
        'Inizializza il file degli appunti
        Dim path As String
        If AbilitaTXT Then
            path = CreaNomeTxt("IlluminazioneInterna_EnergiaElettricaParassita")
            swrScrivi = New System.IO.StreamWriter(path & ".txt", False)
        End If

        For Each Ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In Me.AmbientiIlluminazione

            If AbilitaTXT Then swrScrivi.WriteLine("Ambiente di illuminazione: " & Ambiente.Nome & " - S Utile: " & Ambiente.SUtile)

            ' Parasitic energy is computed only when there is installed lighting power. Otherwise
            ' Qill_int_p keeps whatever Azzera left in it.
            If Ambiente.inpILL.Wn_punto(Ambiente.SUtile, Ambiente.Classificazione) > 0 Then
                For MeseCorrente As Integer = 0 To 11
                    If AbilitaTXT Then swrScrivi.WriteLine("Mese: " & MonthName(MeseCorrente + 1))
                    ' Example: Wp 6, SUtile 100 m², January gives 6 × 100 × 31 / 365 × 3.6 ≈
                    ' 183.45 MJ.
                    Ambiente.outILL_Interna.Qill_int_p(MeseCorrente) = Ambiente.inpILL.Wp * Ambiente.SUtile * DateTime.DaysInMonth(2010, MeseCorrente + 1) / 365 * 3.6

                    If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_p [MJ]: " & Ambiente.outILL_Interna.Qill_int_p(MeseCorrente))
                    If AbilitaTXT Then swrScrivi.WriteLine("")

                Next
            Else
                If AbilitaTXT Then swrScrivi.WriteLine("Illuminazione artificiale assente: annullo il contributo parassita")
            End If
            If AbilitaTXT Then swrScrivi.WriteLine("Qill_int_p_Stagionale [MJ]: " & Ambiente.outILL_Interna.Qill_int_p_Stagionale)
            If AbilitaTXT Then swrScrivi.WriteLine("")

        Next

        If AbilitaTXT Then swrScrivi.Close()
    End Sub


    ''' <summary>
    ''' Azzera i risultati
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Azzera()
        On Error Resume Next
        For Each Ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In Me.AmbientiIlluminazione
            ' Clears the internal and external results of each environment and the OUT of each
            ' contributor, so that sums such as AreaTotaleVetri and the Fshob products start
            ' again.
            Ambiente.outILL_Interna.Azzera()
            Ambiente.outILL_Esterna.Azzera()
            For Each objContribuente In Ambiente.collContributiIlluminazione
                objContribuente.OUT.Azzera()
            Next
        Next
    End Sub

    ''' <summary>
    ''' Calcola l'illuminazione interna: contributo parassita e illuminazione artificiale
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub IlluminazioneInterna()
        On Error Resume Next
        ' The parasitic part runs first. Each of the two writes its own log files and moves the
        ' progress bar forward by one.
        IlluminazioneInterna_EnergiaElettricaParassita()
        IlluminazioneInterna_EnergiaElettricaPerIlluminazioneArtificiale()
    End Sub


    Public Overrides Sub CalcolaTutto()
        On Error Resume Next
        ' The calculation is valid only if there is at least one lighting environment to compute.
        Me.CalcoloValido = Me.AmbientiIlluminazione.Count > 0


        ' With no environments, the user is told and the base sequence is skipped, so no results
        ' are changed.
        If Not Me.CalcoloValido Then
            MsgBox(My.Resources.Attenzione_nell_edificio_non_s, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If

        MyBase.CalcolaTutto()
    End Sub

    ''' <summary>
    ''' Il costruttore fa parte della classe base
    ''' </summary>
    ''' <param name="_Edificio"></param>
    ''' <remarks></remarks>
    Public Sub New(_Edificio As TERMOLOG.Archivi.Edificio.Edificio, _progettoCorrente As TERMOLOG.Archivi.clProgetto, _folderTemp As String, _GUID As String, _QuantoCalcolo As TERMOLOG.Archivi.ClGlobal.E_QUANTO_CALCOLO, _CosaCalcolo As TERMOLOG.Archivi.ClGlobal.E_COSA_CALCOLO, Optional progressbar As Object = Nothing, Optional label As System.Windows.Forms.Label = Nothing)
        ' All arguments are passed through unchanged. The optional progress bar and label are only
        ' used by steps that check mostraStato.
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _GUID, _QuantoCalcolo, _CosaCalcolo, progressbar, label)
    End Sub

    ''' <summary>
    ''' Imposto la collezione degli ambienti di illuminazione che mi interessano
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub CaricaDati()
        On Error Resume Next
        If mostraStato Then
            Me.Stato.Text = My.Resources.Caricamento_dati
            Me.Progress.Value = Me.Progress.Value + 1
            System.Windows.Forms.Application.DoEvents()
        End If

        ' A new collection is built on each load, so environments from an earlier selection are
        ' not carried over.
        AmbientiIlluminazione = New cl_CollezioneAmbienteIlluminazione
        For Each Ambiente As TERMOLOG.Archivi.cl_AmbienteIlluminazione In Me.Edificio.AmbientiIlluminazione

            Dim aggiunto As Boolean = False

            ' Tutto takes every environment of the building. AMBIENTE_MULTIPLO takes only those
            ' whose GUID_UI equals this calculation's GUID. Any other QuantoCalcolo value selects
            ' none.
            Select Case Me.QuantoCalcolo

                Case E_QUANTO_CALCOLO.Tutto
                    aggiunto = True

                Case E_QUANTO_CALCOLO.AMBIENTE_MULTIPLO
                    aggiunto = Ambiente.GUID_UI = Me.GUID

            End Select

            ' Only the selected environments are added. An empty result makes CalcolaTutto report
            ' that the calculation is not valid.
            If aggiunto Then AmbientiIlluminazione.Add(Ambiente)
        Next
    End Sub

End Class
