' Builds the spending-cap evaluation for the ECOBONUS_PARTICOMUNI_SOTTO_25 bonus of one scenario
' by splitting each substitution's costs and professional fees across the building's superbonus
' units and then letting the evaluation object compute the caps. A first pass over the scenario's
' substitutions totals the replaced structure area and the cost output of qualifying generators
' and valves, flags interventions with no cost, and turns the structure and heating fees into
' per-square-metre and per-cost-unit coefficients. A second pass, unit by unit, adds BACS,
' structure, generator, valve and solar thermal shares using area-based or system-based ratios and
' those coefficients. A last pass charges cogeneration generators at full cost to the
' building-level caps before Calcola runs.
Imports LOGICAL.Radiatori
Imports TERMOLOG.Archivi.BonusFiscali

Namespace Certificazione

    Partial Public Module helperValutazioneMassimali

        ''' <summary>
        ''' The two coefficients from the first pass must exist before the per-unit loop, because
        ''' each unit's fee share is the coefficient times its own area or cost share.
        ''' sostituzioniApplicate selects whether each structure substitution is judged by its
        ''' IdDopo or its IdPrima.
        ''' </summary>
        Public Function ValutaMassimali_ECOBONUS_PARTICOMUNI_SOTTO_25(scenario As Scenario, sostituzioniApplicate As Boolean, infoCompensi As Compensi.ClassInfoPerc, collezionezone As Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

            ' With this handler, any statement that raises a runtime error is skipped and
            ' execution goes on, so a failing lookup or division leaves the affected variable at
            ' its previous value instead of ending the evaluation.
            On Error Resume Next

            ' One object holds the per-unit caps (MassimaliUI, looked up by unit GUID) and the
            ' building-level caps (MassimaliEdificio).
            Dim vms = New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

            ' Denominator for the area-proportional splits of BACS and valves.
            Dim superficieEdificio As Double = ClGlobal.edificio.Superficie_2013Superbonus
            ' Area totals keyed by a string id. The water-only branch divides by the entry for a
            ' central's GUID_SI_W, and the centrale and solar ratio helpers receive the whole
            ' table.
            Dim ripartizioneSI As Dictionary(Of String, Single) = dammiRipartizioneSI(ClGlobal.edificio.UnitàImmobiliariSuperbonus, collezionezone)

            '--------------------------------------------------------------
            'calcolo dei costi totali da non rapportare in proporzione alle UI '
            '--------------------------------------------------------------
            Dim AreaSostituzioneStrutture As Single = 0   'metri quadrati delle strutture da sostituire
            ' Despite the name, this sums CostoOutput values, not power; it becomes the
            ' denominator of the heating fee coefficient.
            Dim CostoGeneratore_Kw As Single = 0        'somma dei costi dei generatori e delle valvole
            Dim costoCoeffiecienteStrutture As Single = 0
            Dim costoCoeffiecienteGeneratori As Single = 0
            ' Set when an intervention that counts toward a total has CostoOutput = 0 and is not
            ' marked CategoriaMiTE_NonPrevista.
            Dim haCostiNonCoerenti As Boolean = False

            For Each sost As Sostituzione In scenario.Sostituzioni

                Select Case sost.Tipo

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA

                        ' IIf evaluates both ids and returns Object, which is converted back to
                        ' Integer here.
                        Dim idNow As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)

                        ' A zero id skips the substitution, so its area adds nothing to the
                        ' structure total.
                        If idNow = 0 Then Continue For

                        Select Case sost.TipoStruttura

                            Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE,
                                Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO,
                                Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                                Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                                Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO,
                                Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO,
                                Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO

                                ' Every listed structure type adds its full Area, including walls
                                ' whose orientation the per-unit pass later skips.
                                AreaSostituzioneStrutture += sost.Area
                                ' Bridges (E_PONTE) are exempt from the zero-cost check, so a
                                ' thermal bridge without a cost never raises the warning.
                                If sost.CostoOutput = 0 AndAlso Not sost.CostoIntervento.CategoriaMiTE_NonPrevista AndAlso sost.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                                    haCostiNonCoerenti = True
                                End If

                        End Select

                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

                        ' Only the new central is looked up; if no central has that GUID the
                        ' substitution adds nothing here.
                        Dim centrale As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)

                        If centrale IsNot Nothing AndAlso centrale.Serve_H Then

                            For Each generatore In centrale.generatori_XML

                                ' A cogeneration generator counts even though the per-unit pass
                                ' gives it no unit share. The Exit For adds the substitution's
                                ' CostoOutput once per central, however many of its generators
                                ' qualify.
                                If generatore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE OrElse Generatore_ECOBONUS_PARTICOMUNI_SOTTO_25_UI(generatore, centrale, scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE)) Then
                                    CostoGeneratore_Kw += sost.CostoOutput
                                    If sost.CostoOutput = 0 AndAlso Not sost.CostoIntervento.CategoriaMiTE_NonPrevista Then
                                        haCostiNonCoerenti = True
                                    End If
                                    Exit For
                                End If

                            Next

                        End If

                        ' A water-only central that replaces its water heater with a heat pump
                        ' also counts, independently of the heating check above.
                        If centrale IsNot Nothing AndAlso centrale.Serve_SoloW AndAlso centrale.SostituisceScaldaacquaconPDC Then
                            CostoGeneratore_Kw += sost.CostoOutput
                            If sost.CostoOutput = 0 AndAlso Not sost.CostoIntervento.CategoriaMiTE_NonPrevista Then
                                haCostiNonCoerenti = True
                            End If
                        End If

                    ' Valve substitutions always add their cost output, whatever the central.
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        CostoGeneratore_Kw += sost.CostoOutput
                        If sost.CostoOutput = 0 AndAlso Not sost.CostoIntervento.CategoriaMiTE_NonPrevista Then
                            haCostiNonCoerenti = True
                        End If

                End Select

            Next

            ' The warning is raised only when the project's CostiMiTE option is on.
            If haCostiNonCoerenti AndAlso ClGlobal.prog.CostiMiTE Then
                vms.Warning = Warning_InterventoSenzaCosto
            End If

            ' Example: a fee of 1000 over 200 m² of structures gives 5 per m². With no area the
            ' coefficient stays 0, which also avoids dividing by zero.
            If AreaSostituzioneStrutture > 0 Then costoCoeffiecienteStrutture = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso / AreaSostituzioneStrutture
            ' Example: a heating fee of 600 over CostoGeneratore_Kw of 3000 gives 0.2 per unit of
            ' cost output; with a zero total it stays 0.
            If CostoGeneratore_Kw > 0 Then costoCoeffiecienteGeneratori = infoCompensi.ImpiantiMeccanici.Riscaldamento.Compenso / CostoGeneratore_Kw

            '----------------------------------------------------
            'ciclo di costruzione ipotesi di aliquota per ogni UI
            '----------------------------------------------------
            For Each uniImm As Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus

                ' The indexer is expected to return the unit's existing cap entry; fee amounts are
                ' then added to it.
                Dim ms As MassimaleUI = vms.MassimaliUI(uniImm.GUID)
                ' Example: a unit of 80 m² in a 400 m² building gets rapporto 0.2 for BACS. The
                ' variable is later overwritten by each substitution's own ratio and reset here
                ' for the next unit.
                Dim rapporto As Single = uniImm.Superficie_2013 / superficieEdificio

                If scenario.ValutazioneDetrazioni.DatiInput.CostoBACS > 0 Then
                    ' BACS cost, IVA, other costs and the BACS fee are all scaled by the same area
                    ' share.
                    ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.BACS,
                                          scenario.ValutazioneDetrazioni.DatiInput.CostoBACS * rapporto,
                                          scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.IVA * rapporto,
                                          scenario.ValutazioneDetrazioni.DatiInput.CostiPerBACS.AltriCosti * rapporto,
                                          0, infoCompensi.ImpiantiMeccanici.BACS.Compenso * rapporto)
                End If

                For Each sost As Sostituzione In scenario.Sostituzioni

                    ' Cost figures are the substitution's whole amounts; each branch below scales
                    ' them by the unit's ratio.
                    Dim costo As Single = sost.CostoIntervento.Costo
                    Dim altriCosti As Single = sost.CostoIntervento.CostoAltri
                    Dim IVA As Single = sost.CostoIntervento.IVA

                    Select Case sost.Tipo

                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA

                            ' The before/after choice matches the first pass, so the same
                            ' substitutions are skipped in both.
                            Dim idNow As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)
                            If idNow = 0 Then Continue For

                            Select Case sost.TipoStruttura

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE,
                                Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                                    ' Walls and roller-shutter boxes go through the opaque
                                    ' structure record because their orientation decides whether
                                    ' the unit gets any share.
                                    Dim struttura = RecuperaStrutturaOpaca(idNow)
                                    If struttura IsNot Nothing Then

                                        Dim verso = struttura.versoEnum

                                        ' Walls facing a heated neighbouring building or a room
                                        ' inside the zone give this unit neither cost nor fee.
                                        If verso = ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO OrElse
                                            verso = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then
                                            Continue For

                                        End If

                                        'oggetto con superficie e percentuale di spesa da moltiplicare per il centesimo di compenso
                                        Dim superficie As Single = dammiSuperficieOpaca(idNow, collezionezone, uniImm.GUID)
                                        ' Capping at Area keeps rapporto within 1. Example: 30 m²
                                        ' of a 120 m² substitution gives rapporto 0.25, so a cost
                                        ' of 8000 becomes 2000 for this unit.
                                        If superficie > sost.Area Then superficie = sost.Area
                                        If sost.Area > 0 Then
                                            rapporto = superficie / sost.Area
                                            ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, 0)
                                        End If
                                        ' The fee follows the unit's own square metres, not
                                        ' rapporto: at 5 per m² the 30 m² above add 150. When Area
                                        ' is 0 the cap forces superficie to 0, so no fee is added.
                                        ms.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += costoCoeffiecienteStrutture * superficie

                                    End If

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                                    ' Bridges use their own lookup and are measured by
                                    ' dammiSuperficie with the PONTE type.
                                    Dim struttura = RecuperaStrutturaPonte(idNow)
                                    If struttura IsNot Nothing Then

                                        Dim verso = struttura.versoEnum

                                        If verso = ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO OrElse
                                            verso = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then
                                            Continue For

                                        End If

                                        ' The bridge's quantity for this unit, capped and
                                        ' converted to a ratio just as for walls.
                                        Dim superficie As Single = dammiSuperficie(idNow, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, collezionezone, uniImm.GUID)
                                        If superficie > sost.Area Then superficie = sost.Area
                                        If sost.Area > 0 Then
                                            rapporto = superficie / sost.Area
                                            ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, 0)
                                        End If
                                        ms.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += costoCoeffiecienteStrutture * superficie

                                    End If

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                    ' Structures toward the ground have no orientation check;
                                    ' every unit whose surface is nonzero gets a share.
                                    Dim superficie As Single = dammiSuperficie(idNow, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, collezionezone, uniImm.GUID)
                                    If superficie > sost.Area Then superficie = sost.Area
                                    If sost.Area > 0 Then
                                        rapporto = superficie / sost.Area
                                        ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, 0)
                                    End If
                                    ms.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += costoCoeffiecienteStrutture * superficie

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA,
                                Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO,
                                Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                    ' Roofs, floors and ceilings are measured through the opaque
                                    ' surface helper and get no orientation filter.
                                    Dim superficie As Single = dammiSuperficieOpaca(idNow, collezionezone, uniImm.GUID)
                                    If superficie > sost.Area Then superficie = sost.Area
                                    If sost.Area > 0 Then
                                        rapporto = superficie / sost.Area
                                        ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, 0)
                                    End If
                                    ms.Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso += costoCoeffiecienteStrutture * superficie

                            End Select

                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

                            ' The per-unit pass repeats the first pass's central lookup so the
                            ' same central decides the split.
                            Dim centrale As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)

                            If centrale IsNot Nothing Then

                                ' Only units served by the heating central get a share; rapporto
                                ' comes from the central's allocation over the served areas.
                                If centrale.Serve_H AndAlso centrale.ServeUI(uniImm.GUID, collezionezone) Then
                                    rapporto = dammiRipartizioneCentrale(centrale, uniImm, collezionezone, ripartizioneSI, False)
                                    For Each generatore In centrale.generatori_XML

                                        Select Case generatore.categoria

                                            'cogeneratore non detraibiile come ECOBONUS_PARTICOMUNI_SOTTO_25
                                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                                ' Reaching a cogeneration generator ends the scan
                                                ' for this central, so a qualifying generator listed
                                                ' after it adds no share for this unit.
                                                Exit For

                                            Case Else
                                                If Generatore_ECOBONUS_PARTICOMUNI_SOTTO_25_UI(generatore, centrale, scenario.HaSostituzioneDi(Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE)) Then
                                                    ' The per-unit cost and the fee part, costoCoeffiecienteGeneratori times
                                                    ' the whole CostoOutput of this substitution, are both scaled by
                                                    ' rapporto.
                                                    ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, costoCoeffiecienteGeneratori * sost.CostoOutput * rapporto)
                                                    ' Only the first qualifying generator adds the
                                                    ' share, so each substitution is charged once per
                                                    ' unit.
                                                    Exit For
                                                End If

                                        End Select

                                    Next
                                End If

                                ' The unit must use the central's water system in the STATODIFATTO
                                ' state.
                                If centrale.Serve_SoloW AndAlso centrale.SostituisceScaldaacquaconPDC AndAlso uniImm.Get_Utilizza_Un_SI_W(collezionezone, centrale.GUID_SI_W, "STATODIFATTO") Then
                                    ' Example: a 80 m² unit on a water system serving 320 m² gets
                                    ' rapporto 0.25.
                                    rapporto = uniImm.Superficie_2013 / ripartizioneSI(centrale.GUID_SI_W)
                                    ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, costoCoeffiecienteGeneratori * sost.CostoOutput * rapporto)
                                End If

                            End If

                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                            ' Valves are split over the whole building by area, whether or not the
                            ' unit is served by a particular central.
                            rapporto = uniImm.Superficie_2013 / superficieEdificio
                            ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, costoCoeffiecienteGeneratori * sost.CostoOutput * rapporto)

                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO

                            ' Only solar thermal entries with a GUID are handled; photovoltaic
                            ' substitutions add nothing under this bonus.
                            If sost.isSolareTermico AndAlso Not String.IsNullOrEmpty(sost.GUIDSolareTermico) Then

                                Dim solare As cl_SolareTermico = ClGlobal.edificio.SolariTermici.Find(sost.GUIDSolareTermico)

                                If solare IsNot Nothing AndAlso solare.ServeUI(uniImm, collezionezone) Then
                                    ' Solar thermal gets cost shares only; its fee part is passed
                                    ' as 0.
                                    rapporto = dammiRipartizioneSolare(solare, uniImm, collezionezone, ripartizioneSI, False)
                                    ms.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.SolareTermico, costo * rapporto, IVA * rapporto, altriCosti * rapporto, 0, 0)
                                End If

                            End If

                    End Select

                Next

            Next

            ' Building-level charges are needed only when the scenario replaces a generator.
            If scenario.HaSostituzioneDiGeneratore Then

                For Each sost As Sostituzione In scenario.Sostituzioni

                    Dim costo As Single = sost.CostoIntervento.Costo
                    Dim altriCosti As Single = sost.CostoIntervento.CostoAltri
                    Dim IVA As Single = sost.CostoIntervento.IVA

                    Select Case sost.Tipo

                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE

                            Dim centrale As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)

                            If centrale IsNot Nothing Then

                                If centrale.Serve_H Then

                                    For Each generatore In centrale.generatori_XML

                                        Select Case generatore.categoria

                                            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                                ' Cogeneration is charged here once, at full cost
                                                ' and with its full fee part, to the building-level
                                                ' caps rather than split among units.
                                                vms.MassimaliEdificio.AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Generatore, costo, IVA, altriCosti, 0, costoCoeffiecienteGeneratori * sost.CostoOutput)
                                                Exit For

                                        End Select

                                    Next

                                End If

                            End If
                    End Select
                Next
            End If

            ' Computes the caps from the collected costs and fees for this bonus type; the
            ' returned object is only complete after this call.
            vms.Calcola(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25, scenario.ValutazioneDetrazioni, infoCompensi)

            Return vms
        End Function

    End Module

End Namespace
