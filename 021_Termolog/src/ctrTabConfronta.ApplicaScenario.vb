' Applies one saved renovation scenario to the open project. Each of its substitutions becomes a
' change to the building model, to records in the project's SQL Server Compact data file, or to
' XML files in the temporary folder. Zones and bordering unheated zones are read once at the start
' and reused by later steps, while each database step opens and closes its own connection to the
' same data file. A single loop dispatches every substitution by type and adds flags and costs
' onto a freshly created set of project interventions. Window films, shadings, closures, zone
' schedules and unheated-zone coefficients are gathered before or during that loop and written
' after it, followed by solar cleanup, the heat-loss table and the bonus and legal classification
' of the intervention.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione


Imports System.Math

Partial Public Class ctrTabConfronta
    Inherits UserControl


#Region "Confronta"
    ''' <summary>
    ''' Works in place on the shared project and building fields. With On Error Resume Next a
    ''' failing statement is skipped and the next one runs, so one bad substitution does not stop
    ''' the rest, and the single Return in the body gives True.
    ''' </summary>
    Private Function ApplicaScenario(ByRef scenarioDaApplicare As Scenario) As Boolean

        ' probabilmente si è deciso di confrontare due scenari e premere un pulsante apri scenario

        On Error Resume Next

        'devo dire che il risultato sarà sempre vero
        pProgettoCorrente.InterventiProgetto = New Archivi.clInterventi

        ' The three dictionaries map a window GUID to the film, shading or closure to apply; they
        ' are filled from the scenario before the loop and consumed in the window pass after it.
        ' Every cost below is added with += onto the InterventiProgetto object created just above,
        ' so totals start from that new object and not from a scenario applied earlier.
        Dim dizioE_UA As Dictionary(Of String, Certificazione.ApplicazionePellicola) = Nothing
        Dim dizioE_SH As Dictionary(Of String, Certificazione.SostituzioneSchermatura) = Nothing
        Dim dizioE_VO As Dictionary(Of String, Certificazione.SostituzioneChiusura) = Nothing


        ' Keyed by unheated zone ID, each tuple holding the Btr_x input and the list index of the
        ' bordering environment. It is created only on the first unheated-zone structure
        ' substitution, so Nothing here means none occurred and the later write-back is skipped.
        Dim dizio_ZNR_SERRE As Dictionary(Of Integer, Tuple(Of Double, Integer)) = Nothing
        ' Set only by a scheduling substitution in the same step that creates dati_Scheduling, so
        ' whenever this is True that dictionary is not Nothing.
        Dim RinverdimentoZonaRiscaldata As Boolean = False

        ' Zone GUID to a clone of that zone's input for the scheduling calculation; the first
        ' substitution naming a zone wins.
        Dim dati_Scheduling As Dictionary(Of String, Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016) = Nothing

        ' Every connection in this method is opened on this one data file, derived from the
        ' temporary folder.
        Dim nomeFileDatiDb As String = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(pFoldertemp)

        Dim connectionDaAprire As SqlCeConnection = Nothing

        ' This first connection only serves to load the zones and bordering zones below, and it is
        ' closed before any change is made.
        Archivi.clHelperDBSqlCE.ApriConnessione(connectionDaAprire, nomeFileDatiDb)


        ' collZR is reused by the valve, ventilation, relamping and scheduling steps, so those
        ' steps work on the zone objects loaded here, including changes made to them earlier in
        ' the same run.
        Dim collZR As New clCollezione_ZoneRiscaldate(pProgettoCorrente, pFoldertemp)
        collZR.RetrieveFromDB(connectionDaAprire, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, pEdificio, , True, True, False)

        ' Only unheated zones and solar greenhouses are loaded; this collection serves the final
        ' write-back of dizio_ZNR_SERRE.
        Dim collZonaConfinante As New clCollezione_ZoneConfinanti(pProgettoCorrente, pFoldertemp)
        collZonaConfinante.RetrieveFromDB_ZNR_SerreSolari(connectionDaAprire, True, False)

        Archivi.clHelperDBSqlCE.ChiudiDB(connectionDaAprire)

        'dispersione correttore BTR 2023-07-13
        Dim CappottoInternoVoisin As Boolean

        ' Collects the GUIDs of property units flagged for the super bonus and passes the list to
        ' every structure replacement on the dispersion grid. Example: three units of which only
        ' the second is flagged give a one-element list.
        Dim lstGuid_UIB As New List(Of String)

        For Each super_UIB In pEdificio.UnitàImmobiliari
            If Not super_UIB.Dati_Aggiuntivi.InterventoSuperBonus Then Continue For
            lstGuid_UIB.Add(super_UIB.GUID)
        Next

        '2021
        Termolog.BonusFiscali.ctrDetrazioni.ForzaVerifiche(scenarioDaApplicare, nomeFileDatiDb)
        '2021 08 16
        Termolog.BonusFiscali.ctrDetrazioni.ForzaUAnteOperam(scenarioDaApplicare, nomeFileDatiDb)
        ' 2021 10 28 'valore del Percorso Isola Infrastrutturazione
        calcola_SingoloScenario_AzzeraTags()
        '2021
        scenarioDaApplicare.ApplicaSostituzione_MiTE()

        ' Reopened for the whole substitution loop, where window associations, generator loading
        ' and relamping writes use it; it is closed right after the loop.
        Archivi.clHelperDBSqlCE.ApriConnessione(connectionDaAprire, nomeFileDatiDb, True)

        ' Read after ApplicaSostituzione_MiTE has run on the scenario; the results are applied to
        ' windows only after the loop.
        dizioE_UA = scenarioDaApplicare.GetPellicole
        dizioE_SH = scenarioDaApplicare.GetSchermature
        dizioE_VO = scenarioDaApplicare.GetChiusure


        ' An indexed loop, so the same index npr also reaches the substitution in
        ' pScenarioSelezionatoDallUtente for the unheated-zone coefficients.
        For npr As Integer = 0 To scenarioDaApplicare.Sostituzioni.Count - 1
            Dim pstit As Certificazione.Sostituzione

            pstit = scenarioDaApplicare.Sostituzioni(npr)

            ' Structure substitutions, plain or on an unheated zone, first fetch the new structure
            ' from the project properties, then replace it in the model, then book flags and costs
            ' by the kind of structure.
            Select Case pstit.Tipo
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                    Dim pStruttura As clProprietaProgetto.STRUTTURA_STRUTTURE = Nothing

                    Select Case pstit.TipoStruttura
                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento

                            ' Windows are fetched by IdDopo as FINESTRA and set the common
                            ' transparent-surface flag, adding its cost.
                            pStruttura = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, pstit.IdDopo)

                            pProgettoCorrente.InterventiProgetto.ModificaSerramentiSuSuperficieTrasparenteComune = True
                            pProgettoCorrente.InterventiProgetto.ModificaSerramentiSuSuperficieTrasparenteComune_Costo += pstit.CostoOutput


                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PRECALCOLATA_nonusare, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_OPACA_nonusare, Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_OPACA_nonusare

                            ' The sign of the ID selects the archive: a positive IdDopo is looked
                            ' up among opaque structures, otherwise the negated value is looked up
                            ' among precalculated ones. Example: IdDopo -7 fetches precalculated
                            ' structure 7.
                            If pstit.IdDopo > 0 Then
                                ' 2021-02-25 mi è capitato che sia partito con un intervento su zona non riscaldata e non sia esistente la struttura Comune NonVentilata nell'estratto dall'archivio del computo
                                pStruttura = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, pstit.IdDopo)

                                'se la struttura non esiste la cerco fra le comuni non ventilate
                                '2023-06-06 la seconda soluzione copriva per intervento ad un commerciale lato ZNR
                                If pStruttura Is Nothing Then pStruttura = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, pstit.IdDopo)

                            Else
                                'pstit.IdPrima potrebbe essere anche una intradipartimento

                                pStruttura = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, -pstit.IdDopo)

                            End If

                            ' Tipo_Riferimento codes the old structure and ToC the new one, both
                            ' from the ID signs. AggiornaAssociazione receives absolute IDs, so
                            ' the sign survives only in these two codes. Example: IdPrima 12 and
                            ' IdDopo -5 give Opaca and VerticaleNonVoisin with IDs 12 and 5.
                            Dim Tipo_Riferimento, ToC As Integer

                            ' Zero is not positive. With a positive IdPrima, an IdDopo of 0 gives
                            ' VerticaleNonVoisin. With IdPrima 0 or negative, an IdDopo of 0 is
                            ' not below zero and so gives Opaca.
                            If pstit.IdPrima > 0 Then
                                Tipo_Riferimento = clInput_Grezzo_AlphaNumeric.E_TOC.Opaca

                                If pstit.IdDopo > 0 Then
                                    ToC = clInput_Grezzo_AlphaNumeric.E_TOC.Opaca
                                Else
                                    ToC = clInput_Grezzo_AlphaNumeric.E_TOC.VerticaleNonVoisin
                                End If
                            Else
                                Tipo_Riferimento = clInput_Grezzo_AlphaNumeric.E_TOC.VerticaleNonVoisin

                                If pstit.IdDopo < 0 Then
                                    ToC = clInput_Grezzo_AlphaNumeric.E_TOC.VerticaleNonVoisin
                                Else
                                    ToC = clInput_Grezzo_AlphaNumeric.E_TOC.Opaca
                                End If
                            End If
                            clCollezioneFinestre.AggiornaAssociazione("", connectionDaAprire, Math.Abs(pstit.IdPrima), Math.Abs(pstit.IdDopo), Tipo_Riferimento, ToC)

                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO

                            ' Floors on ground set both the under-25 and over-25 horizontal flags
                            ' with the same cost. When the scenario has opaque substitutions, only
                            ' one pair survives after the loop, chosen by the common-surface
                            ' percentage of the deduction evaluation.
                            pStruttura = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, pstit.IdDopo)
                            pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali = True
                            pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo += pstit.CostoOutput

                            pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali = True
                            pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo += pstit.CostoOutput

                        Case Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                            pStruttura = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, pstit.IdDopo)
                            ' Ceilings pass their IDs through CInt rather than Math.Abs, so
                            ' negative IDs keep their sign, and both reference codes are
                            ' Orizzontale.
                            clCollezioneFinestre.AggiornaAssociazione("", connectionDaAprire, CInt(pstit.IdPrima), CInt(pstit.IdDopo), clInput_Grezzo_AlphaNumeric.E_TOC.Orizzontale, clInput_Grezzo_AlphaNumeric.E_TOC.Orizzontale)
                    End Select
                    ' A default structure stands in when the lookup returns nothing, so the
                    ' dimension reads in the grid call below have an object to work on. Its
                    ' spessore, Lg and altezza are then whatever a new instance holds.
                    If pStruttura Is Nothing Then

                        pStruttura = New clProprietaProgetto.STRUTTURA_STRUTTURE
                    End If


                    ' Each structure substitution is replaced twice: SostituisciUnaStruttura works
                    ' on the building and data file, and the dispersion grid's own replacement
                    ' works on the grid using the new structure's sizes.
                    Dim sost As Boolean = False

                    '2023-08-03 ho sbagliato a non applicare Ig1.Interventi_SostituisciStrutture a tutte le sostituzioni 
                    Certificazione.Sostituzione.SostituisciUnaStruttura(sost, pEdificio, pEdificio.GUID, pProgettoCorrente, nomeFileDatiDb, scenarioDaApplicare.Sostituzioni(npr), True, Nothing)
                    ' Sizes are scaled before passing: spessore is divided by 1000 and Lg and
                    ' altezza by 100. Example: a spessore of 300 arrives as 0.3 and an Lg of 450
                    ' as 4.5.
                    formTrm.CtrDispersioni1.Ig1.Interventi_SostituisciStrutture(pstit.IdPrima, pstit.IdDopo,
                                                               pstit.TipoStruttura, pStruttura.spessore / 1000,
                                                               pStruttura.Lg / 100, pStruttura.altezza / 100,
                                                               pstit.CambiaColore, pstit.NuovoColore, pstit.CappottoInterno, False,
                                                               False, False, lstGuid_UIB, scenarioDaApplicare.Sostituzioni(npr))

                    'dispersione correttore BTR 2023-07-13
                    CappottoInternoVoisin = pstit.CappottoInterno

                    ' Unheated-zone structures book the ZNR roof insulation cost and record
                    ' per-zone coefficients, in place of the opaque flags used for heated-zone
                    ' structures.
                    If pstit.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR Then
                        If dizio_ZNR_SERRE Is Nothing Then dizio_ZNR_SERRE = New Dictionary(Of Integer, Tuple(Of Double, Integer))

                        ' The coefficients come from the substitution at the same index in the
                        ' user-selected scenario. When two substitutions name the same zone, the
                        ' one seen first keeps its values.
                        If Not pScenarioSelezionatoDallUtente.Sostituzioni(npr).BtrxZNR Is Nothing AndAlso pScenarioSelezionatoDallUtente.Sostituzioni(npr).BtrxZNR.Count > 0 Then
                            For Each item In pScenarioSelezionatoDallUtente.Sostituzioni(npr).BtrxZNR
                                If dizio_ZNR_SERRE.ContainsKey(item.IDZona) Then Continue For

                                dizio_ZNR_SERRE.Add(item.IDZona, New Tuple(Of Double, Integer)(item.Btr_x_input, item.listindexAmbienteConfinante))
                            Next
                        End If

                        pProgettoCorrente.InterventiProgetto.IsolamentoCopertureZNR = True
                        pProgettoCorrente.InterventiProgetto.IsolamentoCopertureZNR_Costo += pstit.CostoOutput

                    Else
                        ' For heated-zone structures the booked category follows the fetched
                        ' structure. Walls go to the vertical pair, while roofs, ceilings and
                        ' floors go to the horizontal pair, each under and over 25 at once. A
                        ' structure of another Tipo or subtype books nothing here.
                        If pStruttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then

                            Select Case pStruttura.TipoOpaca
                                Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Verticali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo += pstit.CostoOutput

                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Verticali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo += pstit.CostoOutput
                                Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA,
                                     clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO,
                                     clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo += pstit.CostoOutput

                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo += pstit.CostoOutput
                            End Select



                        End If

                        ' The same booking for precalculated structures, using their own subtype
                        ' enumeration.
                        If pStruttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then


                            Select Case pStruttura.TipoPrecalcolata

                                Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Verticali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo += pstit.CostoOutput

                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Verticali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo += pstit.CostoOutput
                                Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA,
                                     clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO,
                                     clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo += pstit.CostoOutput

                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali = True
                                    pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo += pstit.CostoOutput
                            End Select

                        End If

                    End If

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

                    ' Both the old and the new central plant must exist in the building; otherwise
                    ' the substitution is passed over with no flag or cost.
                    Dim CT1, CT2 As cl_CentraleTermica

                    CT1 = pEdificio.CentraliTermiche.Find(pstit.GUIDCentraleDaSostuire)
                    CT2 = pEdificio.CentraliTermiche.Find(pstit.GUIDCentraleNuova)

                    If Not CT1 Is Nothing AndAlso Not CT2 Is Nothing Then
                        pProgettoCorrente.InterventiProgetto.SostituzioneImpianto = True

                        ' For a hybrid plant the linked partner plants are replaced first, with
                        ' the same generator and plant states, and then the main pair below.
                        If CT1.Ibrida Then
                            Dim CT1_ibrida, CT2_ibrida As cl_CentraleTermica
                            CT1_ibrida = pEdificio.CentraliTermiche.Find(CT1.GuidIbrida)
                            CT2_ibrida = pEdificio.CentraliTermiche.Find(CT2.GuidIbrida)

                            If Not CT1_ibrida Is Nothing AndAlso Not CT2_ibrida Is Nothing Then
                                Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoGeneratori_2013(pEdificio, CT1_ibrida.GUID, CT2_ibrida.GUID, pstit.StatoGeneratori, pstit.StatoImpianto)

                                pEdificio.CentraliTermiche.Remove(CT1_ibrida)

                                ' Generators are loaded from the data file only when the new plant
                                ' has none in memory, so that each one can be marked as an
                                ' intervention object and saved to its own XML.
                                If CT2_ibrida.generatori_XML Is Nothing OrElse CT2_ibrida.generatori_XML.Count = 0 Then
                                    CT2_ibrida.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFoldertemp, connectionDaAprire)
                                End If

                                For Each item In CT2_ibrida.generatori_XML
                                    item.OggettoIntervento = True
                                    item.SalvaXML(item.GUID_XML)
                                Next
                            Else
                                'leggo un intervento della versione precedente
                                pstit.SostituzioneValida = False
                                ' The substitution is marked invalid and carries a note for the
                                ' user, but the main plant replacement below still runs.
                                pstit.Note = "La centrale dell'intervento non esiste più: elimina e ricrea l'intervento"
                            End If


                        End If


                        '2021
                        Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoGeneratori_2013(pEdificio, CT1.GUID, CT2.GUID, pstit.StatoGeneratori, pstit.StatoImpianto)

                        ' The replaced plant leaves the building list only after the replacement
                        ' call, so later lookups by its GUID find nothing.
                        pEdificio.CentraliTermiche.Remove(CT1)

                        If CT2.generatori_XML Is Nothing OrElse CT2.generatori_XML.Count = 0 Then
                            CT2.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFoldertemp, connectionDaAprire)
                        End If
                        For Each item In CT2.generatori_XML
                            item.OggettoIntervento = True
                            item.SalvaXML(item.GUID_XML)
                        Next

                        ' Costs are booked by what the new plant serves, with heating and hot
                        ' water checked separately. A plant matching neither adds no cost,
                        ' although SostituzioneImpianto is already set.
                        If CT2.Serve_H Then
                            pProgettoCorrente.InterventiProgetto.SostituzioneImpiantoRiscaldamento = True
                            pProgettoCorrente.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo += pstit.CostoOutput
                        End If
                        If CT2.Serve_SoloW Then
                            pProgettoCorrente.InterventiProgetto.SostituzioneImpiantoACS = True
                            pProgettoCorrente.InterventiProgetto.SostituzioneImpiantoACS_Costo += pstit.CostoOutput
                        End If

                    End If


                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
                    ' The building-level installation is applied first; the photovoltaic and
                    ' thermal bookings below can both happen for one substitution.
                    Certificazione.Scenari.ApplicoSostituzioni_HoInstallatoTermico_Foto_2013(pEdificio, pFoldertemp, pstit.StatoImpianto)

                    If pstit.isSolareFotovoltaico Then

                        Dim PDC As cl_SolareFotovoltaico
                        ' The plant is looked up in ClGlobal.edificio, and its Pnph and PnpBatt
                        ' outputs feed the power and capacity totals.
                        PDC = ClGlobal.edificio.SolariFotovoltaici.Find(pstit.GUIDSolareFoto)

                        ' Battery cost is moved out of the photovoltaic cost, and the VAT is split
                        ' in proportion. Example: CostoMiTE 20000 with 2 batteries at 3000 gives
                        ' 6000 for batteries and 14000 for photovoltaic. The VAT is then split 70%
                        ' photovoltaic and 30% batteries. With CostoMiTE zero the whole VAT stays
                        ' with the photovoltaic.
                        Dim costoBatteria As Single = pstit.CostoIntervento.CostoElemento * pstit.NumeroBatterie

                        ' Unlike most cases, the photovoltaic cost is taken from CostoMiTE less
                        ' the batteries rather than from CostoOutput.
                        pProgettoCorrente.InterventiProgetto.InstallazioneFotovoltaico = True
                        pProgettoCorrente.InterventiProgetto.InstallazioneFotovoltaico_Costo += (pstit.CostoIntervento.CostoMiTE - costoBatteria)
                        pProgettoCorrente.InterventiProgetto.InstallazioneFotovoltaico_IVA += If(pstit.CostoIntervento.CostoMiTE <> 0, pstit.CostoIntervento.IVA * (pstit.CostoIntervento.CostoMiTE - costoBatteria) / pstit.CostoIntervento.CostoMiTE, pstit.CostoIntervento.IVA)
                        pProgettoCorrente.InterventiProgetto.PotenzaFotovoltaico += PDC.out.Pnph


                        ' Battery flags, cost and capacity are touched only when at least one
                        ' battery is counted.
                        If pstit.NumeroBatterie > 0 Then

                            pProgettoCorrente.InterventiProgetto.BatterieAccumulo = True
                            pProgettoCorrente.InterventiProgetto.BatterieAccumulo_Costo += costoBatteria
                            ' The check avoids dividing by a zero CostoMiTE; in that case
                            ' batteries get no VAT, matching the whole VAT staying with the
                            ' photovoltaic.
                            If pstit.CostoIntervento.CostoMiTE <> 0 Then pProgettoCorrente.InterventiProgetto.BatterieAccumulo_IVA += pstit.CostoIntervento.IVA * costoBatteria / pstit.CostoIntervento.CostoMiTE
                            pProgettoCorrente.InterventiProgetto.CapacitàBatterie += PDC.out.PnpBatt
                        End If


                    End If
                    If pstit.isSolareTermico Then
                        pProgettoCorrente.InterventiProgetto.InstallazioneSolareTermico = True
                        pProgettoCorrente.InterventiProgetto.InstallazioneSolareTermico_Costo += pstit.CostoOutput

                    End If
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                    ' Only the file name of the stored path is kept and looked up in the global
                    ' temporary folder. If no such file exists the whole substitution does
                    ' nothing, flags included.
                    Dim fileValvole As String = IO.Path.Combine(ClGlobal.folderTemp, IO.Path.GetFileName(pstit.fileValvoleRegolazione))

                    If IO.File.Exists(fileValvole) Then
                        Dim valvole As New Certificazione.clValvoleRegolazione

                        valvole.Carica(fileValvole)

                        '-carico tutte le zone
                        For Each ZR In collZR

                            '-ciclo su tutte le ramificazioni
                            For nRam As Integer = 0 To ZR.Ramificazioni_H.Count - 1
                                '-solo per gli impianti idronici ho un guid valvola non vuoto
                                Dim siH As cl_SistemaImpiantistico = pEdificio.SistemiImpiantistici_H.Find(ZR.Ramificazioni_H(nRam).GUID_SI)
                                ' Non-hydronic branches keep their settings; each zone is still
                                ' saved after all its branches are visited.
                                If Not siH.IsIdronico Then Continue For

                                '-applico la valvola
                                ZR.Ramificazioni_H(nRam).SettaValvolaRegolazione(valvole)

                            Next
                            '-salvo tutto
                            ZR.Salva_Ramificazioni_2013()
                        Next


                        valvole = Nothing
                        pProgettoCorrente.InterventiProgetto.SostituzioneImpianto = True
                        pProgettoCorrente.InterventiProgetto.InstallazioneTermoregolazione = True
                    End If
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA

                    ' Marks the building as having ventilation, then gives each room either its
                    ' saved per-scenario ventilation or the general services of the substitution.
                    pProgettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = False

                    For Each zonaIrrx In collZR
                        For Each Loc As clLocale_11300 In zonaIrrx.collLocali

                            ' A file saved for this room under the scenario GUID takes precedence
                            ' and overwrites the room's current file. Only without it is
                            ' VentilazioneGenerale deserialized and saved, and an empty value
                            ' leaves the room as it is.
                            Dim pathXML As String = clLocale_Ventilazione_Collezione_Servizio.nomeFileXMLUtilizzato(pFoldertemp, Loc.Id, scenarioDaApplicare.GUID)
                            If IO.File.Exists(pathXML) Then
                                'applico il vecchio
                                IO.File.Copy(pathXML, clLocale_Ventilazione_Collezione_Servizio.nomeFileXMLUtilizzato(pFoldertemp, Loc.Id), True)
                            Else
                                If Not String.IsNullOrEmpty(pstit.VentilazioneGenerale) Then
                                    'applico la sostituzione
                                    'serializzo sul locale i servizi generali
                                    Loc.collVentilazione_Servizi.FromXML(pstit.VentilazioneGenerale)
                                    Loc.collVentilazione_Servizi.SalvaXML(pFoldertemp, Loc.Id)
                                End If
                            End If
                        Next
                    Next
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.Relamping
                    ' Power is scaled by the ratio of old to new efficiency. Example: efficiency
                    ' 50 before and 100 after brings a power of 2000 down to 1000.
                    If pstit.Relamping_Esterno Then
                        pProgettoCorrente.Ill_PotenzaApparecchi_IlluminazioneEsterna *= pstit.Relamping_Esterno_Efficienza_Prima / pstit.Relamping_Esterno_Efficienza_Dopo
                    End If
                    If pstit.Relamping_Interno Then
                        'applico il relamping per tutte le zone precise 

                        For Each ambIll In pEdificio.AmbientiIlluminazione
                            ' Every illumination environment of the building is updated regardless
                            ' of zone, before the per-zone pass below, and the lamp type is not
                            ' changed here.
                            ambIll.inpILL.TipoSistemaControlloLuceArtificiale = pstit.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno
                            ambIll.inpILL.TipoSistemaControlloPresenza = pstit.Relamping_SistemaControlloPresenza_Interno

                            ambIll.inpILL.PotenzaTotaleIlluminazioneArtificiale *= pstit.Relamping_Interno_Efficienza_Prima / pstit.Relamping_Interno_Efficienza_Dopo
                        Next

                        ' Only non-residential zones with lighting are handled. Lighting defined
                        ' at zone level updates and writes the zone record; otherwise each room is
                        ' updated and written with its zone ID. Only these receive the new lamp
                        ' type.
                        For Each zr In collZR
                            'solo gli ambienti non residenziali
                            If zr.E_Residenziale OrElse Not zr.boolIlluminazionePresente Then Continue For

                            If zr.boolIlluminazionePresente_DiZona Then
                                zr.Illuminazione.TipoSistemaControlloLuceArtificiale = pstit.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno
                                zr.Illuminazione.TipoSistemaControlloPresenza = pstit.Relamping_SistemaControlloPresenza_Interno

                                zr.Illuminazione.PotenzaTotaleIlluminazioneArtificiale *= pstit.Relamping_Interno_Efficienza_Prima / pstit.Relamping_Interno_Efficienza_Dopo

                                zr.Illuminazione.TipoLampada = cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_RELAMPING(pstit.Relamping_Interno_New)
                                zr.writeOnDB(connectionDaAprire, nomeFileDatiDb)

                            Else

                                For Each ll In zr.collLocali
                                    ll.inpILL.TipoSistemaControlloLuceArtificiale = pstit.Relamping_SistemaControllo_IlluminazioneArtificiale_Interno
                                    ll.inpILL.TipoSistemaControlloPresenza = pstit.Relamping_SistemaControlloPresenza_Interno

                                    ll.inpILL.PotenzaTotaleIlluminazioneArtificiale *= pstit.Relamping_Interno_Efficienza_Prima / pstit.Relamping_Interno_Efficienza_Dopo

                                    ll.inpILL.TipoLampada = cl_INPUT_Illuminazione.TIPO_LAMPADA_Da_RELAMPING(pstit.Relamping_Interno_New)
                                    ll.writeOnDB(connectionDaAprire, nomeFileDatiDb, zr.Id)
                                Next
                            End If
                        Next

                    End If

                ' Continue For here moves on to the next substitution of the outer loop, skipping
                ' the zone when it already has a schedule.
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING
                    RinverdimentoZonaRiscaldata = True
                    If dati_Scheduling Is Nothing Then dati_Scheduling = New Dictionary(Of String, Archivi.Edificio.clZR_INPUT_EN_ISO_DIS_52016)
                    If dati_Scheduling.ContainsKey(pstit.GUIDZONA) Then Continue For
                    dati_Scheduling.Add(pstit.GUIDZONA, pstit.inEN_ISO_DIS_52016.Clone)
                ' Heating and cooling systems are handled independently, and either GUID may be
                ' empty.
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                    'eredita il terminale dell'intervento. lo gestisce ctrTabConfronta split3. 
                    If Not String.IsNullOrEmpty(pstit.GUIDSI_H_DaSostituire) Then
                        Certificazione.Scenari.ApplicoSostituzioni_PompeCirc(pEdificio, pstit.GUIDSI_H_DaSostituire, pstit.Ausiliari_Funzionamento, pstit.Ausiliari_Potenza)
                    End If
                    If Not String.IsNullOrEmpty(pstit.GUIDSI_C_DaSostituire) Then
                        Certificazione.Scenari.ApplicoSostituzioni_PompeCirc(pEdificio, pstit.GUIDSI_C_DaSostituire, pstit.Ausiliari_Funzionamento, pstit.Ausiliari_Potenza)
                    End If
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                    'finto calcolo
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                    'intervento singolo
                    pProgettoCorrente.InterventiProgetto.SchermatureMobili = True
                    pProgettoCorrente.InterventiProgetto.SchermatureMobili_Costo += pstit.CostoOutput

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                    Dim UTA As cl_UTA

                    ' The plant to replace is searched only among the active UTA for
                    ' "STATODIFATTO"; if it is absent nothing changes.
                    UTA = pEdificio.Get_UTA_Attive("STATODIFATTO").Find(pstit.GUIDCentraleDaSostuire)

                    If Not UTA Is Nothing Then
                        Certificazione.Scenari.ApplicoSostituzioni_HoSostituitoUTA(pEdificio, pstit.GUIDCentraleDaSostuire, pstit.GUIDCentraleNuova)
                        pEdificio.UTA.Remove(UTA)
                    End If
                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                    ' Copies the BACS configuration into the project and marks the building as
                    ' equipped. Costs are split into MiTE, non-MiTE and VAT totals.
                    pProgettoCorrente.BACS = pstit.BACS
                    pProgettoCorrente.EdificioNonDotatoDiSistemi_BACS = False

                    pProgettoCorrente.InterventiProgetto.BACS = True
                    pProgettoCorrente.InterventiProgetto.BACS_Costo += pstit.CostoIntervento.CostoMiTE
                    pProgettoCorrente.InterventiProgetto.BACS_NonMite += pstit.CostoIntervento.CostoNonMiTE
                    pProgettoCorrente.InterventiProgetto.BACS_IVA += pstit.CostoIntervento.IVA

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_SERRESOLARI, Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
                    'non implementato

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA

                    ' Charging points add MiTE cost, VAT and their count, so several substitutions
                    ' add up.
                    pProgettoCorrente.InterventiProgetto.Colonnine = True
                    pProgettoCorrente.InterventiProgetto.Colonnine_Costo += pstit.CostoIntervento.CostoMiTE

                    pProgettoCorrente.InterventiProgetto.Colonnine_IVA += pstit.CostoIntervento.IVA

                    pProgettoCorrente.InterventiProgetto.NumeroColonnine += pstit.NumeroColonnine

                Case Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                    pProgettoCorrente.InterventiProgetto.BarriereArchitettoniche = True

                    pProgettoCorrente.InterventiProgetto.BarriereArchitettoniche_Costo += pstit.CostoIntervento.CostoMiTE
                    pProgettoCorrente.InterventiProgetto.BarriereArchitettoniche_IVA += pstit.CostoIntervento.IVA


            End Select

            ' Clearing the local reference leaves the substitution in the scenario list untouched.
            pstit = Nothing
        Next


        ' The loop connection closes here; each later block opens and closes its own.
        Archivi.clHelperDBSqlCE.ChiudiDB(connectionDaAprire)

        ' CappottoInternoVoisin holds the value from the last structure substitution processed, so
        ' the warning depends on that one alone. It is shown once, and only when the building has
        ' drawn rooms.
        If CappottoInternoVoisin AndAlso pEdificio.HaLocali Then
            MsgBox("Al termine dell'operazione controlla i locali disegnati. Potrebbe essere necessario un loro adattamento ai nuovi spessori", MsgBoxStyle.Information, My.Resources.Attenzione)
        End If

        ' A key equal to the empty string acts as a catch-all for windows without an entry of
        ' their own. Its presence in any of the three dictionaries switches from per-window writes
        ' to one collection-wide write.
        If Not dizioE_UA Is Nothing OrElse Not dizioE_SH Is Nothing OrElse Not dizioE_VO Is Nothing Then

            Dim inScritturaDirettaInDB As Boolean = False

            If Not dizioE_UA Is Nothing AndAlso dizioE_UA.ContainsKey("") Then
                inScritturaDirettaInDB = True
            End If
            If Not dizioE_SH Is Nothing AndAlso dizioE_SH.ContainsKey("") Then
                inScritturaDirettaInDB = True
            End If
            If Not dizioE_VO Is Nothing AndAlso dizioE_VO.ContainsKey("") Then
                inScritturaDirettaInDB = True
            End If


            Archivi.clHelperDBSqlCE.ApriConnessione(connectionDaAprire, nomeFileDatiDb, True)

            Dim collFinDb As New clCollezioneFinestre(pFoldertemp)
            collFinDb.RetrieveFromDB(nomeFileDatiDb, connectionDaAprire, pProgettoCorrente)
            Dim eErroreloopFin As Boolean = False

            ' For each window a GUID entry wins over the catch-all, and film, shading and closure
            ' are applied independently. Example: a film only for window A plus a catch-all
            ' shading give A both changes and every other window only the shading.
            For Each fin In collFinDb
                Dim sostituito As Boolean = False

                If Not dizioE_UA Is Nothing Then
                    If dizioE_UA.ContainsKey(fin.GUID) Then
                        dizioE_UA(fin.GUID).ApplicaSostituzione(fin)
                        sostituito = True
                    ElseIf dizioE_UA.ContainsKey("") Then
                        dizioE_UA("").ApplicaSostituzione(fin)
                        sostituito = True
                    End If
                End If

                If Not dizioE_SH Is Nothing Then

                    If dizioE_SH.ContainsKey(fin.GUID) Then
                        dizioE_SH(fin.GUID).ApplicaSostituzione(fin)
                        sostituito = True
                    ElseIf dizioE_SH.ContainsKey("") Then
                        dizioE_SH("").ApplicaSostituzione(fin)
                        sostituito = True
                    End If
                End If
                If Not dizioE_VO Is Nothing Then
                    If dizioE_VO.ContainsKey(fin.GUID) Then
                        dizioE_VO(fin.GUID).ApplicaSostituzione(fin)
                        sostituito = True
                    ElseIf dizioE_VO.ContainsKey("") Then
                        dizioE_VO("").ApplicaSostituzione(fin)
                        sostituito = True
                    End If
                End If

                ' Per-window writes happen only in per-GUID mode. In catch-all mode the changes
                ' stay in memory until WriteOnDB below stores the whole collection.
                If sostituito Then
                    If Not inScritturaDirettaInDB Then
                        fin.writeOnDB(nomeFileDatiDb, False, True, False, connectionDaAprire)
                    Else
                        'qui entrano solo gli scenari doublé
                    End If
                End If
            Next

            If inScritturaDirettaInDB Then
                collFinDb.WriteOnDB(connectionDaAprire, nomeFileDatiDb)

            End If

            Archivi.clHelperDBSqlCE.ChiudiDB(connectionDaAprire)

        End If

        ' The scenario's own scheduling file is loaded and saved as scheduling.xml in the global
        ' temporary folder. Then each zone listed in dati_Scheduling gets a fresh clone of its
        ' input.
        If RinverdimentoZonaRiscaldata Then
            Dim SC As New Archivi.DIAGNOSI.clSchedulings
            Dim nomeFile As String = Archivi.DIAGNOSI.clSchedulings.GetNomeFilePerConfronta(ClGlobal.folderTemp, scenarioDaApplicare.GUID)

            SC.Load(nomeFile)
            nomeFile = IO.Path.Combine(ClGlobal.folderTemp, "scheduling.xml")
            SC.Save(nomeFile)

            Archivi.clHelperDBSqlCE.ApriConnessione(connectionDaAprire, nomeFileDatiDb, True)

            For Each kvp In dati_Scheduling
                For Each zonaIrrx In collZR
                    ' Room-level scheduling is turned off for every room of the matched zone
                    ' before the zone is written, and the inner loop stops at the first zone with
                    ' that GUID.
                    If zonaIrrx.GUID = kvp.Key Then
                        'trovata zona da svincolare
                        zonaIrrx.inEN_ISO_DIS_52016 = kvp.Value.Clone
                        For Each locale In zonaIrrx.collLocali
                            locale.schedulingDiLocale = False
                        Next
                        zonaIrrx.writeOnDB(connectionDaAprire, nomeFileDatiDb)
                        Exit For
                    End If
                Next
            Next

            Archivi.clHelperDBSqlCE.ChiudiDB(connectionDaAprire)

        End If

        ' Skipped when bordering zones are analytic. Otherwise each collected zone takes its Btr_x
        ' input and list index from the tuple and is written back.
        If Not dizio_ZNR_SERRE Is Nothing AndAlso Not pProgettoCorrente.boolAnalitico_ZoneConfinanti Then

            Archivi.clHelperDBSqlCE.ApriConnessione(connectionDaAprire, nomeFileDatiDb, True)

            For Each idRam In dizio_ZNR_SERRE.Keys
                Dim zonaNR As Archivi.Edificio.clZonaConfinante

                zonaNR = collZonaConfinante.Find(idRam)

                zonaNR.Btr_x_input = dizio_ZNR_SERRE(idRam).Item1
                zonaNR.listindexAmbienteConfinante = dizio_ZNR_SERRE(idRam).Item2

                zonaNR.WriteOnDB(connectionDaAprire, nomeFileDatiDb)

                zonaNR = Nothing
            Next

            Archivi.clHelperDBSqlCE.ChiudiDB(connectionDaAprire)

        End If


        ' Solar plants in existing state are dropped along with their XML files. The loop walks
        ' backwards so that RemoveAt does not shift entries not yet visited; for example, with
        ' three plants, removing index 2 leaves 0 and 1 where they were.
        If pEdificio.SolariTermici.Count > 0 Then
            For npr As Integer = pEdificio.SolariTermici.Count - 1 To 0 Step -1
                If pEdificio.SolariTermici(npr).StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Esistente Then
                    Dim pathxml As String = pEdificio.SolariTermici(npr).nomeFileSlrX(pFoldertemp)
                    If IO.File.Exists(pathxml) Then
                        IO.File.Delete(pathxml)
                    End If
                    pEdificio.SolariTermici.RemoveAt(npr)
                End If
            Next
        End If

        ' The same removal for photovoltaic plants, using their own file name.
        If pEdificio.SolariFotovoltaici.Count > 0 Then
            For npr As Integer = pEdificio.SolariFotovoltaici.Count - 1 To 0 Step -1
                If pEdificio.SolariFotovoltaici(npr).StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Esistente Then
                    Dim pathxml As String = pEdificio.SolariFotovoltaici(npr).nomeFileSlrY(pFoldertemp)
                    If IO.File.Exists(pathxml) Then
                        IO.File.Delete(pathxml)
                    End If
                    pEdificio.SolariFotovoltaici.RemoveAt(npr)
                End If
            Next
        End If

        '2021
        If scenarioDaApplicare.HaSostituzioneDiOpache(True) OrElse scenarioDaApplicare.HaSostituzioneDiSerramenti Then

            ' The dispersion table is recomputed, shown and saved only when there are opaque or
            ' window substitutions. The progress bar passed in is a new one not attached to any
            ' form here.
            formTrm.CtrDispersioni1.Ig1.Dispersioni_SalvaSuTabella(nomeFileDatiDb, pProgettoCorrente.istanzaComune.TRif, pProgettoCorrente, New ToolStripProgressBar, False)

            'mostro la tabella all'utente 
            formTrm.CtrDispersioni1.TabellaDispersioni_Mostra()
            formTrm.CtrDispersioni1.TabellaDispersioni_Salva(False)
        End If


        ' The connection was already closed by the block that last used it; these lines only
        ' release local references.
        collZR = Nothing
        collZonaConfinante = Nothing

        connectionDaAprire = Nothing

        '2021 raccolta dai vari controlli
        Dim boolReimposta_In_UIB_Selected As Boolean = True

        ' Records which scenario and which unit selection the bonus data now refer to.
        pProgettoCorrente.SuperBonus_GUID_Scenario = scenarioDaApplicare.GUID
        pProgettoCorrente.UIBonusFiscali = GUID_Selezionata


        ' Selecting the whole building counts all its units, while any single unit counts as one.
        ' Example: a building with 8 units selected as a whole gives 8.
        pProgettoCorrente.NrUIBonusFiscali = IIf(GUID_Selezionata = pEdificio.GUID, pEdificio.UnitàImmobiliari.Count, 1)

        ' Scenario data are set before AggiornaValutazioneDetrazioni, whose result supplies the
        ' InterventoSuperficieComunePerc read a few lines below.
        Termolog.BonusFiscali.ctrDetrazioni.SettaDatiScenario(scenarioDaApplicare)

        scenarioDaApplicare.AggiornaValutazioneDetrazioni(False, ClGlobal.Compenso)


        ' Defaults come first and are then overridden: opaque substitutions take precedence over a
        ' generator, and a REN1 scenario overrides everything last.
        pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Involucro
        pProgettoCorrente.boolIntervento_Coinvolge_Impianto = False

        pProgettoCorrente.boolSostituzione_Generatore = scenarioDaApplicare.HaSostituzioneDiGeneratore

        If scenarioDaApplicare.HaSostituzioneDiOpache(True) Then
            'se HaSostituzioneDiOpache=True. posso trattare un Serramento oppure una chiusura orizzontale
            If scenarioDaApplicare.ValutazioneDetrazioni.DatiInput.InterventoSuperficieComunePerc > 25 Then
                pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25 = True
                pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Verticali = False
                pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo = 0

                pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali = False
                pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo = 0
                pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
            Else
                pProgettoCorrente.InterventiProgetto.IsolamentoOpacheMeno25 = True

                pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Verticali = False
                pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo = 0

                pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali = False
                pProgettoCorrente.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo = 0
                pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
            End If
        Else
            If scenarioDaApplicare.HaSostituzioneDiGeneratore Then
                pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
            End If

        End If

        If scenarioDaApplicare.TipoDiIntervento = Scenario.E_TIPO_REN.REN1 Then
            pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
        End If

        'luglio 2024
        pProgettoCorrente.InterventiProgetto.AreaSerramenti = 0
        ' AreaSerramenti is rebuilt by summing the Dizio_Uso_Fin value of each window type that
        ' exists in the project properties and has a defined orientation.
        Dim ui As clProprietaProgetto.STRUTTURA_STRUTTURE = Nothing

        For Each fin In pProgettoCorrente.Dizio_Uso_Fin.Keys
            ui = pProgettoCorrente.IstanzaProprieta.RecuperaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, fin)
            If ui Is Nothing Then Continue For
            If ui.versoEnum = ClGlobal.E_VERSO.NON_DEFINITO Then Continue For

            pProgettoCorrente.InterventiProgetto.AreaSerramenti += pProgettoCorrente.Dizio_Uso_Fin(fin)
        Next

        ' Reached on every path through the body, since a failing statement resumes at the next
        ' one.
        Return True

    End Function

#End Region

End Class
