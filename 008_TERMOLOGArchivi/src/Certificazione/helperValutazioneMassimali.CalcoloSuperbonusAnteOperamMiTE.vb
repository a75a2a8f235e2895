' Works out, for the Superbonus scenario, the spending ceilings of each building unit and of the
' building as a whole, using the pre-intervention data and the professional fees. It first turns
' total fees into rates: per square metre of insulated surface, per square metre of window or
' shading, per heating plant, and per kWp or kWh of photovoltaic and battery. It then walks every
' Superbonus unit and adds, per intervention type, costs scaled by that unit's share of each
' element to its MassimaleUI. Photovoltaic systems not used only by one unit go to the
' building-level ceilings, and the function then picks a single warning text.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace Certificazione
Partial Public Module helperValutazioneMassimali

#Region "Warnings"

#End Region

    ''' <summary>
    ''' Fills a new ValutazioneMassimaliSpesa by reading project flags and costs from ClGlobal.prog
    ''' and the building from ClGlobal.edificio. The instance passed in only supplies the scenario's
    ''' MiTE cost table, input data and detraction data.
    ''' </summary>
    Private Function CalcolaMassimaliAnteOperamMiTE_SUPERBONUS(scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As Archivi.Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
        ' With this in force, any statement that raises an error is skipped and execution goes on
        ' with the next one. The function therefore still reaches Return vr, holding whatever
        ' costs were added before and after the failure.
        On Error Resume Next
        ' Per-unit ceilings are looked up later by unit GUID in vr.MassimaliUI. Photovoltaic and
        ' battery costs not tied to one unit go into vr.MassimaliEdificio.
        Dim vr As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)
        '
        ' Superficie Pareti, Orizzontali, Serramenti con Trasmittanza...
        '
        Dim SupPareti As Single = InfoInterventiAnteOperam.SupPareti
        ' These building-wide areas are the denominators that turn the total fee for each kind of
        ' work into a per-square-metre rate. The per-unit loop then multiplies each rate by the
        ' area of the element that the unit actually uses.
        Dim SupOrizzontali As Single = InfoInterventiAnteOperam.SupOrizzontali
        Dim SupSerramenti As Single = InfoInterventiAnteOperam.SupSerramenti
        Dim SupSchermature As Single = InfoInterventiAnteOperam.SupSchermature
        '
        ' Costo dell'opera per metro quadro
        '
        Dim infocoibentazione As Single = 0
        ' Walls and horizontal structures share one insulation fee rate. Example: fee 3000,
        ' SupPareti 100 and SupOrizzontali 50 give 20 per m², so a 30 m² structure in a unit is
        ' credited 600. The OrElse guard keeps the sum positive whenever a division happens.
        If SupPareti > 0 OrElse SupOrizzontali > 0 Then infocoibentazione = infoCompensi.OpereEdilizie.CoibentazioneTrainato.Compenso / (SupPareti + SupOrizzontali)
        Dim infoSerrTrasm As Single = 0
        Dim infoSerrSchermature As Single = 0
        ' The single window fee is split between windows and mobile shading in proportion to the
        ' project's two costs. Each part is then spread over its own surface. If both costs are
        ' zero, both rates stay at zero.
        If ClGlobal.prog.InterventiProgetto.Serramenti_Costo > 0 OrElse ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo > 0 Then
            ' Example: fee 1000, Serramenti_Costo 6000 and SchermatureMobili_Costo 2000 give 750
            ' for windows and, on the next line, 250 for shading.
            Dim infoSerramentiTrasm As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso * ClGlobal.prog.InterventiProgetto.Serramenti_Costo / (ClGlobal.prog.InterventiProgetto.Serramenti_Costo + ClGlobal.prog.InterventiProgetto.SchermatureMobili_Costo)
            Dim infoSerramentiSchermature As Single = infoCompensi.OpereEdilizie.Serramenti.Compenso - infoSerramentiTrasm
            ' Continuing the example, 750 over SupSerramenti 25 gives 30 per m². The 250 over
            ' SupSchermature 10 gives 25 per m². A zero surface leaves that rate at 0 instead of
            ' dividing.
            If SupSerramenti > 0 Then infoSerrTrasm = infoSerramentiTrasm / SupSerramenti
            If SupSchermature > 0 Then infoSerrSchermature = infoSerramentiSchermature / SupSchermature
        End If

        Dim coGeneratori_RiscH As Single = 0
        ' The heating fee is divided evenly over heating and hot-water plants. Example: fee 900
        ' with 2 heating and 1 hot-water plant gives 300 per plant. This value is later scaled by
        ' each unit's share of the plant's served area.
        If InfoInterventiAnteOperam.NrCentraliH > 0 OrElse InfoInterventiAnteOperam.NrCentraliW > 0 Then
            coGeneratori_RiscH = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / (InfoInterventiAnteOperam.NrCentraliH + InfoInterventiAnteOperam.NrCentraliW)
        End If
        '
        ' Costo di installazione dell'impianto per KWp
        ' e Costo di installazione dell'impianto per KWh
        '
        Dim dictFotoCapacità As New Dictionary(Of String, Tuple(Of Single, Single, Single))
        ' Gathers the GUIDs of new photovoltaic systems already charged to a single unit inside
        ' the unit loop. The loop after it charges every other new system to the building.
        Dim UUID_considerati As New List(Of String)
        ' dictFotoCapacità maps each system GUID to three values: the summed area of the units it
        ' serves, its power and its battery capacity. The unit loop and the building loop read
        ' power and capacity from here.
        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
            Dim col_sf As cl_CollezioneSolareFotovoltaico = ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
            ' With exactly one active system, it is entered whatever its state, and power and
            ' capacity come from the project totals. With more than one, only systems in state
            ' Nuovo are entered, each with its own output values.
            If col_sf.Count = 1 Then
                Dim sfa As cl_SolareFotovoltaico = col_sf(0)
                Dim EnergiaAreaEffettiva As Single = 0
                For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliariSuperbonus.Count - 1
                    ' Only units for which the system's GUID indexer returns True add their value
                    ' to the area total. The value added is the unit's default property evaluated
                    ' for ClGlobal.prog.
                    If sfa(ClGlobal.edificio.UnitàImmobiliariSuperbonus(i).GUID) Then
                        EnergiaAreaEffettiva += ClGlobal.edificio.UnitàImmobiliariSuperbonus(i)(ClGlobal.prog)
                    End If
                Next
                ' Dictionary.Add throws on a duplicate key. Here there is exactly one entry.
                dictFotoCapacità.Add(sfa.GUID, New Tuple(Of Single, Single, Single)(EnergiaAreaEffettiva, ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico, ClGlobal.prog.InterventiProgetto.CapacitàBatterie))
            Else
                For Each sfa As cl_SolareFotovoltaico In col_sf
                    ' Systems not in state Nuovo get no entry. The later loops skip the same
                    ' systems before they read the dictionary.
                    If sfa.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                    Dim EnergiaAreaEffettiva As Single = 0
                    For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliariSuperbonus.Count - 1
                        If sfa(ClGlobal.edificio.UnitàImmobiliariSuperbonus(i).GUID) Then
                            EnergiaAreaEffettiva += ClGlobal.edificio.UnitàImmobiliariSuperbonus(i)(ClGlobal.prog)
                        End If
                    Next
                    ' Each system's own Pnph and PnpBatt are used here, so costs are later shared
                    ' by the system's own size and not by the project totals.
                    dictFotoCapacità.Add(sfa.GUID, New Tuple(Of Single, Single, Single)(EnergiaAreaEffettiva, sfa.out.Pnph, sfa.out.PnpBatt))
                Next
            End If
        End If


        Dim coEnergia_Fotovoltaico As Single = 0
        Dim coEnergia_Accumulo As Single = 0
        Dim coFotovoltaico As Single = 0
        Dim coAccumulo As Single = 0
        ' Two rates come from each component: cost per kWp or kWh from the project cost, and fee
        ' per kWp or kWh from the matching fee. Example: cost 12000 for 6 kWp gives 2000 per kWp.
        ' A zero power or capacity leaves both rates at 0.
        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico AndAlso ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico > 0 Then
            coEnergia_Fotovoltaico = ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico_Costo / ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico
            coFotovoltaico = infoCompensi.ImpiantiElettrici.Fotovoltaico.Compenso / ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico
        End If
        ' The battery rates come the same way from capacity. Example: cost 8000 for 10 kWh gives
        ' 800 per kWh.
        If ClGlobal.prog.InterventiProgetto.BatterieAccumulo AndAlso ClGlobal.prog.InterventiProgetto.CapacitàBatterie > 0 Then
            coEnergia_Accumulo = ClGlobal.prog.InterventiProgetto.BatterieAccumulo_Costo / ClGlobal.prog.InterventiProgetto.CapacitàBatterie
            coAccumulo = infoCompensi.ImpiantiElettrici.Accumulo.Compenso / ClGlobal.prog.InterventiProgetto.CapacitàBatterie
        End If


        ' scrittura progetto
        Dim flagnointervento As Boolean = Not ClGlobal.prog.InterventiProgetto.HaIntervento
        ' CheckCosti is handed the three flags and returns the list of interventions that lack a
        ' cost. Both the flags and the list are read only at the end, to build the warning.
        Dim GeneraWarningCosti As Boolean = False
        Dim GeneraWarningStrutture As Boolean = False
        Dim GeneraWarningGeneratori As Boolean = False
        Dim InterventiSenzaCosto As List(Of String) = ClGlobal.prog.InterventiProgetto.CheckCosti(GeneraWarningCosti, GeneraWarningStrutture, GeneraWarningGeneratori)

        ' Set as soon as any generator of a plant serving some unit is marked as object of the
        ' intervention. If it is still False, a generator replacement was requested with no such
        ' generator, and the last warning branch is taken.
        Dim xOggettoIntervento As Boolean = False
        For Each UI As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
            ' Looked up by unit GUID, so vr must already hold a MassimaleUI for every Superbonus
            ' unit.
            Dim max As MassimaleUI = vr.MassimaliUI(UI.GUID)
            ' This unit value is the numerator of the BACS and generator shares below.
            Dim EnergiaAreaEffettiva As Single = UI(ClGlobal.prog)
            Dim coStrutture As Single = 0
            Dim coOpaque As Single = 0
            Dim fattoreRipartizione As Single = 0
            ' BACS is shared by the unit's value over the whole building area. Example: 80 out of
            ' 400 gives 0.2, so a 5000 BACS fee puts 1000 on this unit. The cost starts from the
            ' input data and is keyed "BACS" in the MiTE table.
            If ClGlobal.prog.InterventiProgetto.BACS Then
                fattoreRipartizione = EnergiaAreaEffettiva / InfoInterventiAnteOperam.SupEdificio
                coStrutture = scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.CostoMiTE
                coOpaque = 0
                ' coStrutture and coOpaque are reused across all elements. They are reset before
                ' every dammiCostoMiTE call so that no value carries over from the previous
                ' element, and the values after the call are the ones scaled.
                dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, "BACS", coStrutture, coOpaque)
                max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS, coStrutture * fattoreRipartizione, scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.IVA * fattoreRipartizione,
                                       scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.AltriCosti * fattoreRipartizione, coOpaque * fattoreRipartizione,
                                       infoCompensi.ImpiantiMeccanici.BACS.Compenso * fattoreRipartizione)
            End If

            ' Horizontal and vertical groups are checked separately, so a project can insulate
            ' only one of them. Each group repeats the same pattern for opaque, precalculated and
            ' ground-contact elements.
            If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25 Then
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali Then
                    For Each op As Elementi.Opaca In InfoInterventiAnteOperam.CopertureSoffitti
                        ' dammiSuperficie gives the area of this element that belongs to the
                        ' current unit in zone ZR. Elements with no area in the unit add nothing.
                        Dim SupStruttura As Single = dammiSuperficie(op.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            ' Costs are shared by the unit's part of the element's total use.
                            ' Example: a slab used for 120 m² with 30 m² in this unit gives 0.25,
                            ' so a CostoMiTE of 8000 adds 2000.
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Opaca(op.Id)
                            coStrutture = op.CostoMiTE
                            coOpaque = 0
                            dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, op.GUID, coStrutture, coOpaque)
                            ' Costs, VAT and non-MiTE costs are scaled by the share. The fee
                            ' instead is the per-m² insulation rate times the unit's area. With
                            ' the earlier 20 per m², 30 m² adds 600.
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, coStrutture * fattoreRipartizione, op.IVA * fattoreRipartizione, op.CostoNonMiTE * fattoreRipartizione, coOpaque * fattoreRipartizione, infocoibentazione * SupStruttura)
                        End If
                    Next
                    For Each opc As Elementi.Precalcolata In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
                        Dim SupStruttura As Single = dammiSuperficie(opc.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Precal(opc.Id)
                            coStrutture = opc.CostoMiTE
                            coOpaque = 0
                            dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, opc.GUID, coStrutture, coOpaque)
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, coStrutture * fattoreRipartizione, opc.IVA * fattoreRipartizione, opc.CostoNonMiTE * fattoreRipartizione, coOpaque * fattoreRipartizione, infocoibentazione * SupStruttura)
                        End If
                    Next
                    For Each op As Elementi.Opaca In InfoInterventiAnteOperam.Pavimenti
                        Dim SupStruttura As Single = dammiSuperficie(op.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Opaca(op.Id)
                            coStrutture = op.CostoMiTE
                            coOpaque = 0
                            dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, op.GUID, coStrutture, coOpaque)
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, coStrutture * fattoreRipartizione, op.IVA * fattoreRipartizione, op.CostoNonMiTE * fattoreRipartizione, coOpaque * fattoreRipartizione, infocoibentazione * SupStruttura)
                        End If
                    Next
                    For Each opc As Elementi.Precalcolata In InfoInterventiAnteOperam.PavimentiPrecalcolate
                        Dim SupStruttura As Single = dammiSuperficie(opc.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Precal(opc.Id)
                            coStrutture = opc.CostoMiTE
                            coOpaque = 0
                            dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, opc.GUID, coStrutture, coOpaque)
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, coStrutture * fattoreRipartizione, opc.IVA * fattoreRipartizione, opc.CostoNonMiTE * fattoreRipartizione, coOpaque * fattoreRipartizione, infocoibentazione * SupStruttura)
                        End If
                    Next
                    ' Ground-contact floors use their own structure type and the Uso_Terra total
                    ' as denominator. Opaque and precalculated elements use Uso_Opaca and
                    ' Uso_Precal.
                    For Each op As Elementi.Pavimento In InfoInterventiAnteOperam.Terra
                        Dim SupStruttura As Single = dammiSuperficie(op.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Terra(op.Id)
                            coStrutture = op.CostoMiTE
                            coOpaque = 0
                            dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, op.GUID, coStrutture, coOpaque)
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, coStrutture * fattoreRipartizione, op.IVA * fattoreRipartizione, op.CostoNonMiTE * fattoreRipartizione, coOpaque * fattoreRipartizione, infocoibentazione * SupStruttura)
                        End If
                    Next
                End If
                ' Walls use the same sharing as the horizontal elements. Together they fill the
                ' one Strutture entry of the unit.
                If ClGlobal.prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali Then
                    For Each op As Elementi.Opaca In InfoInterventiAnteOperam.Pareti
                        Dim SupStruttura As Single = dammiSuperficie(op.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Opaca(op.Id)
                            coStrutture = op.CostoMiTE
                            coOpaque = 0
                            dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, op.GUID, coStrutture, coOpaque)
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, coStrutture * fattoreRipartizione, op.IVA * fattoreRipartizione, op.CostoNonMiTE * fattoreRipartizione, coOpaque * fattoreRipartizione, infocoibentazione * SupStruttura)
                        End If
                    Next
                    For Each opc As Elementi.Precalcolata In InfoInterventiAnteOperam.ParetiPrecalcolate
                        Dim SupStruttura As Single = dammiSuperficie(opc.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Precal(opc.Id)
                            coStrutture = opc.CostoMiTE
                            coOpaque = 0
                            dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, opc.GUID, coStrutture, coOpaque)
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, coStrutture * fattoreRipartizione, opc.IVA * fattoreRipartizione, opc.CostoNonMiTE * fattoreRipartizione, coOpaque * fattoreRipartizione, infocoibentazione * SupStruttura)
                        End If
                    Next
                End If
            End If
            ' Shared by the generator and solar thermal steps below. Like coStrutture, they are
            ' reset to the element's cost and to zero before each dammiCostoMiTE call.
            Dim CostoTrasmissibilità As Single = 0
            Dim CostoOriginale As Single = 0
            If (ClGlobal.prog.InterventiProgetto.Serramenti OrElse ClGlobal.prog.InterventiProgetto.SchermatureMobili) Then
                ' Nothing is charged for windows or shading unless the pre-intervention data holds
                ' at least one window, door or precalculated door.
                If (InfoInterventiAnteOperam.Serramenti.Count > 0 OrElse InfoInterventiAnteOperam.Porte.Count > 0 OrElse InfoInterventiAnteOperam.PortePrecalcolate.Count > 0) Then
                    Dim SupStruttura As Single = 0

                    ' Doors count only for window replacement, not for shading. They go straight
                    ' into Serramenti with no MiTE table lookup, zero other costs and zero
                    ' original cost.
                    If ClGlobal.prog.InterventiProgetto.Serramenti Then
                        For Each op As Elementi.Opaca In InfoInterventiAnteOperam.Porte
                            SupStruttura = dammiSuperficie(op.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, UI.GUID)
                            ' A door with no area as an opaque structure is looked up again as an
                            ' opening. Only if both lookups give 0 is it left out.
                            If SupStruttura = 0 Then SupStruttura = dammiSuperficie(op.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, UI.GUID)
                            If SupStruttura > 0 Then
                                fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Opaca(op.Id)
                                coStrutture = op.CostoMiTE
                                ' The door fee uses the window rate per m², so doors and windows
                                ' share the fee part computed before the unit loop.
                                max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, coStrutture * fattoreRipartizione, op.IVA * fattoreRipartizione, 0, 0, infoSerrTrasm * SupStruttura)
                            End If
                        Next
                        For Each opc As Elementi.Precalcolata In InfoInterventiAnteOperam.PortePrecalcolate
                            SupStruttura = dammiSuperficie(opc.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, UI.GUID)
                            If SupStruttura = 0 Then SupStruttura = dammiSuperficie(opc.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA, InfoInterventiAnteOperam.ZR, UI.GUID)
                            If SupStruttura > 0 Then
                                fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Precal(opc.Id)
                                coStrutture = opc.CostoMiTE
                                max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, coStrutture * fattoreRipartizione, opc.IVA * fattoreRipartizione, 0, 0, infoSerrTrasm * SupStruttura)
                            End If
                        Next
                    End If
                    ' Every window is checked for both window and shading costs. Each part has its
                    ' own flags, its own MiTE key and its own per-m² fee rate.
                    For Each op As Elementi.Finestra In InfoInterventiAnteOperam.Serramenti
                        SupStruttura = dammiSuperficie(op.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, UI.GUID)
                        If SupStruttura > 0 Then
                            fattoreRipartizione = SupStruttura / InfoInterventiAnteOperam.Uso_Fin(op.Id)
                            ' The window part counts if the window is an object of the
                            ' intervention or the transmittance flag is set. It also needs the
                            ' window-replacement flag of the project.
                            If op.StrutturaOggettoIntervento OrElse op.siTrasm Then
                                If ClGlobal.prog.InterventiProgetto.Serramenti Then
                                    coStrutture = op.CostoMiTE
                                    coOpaque = 0
                                    dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, op.GUID, coStrutture, coOpaque)
                                    Dim quotaSerramento As Single = 1
                                    ' VAT and non-MiTE costs of a window are split between frame
                                    ' and shading by their MiTE costs. Example: 3000 and 1000 give
                                    ' 0.75 here and 0.25 below, so VAT 400 at share 0.5 puts 150
                                    ' on windows and 50 on shading. When both costs are 0 this
                                    ' stays 1, so the window takes everything.
                                    If op.CostoMiTE + op.CostoSchermaturaMiTE <> 0 Then quotaSerramento = op.CostoMiTE / (op.CostoMiTE + op.CostoSchermaturaMiTE)
                                    max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, coStrutture * fattoreRipartizione, op.IVA * fattoreRipartizione * quotaSerramento, op.CostoNonMiTE * fattoreRipartizione * quotaSerramento, coOpaque * fattoreRipartizione, infoSerrTrasm * SupStruttura)
                                End If
                            End If
                            If op.siTrasmVetro OrElse op.siTrasm Then
                                ' Shading is left out only when the window has both no mobile
                                ' shading and no shutters. One of the two being absent is enough
                                ' to include it.
                                If ClGlobal.prog.InterventiProgetto.SchermatureMobili AndAlso (Not op.boolNessunaSchermaturaMobile OrElse Not op.SenzaTapparelle) Then
                                    coStrutture = op.CostoSchermaturaMiTE
                                    coOpaque = 0
                                    ' The suffix gives the shading of a window its own entry in
                                    ' the MiTE table, separate from the window itself, which uses
                                    ' the plain GUID.
                                    dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, op.GUID & " - Schermature mobili", coStrutture, coOpaque)
                                    Dim quotaSchermatura As Single = 0
                                    ' Starts at 0, unlike the window quota, so that with two zero
                                    ' costs no VAT or other cost is counted twice.
                                    If op.CostoMiTE + op.CostoSchermaturaMiTE <> 0 Then quotaSchermatura = op.CostoSchermaturaMiTE / (op.CostoMiTE + op.CostoSchermaturaMiTE)
                                    max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Schermature, coStrutture * fattoreRipartizione, op.IVA * fattoreRipartizione * quotaSchermatura, op.CostoNonMiTE * fattoreRipartizione * quotaSchermatura, coOpaque * fattoreRipartizione, infoSerrSchermature * SupStruttura)
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            If ClGlobal.prog.InterventiProgetto.SostituzioneImpianto Then

                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS Then
                    For Each ct As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
                        ' Only plants serving this unit in zone ZR count. District heating counts
                        ' only when the input data marks the intervention as being on the driving
                        ' generator.
                        If Not ct.ServeUI(UI.GUID, InfoInterventiAnteOperam.ZR) Then Continue For
                        If ct.Teleriscaldamento(True) AndAlso Not scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreTrainante Then Continue For
                        For i As Integer = 0 To ct.generatori_XML.Count - 1
                            ' Only the first generator marked as object of the intervention is
                            ' used. After it, Exit For stops the scan, so each plant is charged at
                            ' most once per service for each unit.
                            If ct.generatori_XML(i).OggettoIntervento Then
                                xOggettoIntervento = True
                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso ct.Serve_H AndAlso UI.Get_Utilizza_Un_SI_H(InfoInterventiAnteOperam.ZR, ct.GUID_SI_H, "STATODIFATTO") Then
                                    ' The share is the unit's value over the area of the heating
                                    ' system the plant belongs to. Example: 80 over 320 gives
                                    ' 0.25, so with a 300 per-plant fee the unit gets 75.
                                    fattoreRipartizione = EnergiaAreaEffettiva / InfoInterventiAnteOperam.SupSistemaImpiantistico(ct.GUID_SI_H)
                                    CostoTrasmissibilità = ct.CostoMiTE
                                    CostoOriginale = 0
                                    dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, ct.GUID, CostoTrasmissibilità, CostoOriginale)
                                    max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, CostoTrasmissibilità * fattoreRipartizione, ct.IVA * fattoreRipartizione, ct.CostoNonMiTE * fattoreRipartizione, CostoOriginale * fattoreRipartizione, coGeneratori_RiscH * fattoreRipartizione)
                                End If
                                ' A plant that serves both heating and hot water, for a unit using
                                ' both, has its costs entered a second time here. The share uses
                                ' the hot-water system's area, while the fee uses the same
                                ' per-plant rate as for heating.
                                If ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso ct.Serve_W AndAlso UI.Get_Utilizza_Un_SI_W(InfoInterventiAnteOperam.ZR, ct.GUID_SI_W, "STATODIFATTO") Then
                                    fattoreRipartizione = EnergiaAreaEffettiva / InfoInterventiAnteOperam.SupSistemaImpiantistico(ct.GUID_SI_W)
                                    CostoTrasmissibilità = ct.CostoMiTE
                                    CostoOriginale = 0
                                    dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, ct.GUID, CostoTrasmissibilità, CostoOriginale)
                                    max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, CostoTrasmissibilità * fattoreRipartizione, ct.IVA * fattoreRipartizione, ct.CostoNonMiTE * fattoreRipartizione, CostoOriginale * fattoreRipartizione, coGeneratori_RiscH * fattoreRipartizione)
                                End If
                                Exit For
                            End If
                        Next
                    Next
                End If

            End If
            ' Only new solar thermal systems serving the unit count. The state is compared with
            ' the photovoltaic enum. No fee is credited, so the last argument is 0.
            If ClGlobal.prog.InterventiProgetto.InstallazioneSolareTermico Then
                For Each sl As cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                    If sl.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                    If sl.ServeUI(UI, InfoInterventiAnteOperam.ZR) Then
                        ' dammiRipartizioneSolare works out the unit's share from the system, the
                        ' unit, the zone and the per-system areas in dictSupSI.
                        fattoreRipartizione = dammiRipartizioneSolare(sl, UI, InfoInterventiAnteOperam.ZR, InfoInterventiAnteOperam.dictSupSI, True)
                        CostoTrasmissibilità = sl.CostoMiTE
                        CostoOriginale = 0
                        dammiCostoMiTE(scenario.ValutazioneMassimaliMiTE, sl.GUID, CostoTrasmissibilità, CostoOriginale)
                        max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico, CostoTrasmissibilità * fattoreRipartizione, sl.IVA * fattoreRipartizione, sl.CostoNonMiTE * fattoreRipartizione, CostoOriginale * fattoreRipartizione, 0)
                    End If
                Next
            End If
            If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
                For Each sfa As cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                    If sfa.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                    ' A system counts here only if it serves this unit alone. Its GUID is then
                    ' recorded so the building loop after the unit loop does not charge it again.
                    If sfa.ServeSoloUI(UI.GUID) Then
                        UUID_considerati.Add(sfa.GUID)
                        ' A new system that serves only this unit is assumed to be in the
                        ' dictionary. In the single-system case it is there with the project
                        ' totals; otherwise it is there as a Nuovo system.
                        Dim capacità As Single = dictFotoCapacità(sfa.GUID).Item3
                        Dim potenza As Single = dictFotoCapacità(sfa.GUID).Item2
                        Dim CostoInstallazione As Single = 0
                        If ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
                            CostoInstallazione = 0
                            ' Battery VAT is shared by this system's capacity over the project
                            ' capacity. Example: VAT 1000, 10 kWh in total and 4 kWh here give
                            ' 400. With no project capacity it stays 0.
                            If ClGlobal.prog.InterventiProgetto.CapacitàBatterie > 0 Then CostoInstallazione = ClGlobal.prog.InterventiProgetto.BatterieAccumulo_IVA * capacità / ClGlobal.prog.InterventiProgetto.CapacitàBatterie
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, coEnergia_Accumulo * capacità, CostoInstallazione, 0, 0, coAccumulo * capacità)
                            ' Besides the costs, the ceiling itself grows with capacity through
                            ' LimiteSpesaSuperbonus_Batterie. A unit with several systems sums one
                            ' limit per system.
                            max.Interventi(MassimaleIntervento.TipoInterventoMassimale.Batterie).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie(scenario.ValutazioneDetrazioni.DatiInput, capacità)
                        End If
                        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico Then
                            CostoInstallazione = 0
                            ' Photovoltaic VAT is shared by power the same way. Example: VAT 600
                            ' over 6 kWp gives 200 for a 2 kWp system.
                            If ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico > 0 Then CostoInstallazione = ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico_IVA * potenza / ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico
                            max.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, coEnergia_Fotovoltaico * potenza, CostoInstallazione, 0, 0, coFotovoltaico * potenza)
                            max.Interventi(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Fotovoltaico(scenario.ValutazioneDetrazioni.DatiInput, potenza)
                        End If
                    End If
                Next
            End If
        Next
        ' New systems not taken by a single unit are charged to the building-level ceilings. The
        ' same per-kWp and per-kWh rates and the same limit functions are used, so the totals
        ' match the per-unit path.
        If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico OrElse ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
            For Each sfa As cl_SolareFotovoltaico In ClGlobal.edificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False)
                If sfa.StatoImpianto <> cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo Then Continue For
                ' A system serving several units, or none alone, never entered the list. It is
                ' therefore charged here exactly once.
                If Not UUID_considerati.Contains(sfa.GUID) Then
                    If ClGlobal.prog.InterventiProgetto.BatterieAccumulo Then
                        Dim capacità As Single = dictFotoCapacità(sfa.GUID).Item3
                        ' The inline If gives the same VAT share as the per-unit path and 0 when
                        ' the project capacity is zero.
                        vr.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Batterie, coEnergia_Accumulo * capacità, If(ClGlobal.prog.InterventiProgetto.CapacitàBatterie > 0, ClGlobal.prog.InterventiProgetto.BatterieAccumulo_IVA * capacità / ClGlobal.prog.InterventiProgetto.CapacitàBatterie, 0), 0, 0, coAccumulo * capacità)
                        vr.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Batterie).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Batterie(scenario.ValutazioneDetrazioni.DatiInput, capacità)
                    End If
                    If ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico Then
                        Dim potenza As Single = dictFotoCapacità(sfa.GUID).Item2
                        vr.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico, coEnergia_Fotovoltaico * potenza, If(ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico > 0, ClGlobal.prog.InterventiProgetto.InstallazioneFotovoltaico_IVA * potenza / ClGlobal.prog.InterventiProgetto.PotenzaFotovoltaico, 0), 0, 0, coFotovoltaico * potenza)
                        vr.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Fotovoltaico).SpesaMassima += ValutazioneDetrazioni.LimiteSpesaSuperbonus_Fotovoltaico(scenario.ValutazioneDetrazioni.DatiInput, potenza)
                    End If
                End If
            Next
        End If

        ' Only one warning is kept, in this order: no intervention at all, then missing costs,
        ' then generator replacement with no generator marked.
        If flagnointervento Then
            vr.Warning = Warning_ProgettoSenzaInterventi
        ElseIf (GeneraWarningCosti OrElse GeneraWarningStrutture OrElse GeneraWarningGeneratori) Then
            Dim ws As String = Warning_ProgettoSenzaCosto
            Dim questionedi As String
            ' When several flags are set, the last one wins. Generators take the place of
            ' structures, and structures take the place of the report section.
            If GeneraWarningCosti Then
                questionedi = "nel menu Relazione nella sezione «Dettagli e costi degli interventi»"
            End If
            If GeneraWarningStrutture Then
                questionedi = "nel menu Strutture nella sezione «Computo»"
            End If
            If GeneraWarningGeneratori Then
                questionedi = "nel menu Generatori nella sezione «Computo»"
            End If
            ' The format receives the menu location and the names of the interventions without
            ' cost. Each name goes on its own line, preceded by a space,
            ' ControlliStringhe.ElencoPuntato and another space.
            vr.Warning = String.Format(ws, questionedi, vbCrLf & " " & ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & ControlliStringhe.ElencoPuntato & " ", InterventiSenzaCosto))
        ElseIf xOggettoIntervento = False AndAlso (ClGlobal.prog.InterventiProgetto.SostituzioneImpianto AndAlso (ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS)) Then
            vr.Warning = Warning_ProgettoSenzaGeneratori
        End If
        ' The result holds per-unit and building ceilings plus at most one warning. Costs added
        ' before any skipped error are kept.
        Return vr
    End Function

End Module
End Namespace
