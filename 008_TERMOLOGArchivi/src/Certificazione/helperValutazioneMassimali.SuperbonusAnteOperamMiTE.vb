' Works out, for each dwelling unit of the building, the eligible spending and professional fees
' for the selected Superbonus works, from the pre-works (STATODIFATTO) state. Project-wide costs
' and fees are first turned into rates per square metre, per plant, per kW or per kWh. Each unit
' then receives its share: by its own element surfaces for envelope and windows, by its share of
' the served system surface for generators and solar thermal, and whole for photovoltaic plants
' and batteries that serve only that unit. New photovoltaic plants that serve no single unit alone
' are charged to the building instead. The public functions obtain that base result from
' CalcolaMassimaliAnteOperamMiTE_SUPERBONUS and apply Calcola once for each Superbonus rate.
Imports TERMOLOG.Archivi.Edificio

Namespace Certificazione
Partial Public Module helperValutazioneMassimali


#Region "MiTE"
    ''' <summary>
    ''' Builds the shared base evaluation: rates first, then a pass over UnitàImmobiliariSuperbonus
    ''' adding entries to each unit's MassimaleUI, then building-level photovoltaic entries, then at
    ''' most one warning. Only costs and fees are filled here; the bonus-specific Calcola step is
    ''' applied by the callers.
    ''' </summary>
    Private Function CalcolaMassimaliAnteOperam_SUPERBONUS(scenario As Scenario, InfoInterventiAnteOperam As clInterventiAnteOperam, infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
        ' Any statement that raises an error is skipped and execution resumes at the next one, so
        ' the function can return a partly filled result instead of throwing.
        On Error Resume Next

        ' MassimaliUI is read later by unit GUID, so it must already hold an entry for every unit
        ' in UnitàImmobiliariSuperbonus.
        Dim output As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        'Superfici
        Dim SupPareteConIntervento As Single = InfoInterventiAnteOperam.SupPareti
        ' These totals are the divisors for the per-square-metre rates below; a total of 0 leaves
        ' the matching rate at 0.
        Dim SupOrizzontaleConIntervento As Single = InfoInterventiAnteOperam.SupOrizzontali
        Dim SupSerramentoConIntervento As Single = InfoInterventiAnteOperam.SupSerramenti
        Dim SupSchermaturaConIntervento As Single = InfoInterventiAnteOperam.SupSchermature

        'Calcola Unita costi
        Dim uc_cost_IM25_v, uc_cost_IM25_o, uc_comp_IM25_v_o As Single
        ' Each rate is the project cost of the work divided by the treated surface. For example,
        ' 20000 over 400 m² of walls gives 50 per m². The guard keeps the rate at 0 rather than
        ' letting Single division by zero produce Infinity or NaN.
        If SupPareteConIntervento > 0 Then
            uc_cost_IM25_v = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo / SupPareteConIntervento
        End If
        If SupOrizzontaleConIntervento > 0 Then
            uc_cost_IM25_o = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo / SupOrizzontaleConIntervento
        End If
        ' A single fee rate covers both orientations because the insulation fee is spread over
        ' walls plus horizontal elements together. For example, a fee of 3000 over 200 + 100 m²
        ' gives 10 per m² wherever it is used.
        If SupPareteConIntervento > 0 OrElse SupOrizzontaleConIntervento > 0 Then
            uc_comp_IM25_v_o = infoCompensi.OpereEdilizie.CoibentazioneTrainato.Compenso / (SupPareteConIntervento + SupOrizzontaleConIntervento)
        End If

        Dim uc_cost_Ser, uc_cost_Shemr, uc_comp_Ser, uc_comp_Shemr As Single
        If SupSerramentoConIntervento > 0 Then
            uc_cost_Ser = ClGlobal.prog.InterventiProgetto.Serramenti_Costo / SupSerramentoConIntervento
        End If
        If SupSchermaturaConIntervento > 0 Then
            uc_cost_Shemr = ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo / SupSchermaturaConIntervento
        End If
        ' The one window fee is split between windows and mobile shading in proportion to their
        ' costs. With costs of 30000 and 10000 and a fee of 4000, comp_Ser is 3000 and comp_Shemr
        ' is 1000. The outer guard keeps the sum of the two costs above zero.
        If ClGlobal.prog.InterventiProgetto.Serramenti_Costo > 0 OrElse ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo > 0 Then
            Dim comp_Ser As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso * ClGlobal.prog.InterventiProgetto.Serramenti_Costo / (ClGlobal.prog.InterventiProgetto.Serramenti_Costo + ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo)
            Dim comp_Shemr As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso - comp_Ser
            If SupSerramentoConIntervento > 0 Then
                uc_comp_Ser = comp_Ser / SupSerramentoConIntervento
            End If
            If SupSchermaturaConIntervento > 0 Then
                uc_comp_Shemr = comp_Shemr / SupSchermaturaConIntervento
            End If
        End If

        Dim uc_cost_Rad, uc_cost_ACSi, uc_comp_Rad_ACSi As Single 'IMPIANTO MECCANICO
        ' The heating and hot-water rates are per thermal plant. Later each rate is scaled by a
        ' unit's share of the surface served by that plant. The fee is spread over the combined
        ' count of both kinds of plant.
        If InfoInterventiAnteOperam.NrCentraliH > 0 Then
            uc_cost_Rad = ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo / InfoInterventiAnteOperam.NrCentraliH
        End If
        If InfoInterventiAnteOperam.NrCentraliW > 0 Then
            uc_cost_ACSi = ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS_Costo / InfoInterventiAnteOperam.NrCentraliW
        End If
        If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse InfoInterventiAnteOperam.NrCentraliW > 0 Then
            uc_comp_Rad_ACSi = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW)
        End If

        Dim uc_cost_SolTerm As Single 'IMPIANTO ELETTRICO
        ' The solar thermal rate is the cost per unit of SupSolare, and it is computed only when
        ' that work is selected.
        If ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico Then
            If InfoInterventiAnteOperam.SupSolare > 0 Then
                uc_cost_SolTerm = ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico_Costo / InfoInterventiAnteOperam.SupSolare
            End If
        End If

        'Legge potenze per unità
        Dim dic_Potenze_FtoBatt_SupPerUI As New Dictionary(Of String, Tuple(Of Single, Single, Single))()
        ' Despite its name, this list holds plant GUIDs: the plants already charged to one unit,
        ' which the building-level pass must skip.
        Dim ListUIcheHanno_Fotovoltaico_Superbonus As New List(Of String)
        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then

            Dim colImpFotov As cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
            ' With exactly one active plant, that plant takes the project-level power and capacity
            ' whatever its StatoImpianto. With several plants, only those in state Nuovo are
            ' entered, each with its own out.Pnph and out.PnpBatt.
            If colImpFotov.Count = 1 Then
                Dim impFotov As cl_SolareFotovoltaico = colImpFotov(0)
                Dim SupPerFoto As Single = 0
                For Each UI As Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                    ' The plant's default property indexed by a unit GUID tells whether the plant
                    ' serves that unit.
                    If impFotov(UI.GUID) Then
                        SupPerFoto += UI(ClGlobal.prog)
                    End If
                Next
                dic_Potenze_FtoBatt_SupPerUI.Add(impFotov.GUID, New Tuple(Of Single, Single, Single)(SupPerFoto, ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico, ClGlobal.prog.InterventiProgetto.CapacitàBatterie))
            Else
                For Each impFotov As cl_SolareFotovoltaico In colImpFotov
                    If impFotov.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                    Dim SupPerFoto As Single = 0
                    For Each UI As Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                        If impFotov(UI.GUID) Then
                            SupPerFoto += UI(ClGlobal.prog)
                        End If
                    Next
                    dic_Potenze_FtoBatt_SupPerUI.Add(impFotov.GUID, New Tuple(Of Single, Single, Single)(SupPerFoto, impFotov.out.Pnph, impFotov.out.PnpBatt))
                Next
            End If

        End If

        Dim uc_cost_Fot, uc_cost_Bat As Single 'IMPIANTO ELETTRICO
        Dim uc_comp_Fot, uc_comp_Bat As Single
        ' The rates are per unit of project PV power and battery capacity, and they are later
        ' multiplied by each plant's own power. With one plant, the whole cost comes back: 15000
        ' over 6 gives 2500, and 2500 × 6 = 15000.
        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico Then
            If ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico > 0 Then
                uc_cost_Fot = ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico_Costo / (ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico)
                uc_comp_Fot = infoCompensi.ImpiantiElettrici.Fotovoltaico.Compenso / (ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico)
            End If
        End If
        If ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
            If ClGlobal.prog.InterventiProgetto.CapacitàBatterie > 0 Then
                uc_cost_Bat = ClGlobal.prog.InterventiProgetto.BatterieAccumulo_Costo / ClGlobal.prog.InterventiProgetto.CapacitàBatterie
                uc_comp_Bat = infoCompensi.ImpiantiElettrici.Accumulo.Compenso / ClGlobal.prog.InterventiProgetto.CapacitàBatterie
            End If
        End If

        ' CheckCosti sets the three flags by reference and returns the names of the missing costs.
        ' The flags are merged into IsMissingCosts, which only drives the final warning and does
        ' not stop the calculation.
        Dim IsEmpty As Boolean = Not ClGlobal.prog.InterventiProgetto.HaIntervento
        Dim IsMissingCosts As Boolean = False
        Dim IsMissingCostsCentraleNonSost As Boolean = False
        Dim IsMissingCostsCentraleNonSostFTV_B As Boolean = False
        Dim LstCostiMancanti As List(Of String) = ClGlobal.prog.InterventiProgetto.CheckCosti(IsMissingCosts, IsMissingCostsCentraleNonSost, IsMissingCostsCentraleNonSostFTV_B)
        IsMissingCosts = (IsMissingCosts OrElse IsMissingCostsCentraleNonSost) OrElse IsMissingCostsCentraleNonSostFTV_B
        ' Becomes True once a generator marked OggettoIntervento is found on a plant that serves
        ' some unit. If it stays False while a plant replacement is selected, the no-generator
        ' warning is raised.
        Dim SonoGeneratoVuoto As Boolean = False
        For Each UI As Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
            ' Entries are added to the MassimaleUI object held by output, so every
            ' AddCostoIntervento below changes the returned result directly.
            Dim Massimale As MassimaleUI = output.MassimaliUI(UI.GUID)

            'Calcola Costi
            Dim targetCostUI As Single = UI(ClGlobal.prog)
            ' The unit's share of the building. For example, 80 / 400 = 0.2, so a BACS cost of
            ' 10000 gives this unit 2000. The same value is reused for generators further down.
            Dim incideUI As Single = targetCostUI / InfoInterventiAnteOperam.SupEdificio

            'Sistemi Impiantistici
            If ClGlobal.prog.InterventiProgetto.BACS Then
                ' Across this function, AddCostoIntervento receives the type, the cost, three
                ' zeros and then the fee; the fee always uses the same unit basis as the cost.
                Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS, scenario.ValutazioneDetrazioni.DatiInput.CostoBACS * incideUI, 0, 0, 0, infoCompensi.ImpiantiMeccanici.BACS.Compenso * incideUI)
            End If

            'Struture
            If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 Then
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali Then
                    ' dammiSuperficie gives the part of an element's surface that lies in this
                    ' unit within zone ZR, and elements with none are skipped. For example, 20 m²
                    ' at 50 per m² adds a cost of 1000 and a fee of 20 × uc_comp_IM25_v_o.
                    For Each COP As Elementi.Opaca In InfoInterventiAnteOperam.CopertureSoffitti
                        Dim supCOP As Single = dammiSuperficie(COP.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supCOP > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, uc_cost_IM25_o * supCOP, 0, 0, 0, uc_comp_IM25_v_o * supCOP)
                        End If
                    Next
                    For Each COP As Elementi.Precalcolata In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
                        Dim supCOP As Single = dammiSuperficie(COP.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supCOP > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, uc_cost_IM25_o * supCOP, 0, 0, 0, uc_comp_IM25_v_o * supCOP)
                        End If
                    Next

                    ' Floors, precalculated floors and ground-contact floors below all use the
                    ' horizontal rate. Only the structure type passed to dammiSuperficie changes.
                    For Each PAV As Elementi.Opaca In InfoInterventiAnteOperam.Pavimenti
                        Dim supPAV As Single = dammiSuperficie(PAV.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supPAV > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, uc_cost_IM25_o * supPAV, 0, 0, 0, uc_comp_IM25_v_o * supPAV)
                        End If
                    Next
                    For Each PAV As Elementi.Precalcolata In InfoInterventiAnteOperam.PavimentiPrecalcolate
                        Dim supPAV As Single = dammiSuperficie(PAV.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supPAV > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, uc_cost_IM25_o * supPAV, 0, 0, 0, uc_comp_IM25_v_o * supPAV)
                        End If
                    Next

                    For Each Terra As Elementi.Pavimento In InfoInterventiAnteOperam.Terra
                        Dim supPAV As Single = dammiSuperficie(Terra.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supPAV > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, uc_cost_IM25_o * supPAV, 0, 0, 0, uc_comp_IM25_v_o * supPAV)
                        End If
                    Next

                End If
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali Then
                    ' Walls use the vertical cost rate but share the same fee rate as the
                    ' horizontal elements.
                    For Each MUR As Elementi.Opaca In InfoInterventiAnteOperam.Pareti
                        Dim supMUR As Single = dammiSuperficie(MUR.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supMUR > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, uc_cost_IM25_v * supMUR, 0, 0, 0, uc_comp_IM25_v_o * supMUR)
                        End If
                    Next
                    For Each MUR As Elementi.Precalcolata In InfoInterventiAnteOperam.ParetiPrecalcolate
                        Dim supMUR As Single = dammiSuperficie(MUR.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supMUR > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, uc_cost_IM25_v * supMUR, 0, 0, 0, uc_comp_IM25_v_o * supMUR)
                        End If
                    Next
                End If
            End If
            If (ClGlobal.prog.InterventiProgetto.Serramenti OrElse ClGlobal.prog.InterventiProgetto.SchermatureMobili) Then
                ' The block runs if either windows or doors exist. Doors are charged only when the
                ' Serramenti work is selected.
                If InfoInterventiAnteOperam.Serramenti.Count > 0 OrElse InfoInterventiAnteOperam.Porte.Count > 0 Then
                    'Superficie
                    If ClGlobal.prog.InterventiProgetto.Serramenti Then
                        For Each Porta As Elementi.Opaca In InfoInterventiAnteOperam.Porte
                            ' A door is looked up first as an opaque structure. If it has no
                            ' surface there, it is looked up again as an opening in an opaque
                            ' structure. It is priced at the window rate.
                            Dim supPortaVetrata As Single = dammiSuperficie(Porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                            If supPortaVetrata = 0 Then
                                supPortaVetrata = dammiSuperficie(Porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, UI.GUID)
                            End If
                            If supPortaVetrata > 0 Then
                                Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, uc_cost_Ser * supPortaVetrata, 0, 0, 0, uc_comp_Ser * supPortaVetrata)
                            End If
                        Next
                    End If
                    For Each Serra As Elementi.Finestra In InfoInterventiAnteOperam.Serramenti
                        Dim supSerra As Single = dammiSuperficie(Serra.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If supSerra > 0 Then
                            ' One window can add both a Serramenti entry and a Schermature entry.
                            ' The shading entry is skipped only when both
                            ' boolNessunaSchermaturaMobile and SenzaTapparelle are True.
                            If Serra.StrutturaOggettoIntervento OrElse Serra.siTrasm Then
                                If ClGlobal.prog.InterventiProgetto.Serramenti Then
                                    Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, uc_cost_Ser * supSerra, 0, 0, 0, uc_comp_Ser * supSerra)
                                End If
                            End If
                            If Serra.siTrasmVetro OrElse Serra.siTrasm Then
                                If ClGlobal.prog.InterventiProgetto.SchermatureMobili Then
                                    If Not Serra.boolNessunaSchermaturaMobile OrElse Not Serra.SenzaTapparelle Then
                                        Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Schermature, uc_cost_Shemr * supSerra, 0, 0, 0, uc_comp_Shemr * supSerra)
                                    End If
                                End If
                            End If
                        End If
                    Next 'Serramento
                End If
            End If

            'Sistema Impiantistico
            If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then
                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then
                    ' Plants that do not serve this unit in ZR are skipped. District-heating
                    ' plants are also skipped unless the input marks the intervention as being on
                    ' the driving generator.
                    For Each ce As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                        If Not ce.ServeUI(UI.GUID, InfoInterventiAnteOperam.ZR) Then Continue For
                        If ce.Teleriscaldamento(True) AndAlso Not scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreTrainante Then Continue For
                        ' Only the first generator marked OggettoIntervento counts. Exit For stops
                        ' the search, so a plant adds at most one heating entry and one hot-water
                        ' entry per unit, however many of its generators are marked.
                        For ig_th As Integer = 0 To ce.generatori_XML.Count - 1
                            If ce.generatori_XML(ig_th).OggettoIntervento Then
                                SonoGeneratoVuoto = True
                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso ce.Serve_H AndAlso UI.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, ce.GUID_SI_H, "STATODIFATTO") Then
                                    ' incideUI becomes the unit's share of the surface of the
                                    ' system this plant serves. For example, 80 / 320 = 0.25 with
                                    ' a rate of 12000 gives 3000. incideUI is recomputed for each
                                    ' unit before BACS uses it, so overwriting it here does not
                                    ' affect the next unit.
                                    incideUI = targetCostUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(ce.GUID_SI_H)
                                    Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, uc_cost_Rad * incideUI, 0, 0, 0, uc_comp_Rad_ACSi * incideUI)
                                End If
                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso ce.Serve_W AndAlso UI.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, ce.GUID_SI_W, "STATODIFATTO") Then
                                    incideUI = targetCostUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(ce.GUID_SI_W)
                                    Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, uc_cost_ACSi * incideUI, 0, 0, 0, uc_comp_Rad_ACSi * incideUI)
                                End If
                                Exit For
                            End If
                        Next
                    Next
                End If
            End If

            'Impianto Elettrico
            If ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico Then
                ' Only solar thermal plants in state Nuovo are charged. The check compares against
                ' the E_STATO_IMPIANTO enum declared on cl_SolareFotovoltaico.
                For Each ImpSolTh As cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                    If ImpSolTh.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                    'Verifica servizio
                    If ImpSolTh.ServeUI(UI, InfoInterventiAnteOperam.ZR) Then
                        Dim costo As Single = 0
                        Dim supImp As Single = 0
                        ' costo and supImp each grow once for every service, heating or hot water,
                        ' that this unit takes from the plant's systems.
                        If ImpSolTh.boolServoH AndAlso UI.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, ImpSolTh.GUID_SI_H, "STATODIFATTO") Then
                            costo += targetCostUI
                            supImp += InfoInterventiAnteOperam.SupSistemaImpiantistico(ImpSolTh.GUID_SI_H)
                        End If
                        If ImpSolTh.boolServoW AndAlso UI.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, ImpSolTh.GUID_SI_W, "STATODIFATTO") Then
                            costo += targetCostUI
                            supImp += InfoInterventiAnteOperam.SupSistemaImpiantistico(ImpSolTh.GUID_SI_W)
                        End If
                        ' Because supImp cancels out, this equals uc_cost_SolTerm * costo. costo
                        ' adds targetCostUI once per service the unit uses. With a rate of 500,
                        ' targetCostUI 80 and both H and W used, the entry is 500 * 160 = 80000.
                        ' A unit using neither served system adds no entry.
                        If supImp > 0 Then
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico, (uc_cost_SolTerm * supImp) * costo / supImp, 0, 0, 0, 0)
                        End If
                    End If
                Next
            End If
            If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
                ' A new plant whose service is only this unit is charged here in full at its
                ' dictionary power and capacity, and its GUID is recorded so the building-level
                ' pass below skips it.
                For Each ImpSolarFoto As cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                    If ImpSolarFoto.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                    'Verifica servizio
                    If ImpSolarFoto.ServeSoloUI(UI.GUID) Then
                        ListUIcheHanno_Fotovoltaico_Superbonus.Add(ImpSolarFoto.GUID)
                        If ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
                            Dim potInst_Batt As Single = dic_Potenze_FtoBatt_SupPerUI(ImpSolarFoto.GUID).Item3
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, uc_cost_Bat * potInst_Batt, 0, 0, 0, uc_comp_Bat * potInst_Batt)
                            ' On top of the added cost, the expense cap of the entry for this type
                            ' grows by the limit LimiteSpesaSuperbonus_Batterie returns for this
                            ' capacity. This happens once for each plant charged to the unit.
                            With Massimale.Interventi.Item(MassimaleIntervento.TipoInterventoMassimale.Batterie)
                                .SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie(scenario.ValutazioneDetrazioni.DatiInput, potInst_Batt)
                            End With
                        End If
                        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico Then
                            Dim potInst_FV As Single = dic_Potenze_FtoBatt_SupPerUI(ImpSolarFoto.GUID).Item2
                            Massimale.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, uc_cost_Fot * potInst_FV, 0, 0, 0, uc_comp_Fot * potInst_FV)
                            With Massimale.Interventi.Item(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico)
                                .SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Fotovoltaico(scenario.ValutazioneDetrazioni.DatiInput, potInst_FV)
                            End With
                        End If
                    End If
                Next
            End If

        Next 'UnitàImmobiliare

        'Fotovoltaico che serve piu di un appartamento ## (senza PDR)
        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
            ' Every new plant that serves no single unit alone goes to MassimaliEdificio, charged
            ' once for the whole building instead of being split among units.
            For Each ImpSolarFoto As cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                If ImpSolarFoto.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                'Verifica servizio
                If Not ListUIcheHanno_Fotovoltaico_Superbonus.Contains(ImpSolarFoto.GUID) Then
                    If ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
                        Dim potInst_Batt As Single = dic_Potenze_FtoBatt_SupPerUI(ImpSolarFoto.GUID).Item3
                        output.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, uc_cost_Bat * potInst_Batt, 0, 0, 0, uc_comp_Bat * potInst_Batt)
                        With output.MassimaliEdificio.Interventi.Item(MassimaleIntervento.TipoInterventoMassimale.Batterie)
                            .SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie(scenario.ValutazioneDetrazioni.DatiInput, potInst_Batt)
                        End With
                    End If
                    If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico Then
                        Dim potInst_FV As Single = dic_Potenze_FtoBatt_SupPerUI(ImpSolarFoto.GUID).Item2
                        output.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, uc_cost_Fot * potInst_FV, 0, 0, 0, uc_comp_Fot * potInst_FV)
                        With output.MassimaliEdificio.Interventi.Item(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico)
                            .SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Fotovoltaico(scenario.ValutazioneDetrazioni.DatiInput, potInst_FV)
                        End With
                    End If
                End If
            Next
        End If

        ' At most one warning is set, in this priority: no interventions at all, then missing
        ' costs, then a replacement selected with no marked generator found.
        If IsEmpty Then
            output.Warning = Warning_ProgettoSenzaInterventi
        ElseIf IsMissingCosts Then
            ' The missing cost names become one bulleted line each. For example, two names give a
            ' line break, the ElencoPuntato bullet and the first name, then the same for the
            ' second name.
            output.Warning = String.Format(Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", vbCrLf & " " & TERMOLOG.Strumenti.ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & TERMOLOG.Strumenti.ControlliStringhe.ElencoPuntato & " ", LstCostiMancanti))
        ElseIf Not SonoGeneratoVuoto Then
            If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then
                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then
                    output.Warning = Warning_ProgettoSenzaGeneratori
                End If
            End If
        End If

        Return output
    End Function
    ''' <summary>
    ''' Returns one evaluation per Superbonus rate, keyed by its bonus type. The base is computed
    ''' once and then cloned three times before any Calcola runs, so each rate is applied to its own
    ''' copy of the same starting costs.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_SUPERBONUS(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As Compensi.ClassInfoPerc) As Dictionary(Of TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa)

        ' If a statement fails, it is skipped. For example, if the base evaluation cannot be
        ' built, the dictionary comes back with the entries that could not be added left out.
        On Error Resume Next

        Dim output As New Dictionary(Of TERMOLOG.Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa)

        Dim Spesa As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperamMiTE_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        Dim Spesa_SB90 As ValutazioneMassimaliSpesa = Spesa.Clone
        Dim Spesa_SB70 As ValutazioneMassimaliSpesa = Spesa.Clone
        Dim Spesa_SB65 As ValutazioneMassimaliSpesa = Spesa.Clone

        ' The four keys are distinct, so Dictionary.Add never meets a duplicate key here.
        Spesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, scenario.ValutazioneDetrazioni, infoCompensi)
        output.Add(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, Spesa)

        Spesa_SB90.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, scenario.ValutazioneDetrazioni, infoCompensi)
        output.Add(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, Spesa_SB90)

        Spesa_SB70.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, scenario.ValutazioneDetrazioni, infoCompensi)
        output.Add(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, Spesa_SB70)

        Spesa_SB65.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, scenario.ValutazioneDetrazioni, infoCompensi)
        output.Add(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, Spesa_SB65)

        Return output

    End Function

    ''' <summary>
    ''' Evaluates the base SUPERBONUS rate alone. Each single-rate function rebuilds the base
    ''' evaluation from scratch, so calling several of them repeats the whole per-unit pass every
    ''' time.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_SUPERBONUS_110(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa

        On Error Resume Next

        Dim Spesa As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperamMiTE_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)

        Spesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, scenario.ValutazioneDetrazioni, infoCompensi)

        Return Spesa

    End Function
    ''' <summary>
    ''' Same as the base-rate function, but Calcola is applied with SUPERBONUS_90.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_SUPERBONUS_90(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa

        On Error Resume Next

        Dim Spesa As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperamMiTE_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)

        Spesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, scenario.ValutazioneDetrazioni, infoCompensi)

        Return Spesa

    End Function

    ''' <summary>
    ''' Same again, with Calcola applied for SUPERBONUS_70. Neither this one nor the two above adds
    ''' a returned entry for SUPERBONUS_65.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_SUPERBONUS_70(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa

        On Error Resume Next

        Dim Spesa As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperamMiTE_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)

        Spesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, scenario.ValutazioneDetrazioni, infoCompensi)

        Return Spesa

    End Function
#End Region

End Module
End Namespace
