' Computes the energy-performance quantities for the project: monthly coverage, excess and primary
' energy for cogeneration and photovoltaic output in each property unit, auxiliary energy for
' generators, EP indices, efficiency ratios, H'T and the July solar-area-to-floor-area ratio. The
' two per-unit routines visit every unit for months 0 to 11 and hand each eligible service to a
' per-service routine, passing it the class-level writer swrScrivi so that both write to the same
' trace file. That file exists only when AbilitaTXT is set; each routine opens it, writes it and
' closes it before advancing the shared progress bar and status label. The remaining functions are
' ratios built from values already stored on the project, the zones and the dispersions.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.clEdificio
Imports TERMOLOG.Archivi.clGeneratoreBase_XML
Imports TERMOLOG.Archivi.cl_CentraleTermica

Partial Public Class cl11300_2017
    Inherits cl11300

#Region "PontiTermici"

#End Region

#Region "Dati per Epix5"

    ''' <summary>
    ''' Runs the cogeneration coverage, excess and primary-energy step for each property unit, month
    ''' and service, then closes the trace file and advances the progress display by one step.
    ''' </summary>
    Private Sub Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_UnitaImmobiliari()
        ' A runtime error here, or one raised inside a called routine without its own handler,
        ' moves execution to the next statement, so the remaining services, months and units are
        ' still processed.
        On Error Resume Next


        Dim nomeTxt As String

        ' The writer has to be open before the loops, because the same swrScrivi instance is
        ' passed to every per-service call; False overwrites any earlier trace with the same name.
        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt_2013("Cogenerazione_Copertura_Eccedenza_e_Primari_UnitaImmobiliari", False)
            swrScrivi = New StreamWriter(nomeTxt & ".txt", False)
        End If

        ' Writes the conversion factors used for exported cogenerated electricity, off-site
        ' electricity and on-site solar at the top of the trace.
        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_El_Coge_Exp: " & progettoCorrente.fpnren_El_Coge_Exp)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_El_Coge_Exp: " & progettoCorrente.fpren_El_Coge_Exp)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_EnEl_Off: " & progettoCorrente.fpnren_EnEl_Off)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_EnEl_Off: " & progettoCorrente.fpren_EnEl_Off)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_Sol_On: " & progettoCorrente.fpnren_Sol_On)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_Sol_On: " & progettoCorrente.fpren_Sol_On)
        If AbilitaTXT Then swrScrivi.WriteLine("")


        For Each Ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari


            If AbilitaTXT Then swrScrivi.WriteLine("Unità immobiliare: " & Ui.Nome)
            If AbilitaTXT Then swrScrivi.WriteLine("")


            ' Months are indexed 0 to 11, matching the arrays read by MeseRiscaldato and
            ' MeseRaffrescato.
            For mese As Short = 0 To 11

                ' Heating is processed only in heated months, so a unit's heating share in the
                ' remaining months is left untouched.
                If progettoCorrente.MeseRiscaldato(mese) = True Then
                    Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                End If

                ' Domestic hot water is processed in every month, whatever plant the building has.
                Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                ' Cooling needs both a cooling plant and a cooled month; lighting, ventilation and
                ' transport only need the corresponding plant, in every month.
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False And progettoCorrente.MeseRaffrescato(mese) Then Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.C, swrScrivi)
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.L, swrScrivi)
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.V, swrScrivi)
                If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_Cogenerazione_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.T, swrScrivi)

            Next
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next

        ' Closing flushes the trace; the writer is reopened on the next call, so nothing further
        ' may be written to it after this point.
        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            ' The bar is advanced only while below its maximum, so repeated calls stop at the
            ' maximum instead of raising an out-of-range value.
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            ' The parent is repainted only for bar types other than ToolStripProgressBar and
            ' ProgressBarX.
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_copertura_ed_eccedenza1
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If


    End Sub

    ''' <summary>
    ''' Same sequence as the cogeneration routine, but every call goes to the photovoltaic
    ''' per-service routine, the trace starts with the exported photovoltaic factors and a different
    ''' status text is shown.
    ''' </summary>
    Private Sub Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_UnitaImmobiliari()
        On Error Resume Next

        Dim nomeTxt As String

        If AbilitaTXT Then
            nomeTxt = CreaNomeTxt_2013("SolareFotovoltaico_Copertura_Eccedenza_e_Primari_UnitaImmobiliari", False)
            swrScrivi = New StreamWriter(nomeTxt & ".txt", False)
        End If

        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_El_Phv_Exp: " & progettoCorrente.fpnren_El_Phv_Exp)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_El_Phv_Exp: " & progettoCorrente.fpren_El_Phv_Exp)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_EnEl_Off: " & progettoCorrente.fpnren_EnEl_Off)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_EnEl_Off: " & progettoCorrente.fpren_EnEl_Off)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        If AbilitaTXT Then swrScrivi.WriteLine("fpnren_Sol_On: " & progettoCorrente.fpnren_Sol_On)
        If AbilitaTXT Then swrScrivi.WriteLine("fpren_Sol_On: " & progettoCorrente.fpren_Sol_On)
        If AbilitaTXT Then swrScrivi.WriteLine("")

        For Each Ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari

            If AbilitaTXT Then swrScrivi.WriteLine("Unità immobiliare: " & Ui.Nome)
            If AbilitaTXT Then swrScrivi.WriteLine("")


            For mese As Short = 0 To 11

                If progettoCorrente.MeseRiscaldato(mese) = True Then
                    Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.H, swrScrivi)
                End If

                Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.W, swrScrivi)
                If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False And progettoCorrente.MeseRaffrescato(mese) Then Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.C, swrScrivi)
                If progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = False Then Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.L, swrScrivi)
                If progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False Then Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.V, swrScrivi)
                If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = False Then Epix5_SolareFotovoltaico_Copertura_Eccedenza_e_Primari_SingoloServizio(Ui, mese, clDati.E_SINGOLO_SERVIZIO.T, swrScrivi)

            Next
            If AbilitaTXT Then swrScrivi.WriteLine("")
        Next

        If AbilitaTXT Then swrScrivi.Close()

        If MostraStato Then
            If progressBar.value < progressBar.maximum Then progressBar.value += 1
            If Not TypeOf progressBar Is ToolStripProgressBar Then progressBar.refresh()
            If Not (TypeOf progressBar Is ToolStripProgressBar Or TypeOf progressBar Is DevComponents.DotNetBar.Controls.ProgressBarX) Then progressBar.Parent.Refresh()
            If Not lblStato Is Nothing Then lblStato.Text = My.Resources.Calcolo_copertura_ed_eccedenza
            If Not lblStato Is Nothing Then lblStato.Refresh()
        End If


    End Sub

    ''' <summary>
    ''' Fills the month's auxiliary energy for the GS circuit and, when the owning thermal plant has
    ''' an air-handling unit, for the GU circuit; only the two array slots for nMese are written.
    ''' </summary>
    Private Sub Epix5_genCALCOLO_Qaux_GS_Qaux_GU_Qaux(nMese As Integer, ByRef out As clGeneratore_Calcolo_2013_OUTPUT_PerServizio, gen_XML As clGeneratoreBase_XML) 'Nuovo 2017
        On Error Resume Next

        If gen_XML.boolHoCircuito_GS_2013 = True Then
            ' Scales the generator output by Waux over Fi; for example Qgn_out 2000, Fi_GS 10 and
            ' Waux 0.5 give 2000 / 10 * 0.5 = 100. A Fi of zero or less leaves the slot unchanged.
            If gen_XML.Fi_GS_2013 > 0 Then out.Qaux_GS(nMese) = out.Qgn_out(nMese) / gen_XML.Fi_GS_2013 * gen_XML.Aux_Waux_GS_2013
        End If

        If gen_XML.Servizio = E_SERVIZIO_Centrale_Termica.COGENERATORE Then
            'Per i generatori in cogenerazione l'energia ausiliaria va conferita interamente al termico
        Else
            ' The thermal plant is looked up through the generator's GUID_appartenenza; its
            ' boolUTA flag decides whether GU auxiliaries are counted at all.
            With CentraliTermiche.Find(gen_XML.GUID_appartenenza)
                If .boolUTA And gen_XML.boolHoCircuito_GU_2013 = True Then
                    Select Case gen_XML.TipoFunzionamento_GU_2013
                        Case clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU.CONTINUO
                            ' Continuous running weights the power by the load factor; for example
                            ' 200 * 0.5 * 720 / 1000 = 72.
                            out.Qaux_GU(nMese) = CDbl(gen_XML.Aux_Waux_GU_2013 * out.Fc_gn(nMese) * out.Durata(nMese) / 1000)
                        Case clGeneratoreBase_XML.E_TIPO_FUNZIONAMENTO_GU.INTERMITTENTE
                            ' Intermittent running ignores the load factor; with the same numbers
                            ' 200 * 720 / 1000 = 144. Any other mode leaves Qaux_GU unchanged.
                            out.Qaux_GU(nMese) = CDbl(gen_XML.Aux_Waux_GU_2013 * out.Durata(nMese) / 1000)
                        Case Else
                            'non ammesso
                    End Select
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' The result depends only on Qp and SNetta; for example Qp 3600 and SNetta 100 give 3600 / 100
    ''' / 3.6 = 10. With SNetta zero the Double division returns Infinity or NaN rather than raising
    ''' an error.
    ''' </summary>
    Private Function Epix5_Calcola_EP(classificazione As clProgetto.E_CLASSIFICAZIONE, Qp As Double, SNetta As Double, VLordo As Double) As Double
        On Error Resume Next

        'Parametri in KWh/m2a

        'EPh 	Qph / A 	kWh/ (m 2 year)

        Return Qp / SNetta / 3.6

    End Function

    ''' <summary>
    ''' Returns Qhw divided by Qp_W, for example 800 / 1000 = 0.8; zero primary energy yields 1
    ''' instead of a division by zero.
    ''' </summary>
    Private Function Epix5_Calcola_Eta_g_W(Qp_W As Double, Qhw As Double) As Double
        On Error Resume Next

        If Qp_W = 0 Then
            Epix5_Calcola_Eta_g_W = 1
        Else
            Epix5_Calcola_Eta_g_W = Qhw / Qp_W
        End If

        ' NaN can reach this point only from a NaN input, and it is reported as 0.
        If Double.IsNaN(Epix5_Calcola_Eta_g_W) Then Epix5_Calcola_Eta_g_W = 0

    End Function

    ''' <summary>
    ''' Same ratio for heating, Qhnd over Qp_H, for example 1200 / 1500 = 0.8, with 1 for zero
    ''' primary energy; unlike the hot-water version, a NaN result is returned unchanged.
    ''' </summary>
    Function Epix5_Calcola_Eta_g(Qhnd As Double, Qp_H As Double) As Double
        On Error Resume Next

        If Qp_H = 0 Then
            Epix5_Calcola_Eta_g = 1

        Else
            Epix5_Calcola_Eta_g = Qhnd / Qp_H

        End If

    End Function

    ''' <summary>
    ''' Divides the January heat-transfer coefficients of the counted zones by the certificate's
    ''' gross dispersing surface; for example 150 / 300 = 0.5. The swrScrivi parameter, not the
    ''' class field, receives the trace line.
    ''' </summary>
    Private Function Epix5_EDIFICIO_RIFERIMENTO_PROGETTO_HprimoT(outCertificazione As clCertificazione_OUTPUT, risultati_INV_RIF_SDF As clSalvataggio_Involucro_2013, swrScrivi As StreamWriter) As Double
        On Error Resume Next

        Dim Htr As Double = 0

        Dim Sm As Double
        Sm = outCertificazione.SLordaDisperdente

        For Each zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In risultati_INV_RIF_SDF.outINV_ZoneRiscaldate
            Dim conta As Boolean
            ' With centralised heating every zone counts; otherwise only zones whose unit GUID
            ' equals the certificate GUID.
            If Edificio.CENTRALIZZATO_Riscaldamento Then
                conta = True
            Else
                conta = zona.GUID_UI = outCertificazione.GUID_Certificazione
            End If
            If conta Then
                Htr = Htr + zona.outINV.Htr_risc(0)  'gennaio
            End If
        Next

        If AbilitaTXT Then
            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Htr_risc_GENNAIO: " & Htr & " - SDisperdente: " & Sm)
        End If

        Return CDbl(Htr / Sm)

    End Function
    ''' <summary>
    ''' Returns the July external solar area summed over the selected zones divided by their summed
    ''' useful floor area, for example 12 / 400 = 0.03; with no matching zones the result is 0 / 0,
    ''' that is NaN.
    ''' </summary>
    Public Function Epix7_EDIFICIO_RIFERIMENTO_PROGETTO_ASolEst_ASupUtile(Optional guidui As String = "", Optional ByVal zoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate = Nothing) As Double
        On Error Resume Next

        Dim Asol_est_luglio As Double = 0
        Dim ASupUtile_totale As Double = 0

        Dim zr As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate = zoneRiscaldate
        ' Without a zone collection, the building envelope is computed in certification mode and
        ' its heated zones are used.
        If zr Is Nothing Then
            Dim OutINV As clInvolucro = mdRisultati11300.CalcolaInvolucro(Edificio.GUID, ClGlobal.E_QUANTO_CALCOLO.CERTIFICAZIONE, Edificio, progettoCorrente, folderTemp)
            zr = OutINV.ZoneRiscaldate_INV
        End If

        For Each zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300 In zr
            ' An empty guidui selects every zone; otherwise only zones of that unit.
            Dim conta As Boolean = zona.GUID_UI = guidui OrElse guidui = ""
            If conta Then
                ASupUtile_totale = ASupUtile_totale + zona.SupUtile
                Asol_est_luglio = Asol_est_luglio + zona.outINV.Asol_est_LUGLIO
            End If
        Next

        If AbilitaTXT Then
            ' Writes through the class-level swrScrivi, so the line lands in whatever trace file
            ' is currently open.
            If Not swrScrivi Is Nothing Then swrScrivi.WriteLine("Asol_est_LUGLIO (Zone riscaldate): " & Asol_est_luglio & " - SNetta H (Certificazione): " & ASupUtile_totale)
        End If

        Return Asol_est_luglio / ASupUtile_totale
    End Function

    ''' <summary>
    ''' Returns the sum of H values of the counted dispersions divided by the summed net area of
    ''' their structures, for example 120 / 400 = 0.3; 0 is returned for a missing collection or for
    ''' a total area of zero or less.
    ''' </summary>
    Public Function Epix7_HprimoT(zoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate, Optional guidui As String = "") As Double
        On Error Resume Next

        If zoneRiscaldate Is Nothing Then Return 0

        Dim Htr As Double = 0
        Dim LHtr As Double = 0
        Dim HtrRif As Double = 0
        Dim AttrRif As Double = 0
        Dim ATot As Double = 0
        Dim dictControlla As New Dictionary(Of String, Integer)
        Dim listaTotaleLHtr As New List(Of KeyValuePair(Of String, Double))
        Dim listaTotaleATot As New List(Of KeyValuePair(Of String, Double))
        ' For new construction or first-level major renovation every dispersion counts; otherwise
        ' only structures flagged boolxHprimoT.
        Dim is_NZEB As Boolean = progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione _
                                    OrElse progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
        Dim strutt As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE

        Dim dictControllaHprimoT As New Dictionary(Of String, Boolean)
        Dim dictXHprimoT As New Dictionary(Of String, Double)
        Dim dictTotaleXHprimoT As New Dictionary(Of String, Double)

        ' Caches structures by "type-ID" key, so RecuperaStruttura runs at most once per distinct
        ' structure across both passes.
        Dim diStrutture As New Dictionary(Of String, TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE)

        Dim separatore() As String
        Dim sb As New System.Text.StringBuilder
        Dim chiaveStruttura As String
        Dim Dis As TERMOLOG.Archivi.Edificio.clDispersione_11300

        ' First pass, run only when not NZEB: for each layered-structure GUID it counts how often
        ' it occurs and how often its structure is flagged.
        If Not is_NZEB Then

            For Each Zona In zoneRiscaldate
                For Each locale In Zona.collLocali
                    For Each Dis In locale.collDispersioni
                        If Dis.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.DISPERSIONI_TERMICHE_AMBIENTI_NON_RISCALDATI Then Continue For
                        If String.IsNullOrEmpty(Dis.GUIDStrutturaAssociata) Then Continue For

                        chiaveStruttura = Dis.tipoStrutt.ToString & "-" & Dis.IDStruttura.ToString
                        Dim GUIDStrutturaStratigrafica As String

                        If diStrutture.ContainsKey(chiaveStruttura) = False Then
                            strutt = progettoCorrente.IstanzaProprieta.RecuperaStruttura(Dis.tipoStrutt, Dis.IDStruttura, False)
                            diStrutture.Add(chiaveStruttura, strutt)
                        Else
                            strutt = diStrutture(chiaveStruttura)
                        End If

                        If strutt Is Nothing Then Continue For

                        ' Lists of associated GUIDs are split on ";" when present, otherwise on
                        ' "|"; empty entries are skipped.
                        If Dis.GUIDStrutturaAssociata.Contains(";") Then
                            separatore = Dis.GUIDStrutturaAssociata.Split(";"c)
                        Else
                            separatore = Dis.GUIDStrutturaAssociata.Split("|"c)
                        End If
                        For i = 0 To separatore.Length - 1

                            If separatore(i) = "" Then Continue For

                            ' Entries containing "_" carry the GUID as their third
                            ' underscore-separated part.
                            If separatore(i).Contains("_") Then
                                GUIDStrutturaStratigrafica = separatore(i).Split("_"c)(2)
                            Else
                                GUIDStrutturaStratigrafica = separatore(i)
                            End If

                            ' dictXHprimoT counts occurrences and dictTotaleXHprimoT the flagged
                            ' ones; dictControllaHprimoT keeps the flag of the latest occurrence.
                            If dictControllaHprimoT.ContainsKey(GUIDStrutturaStratigrafica) = False Then
                                dictControllaHprimoT.Add(GUIDStrutturaStratigrafica, strutt.boolxHprimoT)
                                dictXHprimoT.Add(GUIDStrutturaStratigrafica, 1)
                                dictTotaleXHprimoT.Add(GUIDStrutturaStratigrafica, 0)

                                If strutt.boolxHprimoT Then dictTotaleXHprimoT(GUIDStrutturaStratigrafica) += 1

                            Else
                                dictControllaHprimoT(GUIDStrutturaStratigrafica) = strutt.boolxHprimoT
                                dictXHprimoT(GUIDStrutturaStratigrafica) += 1
                                If strutt.boolxHprimoT Then dictTotaleXHprimoT(GUIDStrutturaStratigrafica) += 1

                            End If

                        Next


                    Next
                Next
            Next
        End If

        Dim zr As IEnumerable(Of TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)

        ' An empty guidui or the global building GUID selects the whole building, any other value
        ' only that unit's zones.
        If String.IsNullOrEmpty(guidui) OrElse guidui = TERMOLOG.Archivi.ClGlobal.edificio.GUID Then
            zr = zoneRiscaldate.AsEnumerable
            'per EDIFICIO
        Else
            zr = zoneRiscaldate.Get_Zone_DiUI(guidui)
            'per Unità Immobiliare
        End If

        For Each zona In zr
            ' Both totals restart for each zone; the zone's sums are added to HtrRif and AttrRif
            ' after its dispersions.
            Htr = 0
            ATot = 0

            For Each locale In zona.collLocali
                For ii As Integer = 0 To locale.collDispersioni.Count - 1
                    Dis = locale.collDispersioni(ii)
                    ' Internal partitions, walls towards a heated neighbouring building and
                    ' dispersions with a zero btrx factor add neither H nor area.
                    If Dis.Verso = "Locale interno alla zona" Then Continue For
                    If Dis.Verso_Edificio_Confinante_Riscaldato(progettoCorrente) Then Continue For

                    If Dis.OutINV.btrx_Risc_2013 = 0 Then Continue For

                    ' The factor is reset to 1 on every dispersion, so a value set in an earlier
                    ' call never carries over.
                    Dis.moltiplicaHprimoT = 1
                    chiaveStruttura = Dis.tipoStrutt.ToString & "-" & Dis.IDStruttura.ToString

                    If diStrutture.ContainsKey(chiaveStruttura) = False Then
                        strutt = progettoCorrente.IstanzaProprieta.RecuperaStruttura(Dis.tipoStrutt, Dis.IDStruttura, False)
                        diStrutture.Add(chiaveStruttura, strutt)
                    Else
                        strutt = diStrutture(chiaveStruttura)
                    End If

                    If is_NZEB OrElse (Not strutt Is Nothing AndAlso strutt.boolxHprimoT) Then
                        If Not is_NZEB Then
                            If Dis.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.DISPERSIONI_TERMICHE_AMBIENTI_NON_RISCALDATI Then
                                If String.IsNullOrEmpty(Dis.GUIDStrutturaAssociata) Then
                                    If strutt.boolxHprimoT = False Then Continue For
                                Else
                                    Dim GUIDStrutturaStratigrafica As String = ""
                                    If Dis.GUIDStrutturaAssociata.Contains(";") Then
                                        separatore = Dis.GUIDStrutturaAssociata.Split(";"c)
                                    Else
                                        separatore = Dis.GUIDStrutturaAssociata.Split("|"c)
                                    End If
                                    For Each voce As String In separatore
                                        If voce = "" Then Continue For
                                        If voce.Contains("_") Then
                                            GUIDStrutturaStratigrafica = voce.Split("_"c)(2)
                                        Else
                                            GUIDStrutturaStratigrafica = voce
                                        End If
                                        If dictControllaHprimoT.ContainsKey(GUIDStrutturaStratigrafica) Then Exit For
                                    Next
                                    ' For an unheated-space dispersion, the first associated GUID
                                    ' seen in the first pass sets the factor to the flagged share;
                                    ' for example 3 flagged out of 4 occurrences gives 0.75, and a
                                    ' share of 0 drops the dispersion.
                                    If dictControllaHprimoT.ContainsKey(GUIDStrutturaStratigrafica) Then

                                        Dis.moltiplicaHprimoT = dictTotaleXHprimoT(GUIDStrutturaStratigrafica) / dictXHprimoT(GUIDStrutturaStratigrafica)
                                        If dictTotaleXHprimoT(GUIDStrutturaStratigrafica) = 0 Then Continue For

                                    Else
                                        If strutt.boolxHprimoT = False Then Continue For
                                    End If
                                End If

                            Else
                                If strutt.boolxHprimoT = False Then Continue For
                            End If

                        End If

                        Dim ValoreControllaDictionary As Integer
                        If dictControlla.ContainsKey(zona.GUID_UI) Then
                            ValoreControllaDictionary = 0
                            ValoreControllaDictionary = dictControlla(zona.GUID_UI)
                            dictControlla(zona.GUID_UI) = ValoreControllaDictionary + 1
                        Else
                            dictControlla.Add(zona.GUID_UI, 1)
                        End If

                        With Dis
                            ' Each counted dispersion contributes Hix(U) times btrx times the
                            ' factor, so a partially flagged GUID contributes proportionally.
                            LHtr = LHtr + (.Hix(CDbl(.U)) * .OutINV.btrx_Risc_2013 * Dis.moltiplicaHprimoT)
                            ' Area is added only for a known structure that is not of the
                            ' unheated-space type, so those dispersions raise H without raising
                            ' the denominator.
                            If Not strutt Is Nothing AndAlso Not strutt.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.DISPERSIONI_TERMICHE_AMBIENTI_NON_RISCALDATI Then
                                ATot = ATot + .AreaNetta
                            End If
                            Htr = Htr + (.Hix(CDbl(.U)) * .OutINV.btrx_Risc_2013 * Dis.moltiplicaHprimoT)
                        End With
                    End If
                Next
            Next

            listaTotaleLHtr.Add(New KeyValuePair(Of String, Double)(zona.GUID_UI, Htr))
            HtrRif = HtrRif + Htr
            listaTotaleATot.Add(New KeyValuePair(Of String, Double)(zona.GUID_UI, ATot))
            AttrRif = AttrRif + ATot
            If dictControlla.ContainsKey(zona.GUID_UI) Then
                Dim ValoreControllaDictionary As Integer
                ValoreControllaDictionary = 0
                ValoreControllaDictionary = dictControlla(zona.GUID_UI)
                dictControlla(zona.GUID_UI) = ValoreControllaDictionary + 1
            Else
                dictControlla.Add(zona.GUID_UI, 1)
            End If
        Next

        If AttrRif <= 0 Then Return 0

        Return CDbl(HtrRif / AttrRif)


    End Function

    ''' <summary>
    ''' Multiplies the two inputs and divides by 1000 and by 100; for example 20 * 5000 / 1000 / 100
    ''' = 1.
    ''' </summary>
    Private Function Epix5_Calcola_EttariBosco(CO2globale As Double, VLordo As Double) As Double
        On Error Resume Next

        Return CO2globale * VLordo / 1000 / 100
    End Function

#End Region

End Class
