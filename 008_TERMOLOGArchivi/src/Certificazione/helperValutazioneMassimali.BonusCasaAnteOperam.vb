' Builds the BONUSCASA spending ceilings for each unit in the building's
' UnitàImmobiliariSuperbonus list, from the project's declared intervention costs and the
' per-category compensi in infoCompensi. When the project's CostiMiTE flag is set, the work goes
' to ValutaMassimaliAnteOperamMiTE_BONUSCASA instead. Otherwise a first pass turns project totals
' into unit costs, per square metre of wall, roof or window, per heating central, and per unit of
' photovoltaic power or battery capacity, using the quantities in clInterventiAnteOperam. A second
' pass walks each unit, scales those unit costs by the unit's own surfaces or area share, and
' records them with AddCostoIntervento on its MassimaleUI. A warning is then picked and Calcola
' runs on the filled result.
Imports TERMOLOG.Archivi.Compensi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Edificio

Namespace Certificazione
    Partial Public Module helperValutazioneMassimali


#Region "superbonus"


        Function ValutaMassimaliAnteOperam_BONUSCASA(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
            ' Any runtime error sends execution on to the next statement, so a step that fails
            ' leaves its variable at whatever value it already held, usually zero.
            On Error Resume Next

            ' The MiTE cost path is a separate routine, and nothing below runs when this flag is
            ' on.
            If ClGlobal.prog.CostiMiTE Then
                Return ValutaMassimaliAnteOperamMiTE_BONUSCASA(scenario, InfoInterventiAnteOperam, infoCompensi)
            End If

            ' Assigning to the function name sets the return value; later uses of
            ' ValutaMassimaliAnteOperam_BONUSCASA in this body reach this same object, its
            ' MassimaliUI, Warning and Calcola.
            ValutaMassimaliAnteOperam_BONUSCASA = New Archivi.Certificazione.ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

            Dim Str_Involucro_Parete As Boolean = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 AndAlso clGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali OrElse clGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 AndAlso clGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali
            Dim Str_Involucro_ZNR As Boolean = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR
            Dim Str_Involucro_CoperturaSoleggiata As Boolean = ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 AndAlso clGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali OrElse clGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 AndAlso clGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali
            Dim Str_Involucro_Copertura As Boolean = ClGlobal.prog.InterventiProgetto.IsolamentoCopertureZNR

            Dim SupPareti As Single
            ' The surface stays zero when walls are not insulated, and then the guards below leave
            ' the wall unit cost at zero too.
            If Str_Involucro_Parete Then SupPareti = InfoInterventiAnteOperam.SupPareti
            Dim SupCopertureSoleggiate As Single
            If Str_Involucro_CoperturaSoleggiata Then SupCopertureSoleggiate = InfoInterventiAnteOperam.SupOrizzontali
            ' The window surface is read without checking any flag, so the window unit costs below
            ' depend only on this being positive.
            Dim SupSerramenti As Single = InfoInterventiAnteOperam.SupSerramenti

            Dim CostoUnitarioInvolucro_Parete As Single
            Dim CostoUnitarioInvolucro_CoperturaSoleggiata As Single
            Dim CostoUnitarioInvolucro_Food As Single

            Dim CostoUnitarioInvolucro_ZNR As Single
            Dim CostoUnitarioInvolucro_Copertura As Single

            Dim CostoUnitarioInvolucro_ZNR_Food As Single
            Dim CostoUnitarioInvolucro_Copertura_Food As Single

            If Str_Involucro_ZNR Then _
                CostoUnitarioInvolucro_ZNR = clGlobal.prog.InterventiProgetto.IsolamentoOpacheZNR_Costo
            If Str_Involucro_Copertura Then _
                CostoUnitarioInvolucro_Copertura = clGlobal.prog.InterventiProgetto.IsolamentoCopertureZNR_Costo

            Dim CostoUnitarioSerramenti As Single
            Dim CostoUnitarioSerramenti_Food As Single

            Dim CostoUnitarioGenerazione_H As Single
            Dim CostoUnitarioGenerazione_W As Single
            Dim CostoUnitarioGenerazione_C As Single
            Dim CostoUnitarioGenerazione_Food As Single

            Dim CostoUnitarioSolare As Single

            ' Keyed by photovoltaic plant GUID, each entry holds the useful area of the Superbonus
            ' units the plant serves, then the power, then the battery capacity. The per-unit loop
            ' reads it back to split those quantities.
            Dim FotovoltaicoServizi As New Dictionary(Of String, Tuple(Of Single, Single, Single))
            Dim CostoUnitarioFotovoltaico As Single
            Dim CostoUnitarioBatterie As Single

            Dim CostoUnitarioFotovoltaico_MiTE As Single
            Dim CostoUnitarioBatterie_MiTE As Single

            Dim boolProgettoSenzaIntervento As Boolean = Not clGlobal.prog.InterventiProgetto.HaIntervento
            Dim boolProgettoSenzaCosto As Boolean = False
            Dim boolCostiMiteImpostatiSuMOpereEdilizie As Boolean = False
            Dim boolCostiMiteImpostatiSuMImpiantiMeccanici As Boolean = False
            ' The three flags, all False beforehand, go to CheckCosti and are read only after it
            ' returns. The returned messages feed the no-cost warning at the end.
            Dim ListaMessaggi As List(Of String) = clGlobal.prog.InterventiProgetto.CheckCosti(boolProgettoSenzaCosto, boolCostiMiteImpostatiSuMOpereEdilizie, boolCostiMiteImpostatiSuMImpiantiMeccanici)
            ' Both cost-setting flags count as a missing cost, so any of the three conditions
            ' triggers the same warning.
            boolProgettoSenzaCosto = boolProgettoSenzaCosto OrElse boolCostiMiteImpostatiSuMOpereEdilizie OrElse boolCostiMiteImpostatiSuMImpiantiMeccanici
            Dim boolHaGeneratoriOggettoIntervento As Boolean = False

            If Str_Involucro_Parete OrElse Str_Involucro_ZNR OrElse Str_Involucro_CoperturaSoleggiata OrElse Str_Involucro_Copertura Then
                Dim ImportoLordoParete_Food As Single = clGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo + clGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo
                Dim ImportoLordoCoperturaSoleggiata_Food As Single = clGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo + clGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo
                ' The roof total includes the horizontal insulation costs plus the ZNR and
                ' ZNR-roof amounts. Added to the wall total, it gives the full envelope cost used
                ' to share out the compenso.
                Dim ImportoLordoCoperturaNORZNR_Food As Single = ImportoLordoCoperturaSoleggiata_Food + CostoUnitarioInvolucro_ZNR + CostoUnitarioInvolucro_Copertura

                If ImportoLordoCoperturaNORZNR_Food + ImportoLordoParete_Food > 0 Then
                    ' The compenso is split in proportion to cost. With compenso 1000, ZNR 2000,
                    ' no ZNR roof, walls 5000 and horizontals 3000, the denominator is 10000 and
                    ' the ZNR share is 1000*2000/10000 = 200. The sum guard avoids dividing by
                    ' zero when no envelope cost was entered.
                    CostoUnitarioInvolucro_ZNR_Food = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso * CostoUnitarioInvolucro_ZNR / (ImportoLordoCoperturaNORZNR_Food + ImportoLordoParete_Food)
                    CostoUnitarioInvolucro_Copertura_Food = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso * CostoUnitarioInvolucro_Copertura / (ImportoLordoCoperturaNORZNR_Food + ImportoLordoParete_Food)
                End If

                If SupPareti > 0 Then
                    ' Wall cost per square metre, for example 5000 over 100 m² gives 50. Each unit
                    ' later multiplies this by its own wall surface.
                    CostoUnitarioInvolucro_Parete = (ImportoLordoParete_Food) / SupPareti
                End If

                If SupCopertureSoleggiate > 0 Then
                    CostoUnitarioInvolucro_CoperturaSoleggiata = (ImportoLordoCoperturaSoleggiata_Food) / SupCopertureSoleggiate
                End If

                If SupPareti > 0 OrElse SupCopertureSoleggiate > 0 Then
                    ' The compenso left after the ZNR shares is spread evenly over walls and
                    ' horizontals together. Continuing the example, (1000-200-0)/(100+60) = 5 per
                    ' m², used for every opaque surface in the unit loop.
                    CostoUnitarioInvolucro_Food = (infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso - CostoUnitarioInvolucro_ZNR_Food - CostoUnitarioInvolucro_Copertura_Food) / (SupPareti + SupCopertureSoleggiate)
                End If
            End If

            If SupSerramenti > 0 Then
                ' Doors and windows share one cost per square metre. The same check is repeated
                ' just below for the compenso share.
                CostoUnitarioSerramenti = clGlobal.prog.InterventiProgetto.Serramenti_Costo / SupSerramenti
            End If

            If SupSerramenti > 0 Then
                CostoUnitarioSerramenti_Food = infoCompensi.OpereEdilizie.Serramenti.Compenso / SupSerramenti
            End If

            If InfoInterventiAnteOperam.NrCentraliH > 0 Then
                ' The heating replacement cost is divided evenly among the heating centrals, so
                ' each central served is worth one share.
                CostoUnitarioGenerazione_H = ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo / InfoInterventiAnteOperam.NrCentraliH
            End If

            If InfoInterventiAnteOperam.NrCentraliW > 0 Then
                CostoUnitarioGenerazione_W = ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS_Costo / InfoInterventiAnteOperam.NrCentraliW
            End If

            If InfoInterventiAnteOperam.NrCentraliC > 0 Then
                CostoUnitarioGenerazione_C = ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_Costo / InfoInterventiAnteOperam.NrCentraliC
            End If

            If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse InfoInterventiAnteOperam.NrCentraliW > 0 OrElse InfoInterventiAnteOperam.NrCentraliC > 0 Then
                ' The mechanical compenso is divided by the total count across all three services.
                ' With 2 heating, 1 hot-water and 0 cooling centrals, each share is compenso/3,
                ' whichever service it is booked under.
                CostoUnitarioGenerazione_Food = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW + InfoInterventiAnteOperam.NrCentraliC)
            End If

            If clGlobal.prog.InterventiProgetto.InstallazioneSolareTermico Then
                If InfoInterventiAnteOperam.SupSolare > 0 Then
                    ' Solar thermal cost per square metre of collector, left at zero if the
                    ' intervention is off or no collector area is known.
                    CostoUnitarioSolare = ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico_Costo / InfoInterventiAnteOperam.SupSolare
                End If
            End If

            If clGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse clGlobal.prog.InterventiProgetto.BatterieAccumulo Then

                ' Plants active in the current state are gathered once, before the unit loop, to
                ' fill FotovoltaicoServizi.
                Dim elencoImpiantiSolariFotovoltaici_attivi As cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)

                ' With one active plant, the project-level power and capacity are tied to it
                ' whatever its StatoImpianto. With several, only new plants are kept, each with
                ' its own computed power and battery output.
                If elencoImpiantiSolariFotovoltaici_attivi.Count = 1 Then
                    Dim impianto As cl_SolareFotovoltaico = elencoImpiantiSolariFotovoltaici_attivi(0)

                    Dim superficie As Single = 0
                    For Each ui As UnitàImmobiliare In clGlobal.edificio.UnitàImmobiliariSuperbonus
                        If impianto.ServeUI(ui.GUID) Then
                            superficie += ui.SUtile(clGlobal.prog)
                        End If
                    Next
                    FotovoltaicoServizi.Add(impianto.GUID, New Global.System.Tuple(Of Single, Single, Single)(superficie, clGlobal.prog.InterventiProgetto.PotenzaFotovoltaico, clGlobal.prog.InterventiProgetto.CapacitàBatterie))
                Else
                    For Each impianto As cl_SolareFotovoltaico In elencoImpiantiSolariFotovoltaici_attivi
                        If impianto.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For

                        Dim superficie As Single = 0
                        For Each ui As UnitàImmobiliare In clGlobal.edificio.UnitàImmobiliariSuperbonus
                            If impianto.ServeUI(ui.GUID) Then
                                superficie += ui.SUtile(clGlobal.prog)
                            End If
                        Next
                        FotovoltaicoServizi.Add(impianto.GUID, New Global.System.Tuple(Of Single, Single, Single)(superficie, impianto.out.Pnph, impianto.out.PnpBatt))
                    Next
                End If
            End If

            If clGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico AndAlso clGlobal.prog.InterventiProgetto.PotenzaFotovoltaico > 0 Then
                ' Cost and compenso per unit of declared photovoltaic power. The positive-power
                ' guard keeps both at zero otherwise.
                CostoUnitarioFotovoltaico = clGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico_Costo / clGlobal.prog.InterventiProgetto.PotenzaFotovoltaico
                CostoUnitarioFotovoltaico_MiTE = infoCompensi.ImpiantiElettrici.Fotovoltaico.Compenso / clGlobal.prog.InterventiProgetto.PotenzaFotovoltaico
            End If

            If clGlobal.prog.InterventiProgetto.BatterieAccumulo AndAlso clGlobal.prog.InterventiProgetto.CapacitàBatterie > 0 Then
                ' Same per-capacity split for batteries, guarded by a positive declared capacity.
                CostoUnitarioBatterie = clGlobal.prog.InterventiProgetto.BatterieAccumulo_Costo / clGlobal.prog.InterventiProgetto.CapacitàBatterie
                CostoUnitarioBatterie_MiTE = infoCompensi.ImpiantiElettrici.Accumulo.Compenso / clGlobal.prog.InterventiProgetto.CapacitàBatterie
            End If

            For Each ui As UnitàImmobiliare In clGlobal.edificio.UnitàImmobiliariSuperbonus
                ' The result's per-unit record for this unit, which every AddCostoIntervento below
                ' adds to.
                Dim massimo As MassimaleUI = ValutaMassimaliAnteOperam_BONUSCASA.MassimaliUI(ui.GUID)
                Dim SupUI As Single = ui.SUtile(clGlobal.prog)
                ' The unit's share of the whole building area. An 80 m² unit in a 400 m² building
                ' gets 0.2, so a BACS cost of 10000 contributes 2000. The generator and
                ' photovoltaic blocks later overwrite this variable, so anything that needs the
                ' building share must come before them.
                Dim IncidenzaRispettoAllaSupTot As Single = SupUI / InfoInterventiAnteOperam.SupEdificio

                If clGlobal.prog.InterventiProgetto.BACS Then
                    ' Each call takes the intervention type, the cost amount, three zeros and,
                    ' last, the matching slice of the compenso.
                    massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS, scenario.ValutazioneDetrazioni.DatiInput.CostoBACS * IncidenzaRispettoAllaSupTot, 0, 0, 0, infoCompensi.ImpiantiMeccanici.BACS.Compenso * IncidenzaRispettoAllaSupTot)
                End If

                If clGlobal.prog.InterventiProgetto.BarriereArchitettoniche Then
                    massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, scenario.ValutazioneDetrazioni.DatiInput.CostoEliminazioneBarriere * IncidenzaRispettoAllaSupTot, 0, 0, 0, infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso * IncidenzaRispettoAllaSupTot)
                End If

                If clGlobal.prog.InterventiProgetto.Relamping Then
                    ' Relamping carries no compenso, so its last argument is always zero.
                    massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Illuminazione, clGlobal.prog.InterventiProgetto.Relamping_Costo * IncidenzaRispettoAllaSupTot, 0, 0, 0, 0 * IncidenzaRispettoAllaSupTot)
                End If

                If Str_Involucro_ZNR Then
                    ' The ZNR and ZNR-roof amounts both go under StruttureZNR and are split by
                    ' building share, not by measured surface.
                    massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.StruttureZNR, CostoUnitarioInvolucro_ZNR * IncidenzaRispettoAllaSupTot, 0, 0, 0, CostoUnitarioInvolucro_ZNR_Food * IncidenzaRispettoAllaSupTot)
                End If

                If Str_Involucro_Copertura Then
                    massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.StruttureZNR, CostoUnitarioInvolucro_Copertura * IncidenzaRispettoAllaSupTot, 0, 0, 0, CostoUnitarioInvolucro_Copertura_Food * IncidenzaRispettoAllaSupTot)
                End If

                ' Opaque-element costs are only added when one of the two insulation interventions
                ' is on. The inner flags then pick horizontals, walls or both.
                If clGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 OrElse clGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25 Then

                    If Str_Involucro_CoperturaSoleggiata Then
                        For Each elem_copertura As Elementi.Opaca In InfoInterventiAnteOperam.CopertureSoffitti
                            ' dammiSuperficie gives the part of this element that belongs to this
                            ' unit in zone ZR. Elements with no surface in the unit are skipped by
                            ' the sup > 0 test.
                            Dim sup As Single = dammiSuperficie(elem_copertura.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If sup > 0 Then massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoUnitarioInvolucro_CoperturaSoleggiata * sup, 0, 0, 0, CostoUnitarioInvolucro_Food * sup)
                        Next

                        For Each elem_copertura As Elementi.Precalcolata In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
                            Dim sup As Single = dammiSuperficie(elem_copertura.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If sup > 0 Then massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoUnitarioInvolucro_CoperturaSoleggiata * sup, 0, 0, 0, CostoUnitarioInvolucro_Food * sup)
                        Next

                        ' Floors and ground-contact floors below also use the horizontal cost per
                        ' square metre, so all horizontal elements are priced alike.
                        For Each elem_pavimento As Elementi.Opaca In InfoInterventiAnteOperam.Pavimenti
                            Dim sup As Single = dammiSuperficie(elem_pavimento.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If sup > 0 Then massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoUnitarioInvolucro_CoperturaSoleggiata * sup, 0, 0, 0, CostoUnitarioInvolucro_Food * sup)
                        Next

                        For Each elem_pavimento As Elementi.Precalcolata In InfoInterventiAnteOperam.PavimentiPrecalcolate
                            Dim sup As Single = dammiSuperficie(elem_pavimento.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If sup > 0 Then massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoUnitarioInvolucro_CoperturaSoleggiata * sup, 0, 0, 0, CostoUnitarioInvolucro_Food * sup)
                        Next

                        For Each elem_pavimento As Elementi.Pavimento In InfoInterventiAnteOperam.Terra
                            Dim sup As Single = dammiSuperficie(elem_pavimento.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If sup > 0 Then massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoUnitarioInvolucro_CoperturaSoleggiata * sup, 0, 0, 0, CostoUnitarioInvolucro_Food * sup)
                        Next
                    End If

                    If Str_Involucro_Parete Then
                        ' Walls use the wall cost per square metre but the same compenso per
                        ' square metre as horizontals.
                        For Each elem_parete As Elementi.Opaca In InfoInterventiAnteOperam.Pareti
                            Dim sup As Single = dammiSuperficie(elem_parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If sup > 0 Then massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoUnitarioInvolucro_Parete * sup, 0, 0, 0, CostoUnitarioInvolucro_Food * sup)
                        Next

                        For Each elem_parete As Elementi.Precalcolata In InfoInterventiAnteOperam.ParetiPrecalcolate
                            Dim sup As Single = dammiSuperficie(elem_parete.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, ui.GUID)
                            If sup > 0 Then massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoUnitarioInvolucro_Parete * sup, 0, 0, 0, CostoUnitarioInvolucro_Food * sup)
                        Next
                    End If
                End If

                ' Windows and doors are only priced when the intervention is on and at least one
                ' of either exists.
                If clGlobal.prog.InterventiProgetto.Serramenti AndAlso (infoInterventiAnteOperam.Serramenti.Count > 0 OrElse infoInterventiAnteOperam.Porte.Count > 0) Then
                    For Each elem_porta As Elementi.Opaca In InfoInterventiAnteOperam.Porte
                        Dim sup = dammiSuperficie(elem_porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        ' When a door has no surface as an opaque element, its surface is looked
                        ' up again as an opening.
                        If sup = 0 Then sup = dammiSuperficie(elem_porta.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        If sup > 0 Then _
                            massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, CostoUnitarioSerramenti * sup,
                                                    0, 0, 0, CostoUnitarioSerramenti_Food * sup)
                    Next

                    For Each elem_serramento As Elementi.Finestra In InfoInterventiAnteOperam.Serramenti
                        Dim sup = dammiSuperficie(elem_serramento.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, ui.GUID)
                        ' Doors have no such filter, but a window only counts when it is an
                        ' intervention object or its siTrasm flag is set.
                        If sup > 0 Then _
                            If elem_serramento.StrutturaOggettoIntervento OrElse elem_serramento.siTrasm Then _
                                massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, CostoUnitarioSerramenti * sup,
                                                    0, 0, 0, CostoUnitarioSerramenti_Food * sup)
                    Next

                End If

                If clGlobal.prog.InterventiProgetto.SostituzioneImpianto AndAlso (clGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse clGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS OrElse clGlobal.prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento) Then

                    ' Only centrals active in the current state, and only those serving this unit
                    ' in zone ZR, can add generator costs.
                    For Each centrale As cl_CentraleTermica In clGlobal.edificio.Get_CentraliTermiche_Attive(clGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

                        If Not centrale.ServeUI(ui.GUID, InfoInterventiAnteOperam.ZR) Then Continue For

                        For Each generatore As clGeneratoreBase_XML In centrale.generatori_XML

                            ' Generatore_BONUSCASA_UI must also accept the generator for it to
                            ' count. Its result is combined with OggettoIntervento just below.
                            Dim boolGood As Boolean = Generatore_BONUSCASA_UI(generatore, centrale)

                            If generatore.OggettoIntervento AndAlso boolGood Then
                                ' This flag records that at least one qualifying generator was
                                ' found, which the warning logic uses after the loop.
                                boolHaGeneratoriOggettoIntervento = True

                                If clGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento Then
                                    If centrale.Serve_H AndAlso ui.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, centrale.GUID_SI_H, "STATODIFATTO") Then
                                        ' Here the share is the unit's area over the area served
                                        ' by that heating system, not by the whole building, so it
                                        ' scales both cost and compenso per service.
                                        IncidenzaRispettoAllaSupTot = SupUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(centrale.GUID_SI_H)
                                        massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, CostoUnitarioGenerazione_H * IncidenzaRispettoAllaSupTot, 0, 0, 0, CostoUnitarioGenerazione_Food * IncidenzaRispettoAllaSupTot)
                                    End If
                                End If

                                If clGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then
                                    If centrale.Serve_W AndAlso ui.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, centrale.GUID_SI_W, "STATODIFATTO") Then
                                        IncidenzaRispettoAllaSupTot = SupUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(centrale.GUID_SI_W)
                                        massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, CostoUnitarioGenerazione_W * IncidenzaRispettoAllaSupTot, 0, 0, 0, CostoUnitarioGenerazione_Food * IncidenzaRispettoAllaSupTot)
                                    End If
                                End If

                                If clGlobal.prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento Then
                                    ' Cooling is only counted for centrals that serve cooling
                                    ' alone. Heating and hot water require the unit to actually
                                    ' use the matching system.
                                    If centrale.Serve_SoloC AndAlso ui.Get_Utilizza_Un_SI_C(InfoInterventiAnteOperam.ZR, centrale.GUID_SI_C, "STATODIFATTO") Then
                                        IncidenzaRispettoAllaSupTot = SupUI / InfoInterventiAnteOperam.SupSistemaImpiantistico(centrale.GUID_SI_C)
                                        massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, CostoUnitarioGenerazione_C * IncidenzaRispettoAllaSupTot, 0, 0, 0, CostoUnitarioGenerazione_Food * IncidenzaRispettoAllaSupTot)
                                    End If
                                End If

                                ' Only the first qualifying generator of a central is priced, so
                                ' one central adds each of its services at most once per unit.
                                Exit For
                            End If

                        Next

                    Next


                End If

                If clGlobal.prog.InterventiProgetto.InstallazioneSolareTermico Then

                    For Each solare As cl_SolareTermico In clGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                        ' Only new solar thermal plants take part.
                        If solare.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For

                        If solare.ServeUI(ui, InfoInterventiAnteOperam.ZR) Then
                            Dim sup As Single = 0
                            Dim incidenza As Single = 0
                            If solare.boolServoH AndAlso ui.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, solare.GUID_SI_H, "STATODIFATTO") Then
                                ' sup adds the unit area once per service it draws from this
                                ' plant, so an 80 m² unit using it for both heating and hot water
                                ' gives 160.
                                sup += SupUI
                                incidenza += InfoInterventiAnteOperam.SupSistemaImpiantistico(solare.GUID_SI_H)
                            End If
                            If solare.boolServoW AndAlso ui.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, solare.GUID_SI_W, "STATODIFATTO") Then
                                sup += SupUI
                                incidenza += InfoInterventiAnteOperam.SupSistemaImpiantistico(solare.GUID_SI_W)
                            End If

                            ' When incidenza is not zero it cancels out, so the amount is the
                            ' solar unit cost times sup. No compenso share is added.
                            massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico, CostoUnitarioSolare * incidenza * sup / incidenza, 0, 0, 0, 0)
                        End If
                    Next
                End If

                If (clGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse clGlobal.prog.InterventiProgetto.BatterieAccumulo) Then
                    For Each impianto As cl_SolareFotovoltaico In clGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                        If impianto.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For

                        ' The unit's Superficie_2013 over the area the plant serves. With 80 over
                        ' 400 and a 6 kW plant, the unit is charged for 1.2 kW. The lookup uses
                        ' the GUIDs stored before the unit loop.
                        IncidenzaRispettoAllaSupTot = ui.Superficie_2013 / FotovoltaicoServizi(impianto.GUID).Item1

                        If clGlobal.prog.InterventiProgetto.BatterieAccumulo Then
                            Dim batt As Single = FotovoltaicoServizi(impianto.GUID).Item3
                            massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, CostoUnitarioBatterie * batt * IncidenzaRispettoAllaSupTot, 0, 0, 0, CostoUnitarioBatterie_MiTE * batt * IncidenzaRispettoAllaSupTot)
                        End If
                        If clGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico Then
                            Dim fv As Single = FotovoltaicoServizi(impianto.GUID).Item2
                            massimo.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, CostoUnitarioFotovoltaico * fv * IncidenzaRispettoAllaSupTot, 0, 0, 0, CostoUnitarioFotovoltaico_MiTE * fv * IncidenzaRispettoAllaSupTot)
                        End If
                    Next
                End If
            Next

            ' Warnings are checked in order, and only the first one that applies is set: no
            ' interventions, then missing costs, then no qualifying generator.
            If boolProgettoSenzaIntervento Then
                ValutaMassimaliAnteOperam_BONUSCASA.Warning = Warning_ProgettoSenzaInterventi
            Else
                If boolProgettoSenzaCosto Then
                    ' The format gets where to enter costs and the CheckCosti messages, each on
                    ' its own line after a bullet from ControlliStringhe.ElencoPuntato.
                    ValutaMassimaliAnteOperam_BONUSCASA.Warning = String.Format(Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", vbCrLf & " " & ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & ControlliStringhe.ElencoPuntato & " ", ListaMessaggi))
                Else
                    If Not boolHaGeneratoriOggettoIntervento Then
                        ' The missing-generator warning is raised for heating or hot-water
                        ' replacement only; a cooling-only replacement does not trigger it.
                        If clGlobal.prog.InterventiProgetto.SostituzioneImpianto AndAlso (clGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse clGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS) Then
                            ValutaMassimaliAnteOperam_BONUSCASA.Warning = Warning_ProgettoSenzaGeneratori
                        End If
                    End If
                End If
            End If

            ' Calcola runs last, after every unit has all its intervention costs added, using the
            ' BONUSCASA bonus type and the same detraction data and compensi.
            ValutaMassimaliAnteOperam_BONUSCASA.Calcola(ClSingoloBonus.E_TIPO_BONUS.BONUSCASA, scenario.ValutazioneDetrazioni, infoCompensi)

        End Function

#End Region

    End Module
End Namespace
